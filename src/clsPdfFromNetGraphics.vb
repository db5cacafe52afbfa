''' <summary>
''' Rysuje przez Graphics okna lub drukarki. Kontrolki malują wyłącznie przez tę klasę.
''' </summary>
Public Class clsPdfFromNetGraphics

    Private ReadOnly _aapGraphics As Graphics

    Friend Enum enuPaintUrzadzenie As Integer
        Monitor = 0
        Drukarka = 1
    End Enum

    ''' <summary>
    ''' Draw i Measure jak w clsGraphics; pozostałe tryby rysują i zwracają rozmiar.
    ''' </summary>
    Friend Enum enuDrawStringTryb As Integer
        Draw = &H1
        Measure = &H2
        GdiText = &H4
        PdfBoundaries = &H8
        pozycjonujOkreslone = &H10
    End Enum

    Friend Sub New(ByVal g As Graphics, Optional ByVal pdf As clsPdfDokument = Nothing)
        _aapGraphics = g
    End Sub

    Friend ReadOnly Property aapGraphics() As Graphics
        Get
            Return _aapGraphics
        End Get
    End Property

    Friend Function aafDrawString(ByVal Tryb As enuDrawStringTryb, ByVal s As String, ByVal r As RectangleF, _
                                  ByVal Alignment As ContentAlignment, ByVal blnLineLimit As Boolean, _
                                  ByVal f As Font, ByVal br As Brush, _
                                  Optional ByVal strLink As String = "", Optional ByVal blnPdfOnly As Boolean = False, _
                                  Optional ByVal strPdfPole As String = "", Optional ByVal strPdfWartosc As String = "") As SizeF
        Dim intTryb As clsGraphics.enuDrawStringTryb = clsGraphics.enuDrawStringTryb.DrawAndMeasure
        If Tryb = enuDrawStringTryb.Draw OrElse Tryb = enuDrawStringTryb.Measure Then intTryb = Tryb
        Return clsGraphics.DrawString(intTryb, _aapGraphics, s, r, Alignment, blnLineLimit, f, br)
    End Function

    Friend Sub aafFillRectangle(ByVal br As Brush, ByVal r As Rectangle)
        _aapGraphics.FillRectangle(br, r)
    End Sub

    Friend Sub aafDrawLine(ByVal pn As Pen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        _aapGraphics.DrawLine(pn, x1, y1, x2, y2)
    End Sub

    Friend Sub aafDrawRectangle(ByVal pn As Pen, ByVal r As Rectangle)
        _aapGraphics.DrawRectangle(pn, r)
    End Sub

    Friend Sub aafDrawRectangleRounded(ByVal pn As Pen, ByVal r As Rectangle, ByVal intSrednica As Integer)
        clsGraphics.aafDrawRoundedRectangle(_aapGraphics, pn, r, intSrednica)
    End Sub

    Friend Sub aafFillRectangleRounded(ByVal br As Brush, ByVal r As Rectangle, ByVal intSrednica As Integer)
        Using gp As New Drawing2D.GraphicsPath
            gp.AddArc(r.Left, r.Top, intSrednica, intSrednica, 180, 90)
            gp.AddArc(r.Right - intSrednica, r.Top, intSrednica, intSrednica, 270, 90)
            gp.AddArc(r.Right - intSrednica, r.Bottom - intSrednica, intSrednica, intSrednica, 0, 90)
            gp.AddArc(r.Left, r.Bottom - intSrednica, intSrednica, intSrednica, 90, 90)
            gp.CloseFigure()
            _aapGraphics.FillPath(br, gp)
        End Using
    End Sub

    Friend Sub aafDrawTriangle(ByVal pt1 As Point, ByVal pt2 As Point, ByVal pt3 As Point, ByVal pn As Pen, ByVal br As Brush)
        clsGraphics.aafDrawTriangle(_aapGraphics, pt1, pt2, pt3, pn, br)
    End Sub

    Friend Sub aafDrawImageUnscaled(ByVal img As Image, ByVal r As Rectangle)
        _aapGraphics.DrawImageUnscaled(img, r)
    End Sub

    ''' <summary>
    ''' Zwraca nową bitmapę w odcieniach szarości; obraz wejściowy zostaje bez zmian.
    ''' </summary>
    Friend Function aafImageConvertToGrayScale(ByVal img As Image) As Image
        Dim bmp As New Bitmap(img.Width, img.Height)
        Dim cm As New Imaging.ColorMatrix(New Single()() { _
            New Single() {0.3F, 0.3F, 0.3F, 0, 0}, _
            New Single() {0.59F, 0.59F, 0.59F, 0, 0}, _
            New Single() {0.11F, 0.11F, 0.11F, 0, 0}, _
            New Single() {0, 0, 0, 1, 0}, _
            New Single() {0, 0, 0, 0, 1}})
        Using ia As New Imaging.ImageAttributes, g As Graphics = Graphics.FromImage(bmp)
            ia.SetColorMatrix(cm)
            g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
        End Using
        Return bmp
    End Function

End Class
