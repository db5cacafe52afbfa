' Produces PDF content operators for a rectangle given in millimetres from the top-left of the
' paper's client area, and returns them as text. It emits an optional fill in the background
' colour, then an optional outline in the foreground colour. Each part is written only when that
' colour's alpha is 255.
Option Explicit On
Option Strict On

Public Class clsPdfElementRectangle
    Inherits clsPdfElementBase

#Region "Pola prywatne"
    ''' <summary>Właścicel dokumentu</summary>
    Private _pdfDok As clsPdfDokument
    ''' <summary>Obszar na którym zostanie narysowany prostokąt</summary>
    Private ReadOnly _Obszar As RectangleF

    ''' <summary>Szerokość linii</summary>
    Private ReadOnly _PenWidth As Integer
    ''' <summary>Kolor czcionki</summary>
    Private ReadOnly _ForeColor As Color
    ''' <summary>Kolor tła</summary>
    Private ReadOnly _BackKolor As Color
#End Region

    ''' <summary>
    ''' Konstruktor parametryczny
    ''' </summary>
    ''' <param name="objPdfDok">Dokument główny do którego należy obiekt</param>
    ''' <param name="rObszar">Obszar na którym zostanie narysowany prostokąt</param>
    ''' <param name="intPenWidth">Szerokość linii</param>
    ''' <param name="clrForeColor">Kolor obramowania</param>
    ''' <param name="clrBackColor">Kolor tła</param>
    Friend Sub New(ByRef objPdfDok As clsPdfDokument, ByVal rObszar As RectangleF, ByVal intPenWidth As Integer, _
                   ByVal clrForeColor As Color, ByVal clrBackColor As Color)

        Me._pdfDok = objPdfDok
        Me._Obszar = rObszar
        Me._PenWidth = intPenWidth
        Me._ForeColor = clrForeColor
        Me._BackKolor = clrBackColor
    End Sub


#Region "Metody prywatne"
    ''' <summary>
    ''' Zapis danych do strumienia
    ''' </summary>
    Friend Overrides Function aafSave() As String


        'Kol tła
        Dim strRectangle As String = ""
        ' Only a fully opaque background is filled. The fill uses rg with line width 0 and the f
        ' operator.
        If _BackKolor.A = 255 Then
            strRectangle &= Format(CDbl(_BackKolor.R / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_BackKolor.G / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_BackKolor.B / 255), "0.00").Replace(",", ".") & " rg "
            strRectangle &= "0 w "
            ' The re origin is the top-left corner flipped by aafGetXY, and the height is negated
            ' so the rectangle extends downwards on the page. A width of 50 mm and a height of 30
            ' mm become 141.73 and -85.04.
            strRectangle &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(_Obszar.Left, _Obszar.Top)) & " " & Me.aafMilimeters2PdfUnit(CDec(_Obszar.Width)) & " " & Me.aafMilimeters2PdfUnit(CDec(-_Obszar.Height)) & " re f"
            strRectangle &= vbNewLine
        End If

        'Kol czcionki
        If _ForeColor.A = 255 Then
            ' The outline comes after the fill so the border is painted over it. The re path is
            ' repeated because re f already ended the first one.
            strRectangle &= Format(CDbl(_ForeColor.R / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_ForeColor.G / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_ForeColor.B / 255), "0.00").Replace(",", ".") & " RG "
            strRectangle &= _PenWidth & " w "
            strRectangle &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(_Obszar.Left, _Obszar.Top)) & " " & Me.aafMilimeters2PdfUnit(CDec(_Obszar.Width)) & " " & Me.aafMilimeters2PdfUnit(CDec(-_Obszar.Height)) & " re S"
            strRectangle &= vbNewLine

        End If

        ' Empty when neither colour is fully opaque, so nothing is drawn.
        aafSave = strRectangle
    End Function
#End Region

End Class
