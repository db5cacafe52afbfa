' Builds PDF path operators for an ellipse inscribed in a rectangle given in millimetres from the
' top-left corner. The outline is one moveto and four cubic Bézier segments, with control points
' set from the half-axes times _K. Every point goes through the paper's aafGetXY to flip to a
' bottom-left origin, then through the base class's millimetre-to-point conversion. The same path
' text is emitted once for an opaque fill and once for an opaque outline.
Option Explicit On
Option Strict On

Public Class clsPdfElementEllipse
    Inherits clsPdfElementBase

#Region "Pola prywatne"
    ''' <summary>Właścicel dokumentu</summary>
    Private _pdfDok As clsPdfDokument
    ''' <summary>Stała kólka</summary>
    Private _K As Double
    ''' <summary>
    ''' Obszar na którym zostanie ulokowane pole (Left/Bottom)
    ''' </summary>
    Private ReadOnly _Obszar As Drawing.RectangleF

    ''' <summary>
    ''' Szerokość linii
    ''' </summary>
    Private ReadOnly _PenWidth As Integer

    ''' <summary>
    ''' Kolor czcionki
    ''' </summary>
    Private ReadOnly _ForeColor As System.Drawing.Color

    ''' <summary>
    ''' Kolor tła
    ''' </summary>
    Private ReadOnly _BackColor As System.Drawing.Color

#End Region

#Region "Metody prywatne"


    ''' <summary>
    ''' Zapis danych do strumienia
    ''' </summary>
    Friend Overrides Function aafSave() As String

        Dim strData As String = ""

        ' The half-axes are whole numbers because the size is rounded to a Long and then
        ' integer-halved. A width of 25.6 gives 26 \ 2 = 13, and a width of 25 gives 12.
        Dim rX As Integer = CInt(CLng(_Obszar.Width) \ 2)
        Dim rY As Integer = CInt(CLng(_Obszar.Height) \ 2)

        'Krańce: 
        Dim ptRight As New Point(CInt(_Obszar.Right), CInt(_Obszar.Top + rY))
        ' Each control point sits r*_K from its end point along the tangent there. With Left 10,
        ' Top 20, Width 40 and Height 20, the ends are right (50,30), top (30,20), left (10,30)
        ' and bottom (30,40). This control point is then (50, 30 - 10*_K), rounded by CInt.
        Dim ptRightTopControl1 As New Point(ptRight.X, CInt(ptRight.Y - rY * _K))
        Dim ptTop As New Point(CInt(_Obszar.Left + rX), CInt(_Obszar.Top))
        Dim ptTopRightControl1 As New Point(CInt(ptTop.X + rX * _K), ptTop.Y)
        Dim ptLeft As New Point(CInt(_Obszar.Left), CInt(_Obszar.Top + rY))
        Dim ptTopRightControl2 As New Point(CInt(ptTop.X - rX * _K), ptTop.Y)
        Dim ptLeftBottomControl2 As New Point(ptLeft.X, CInt(ptLeft.Y - rY * _K))

        '-----------------------
        Dim ptBottom As New Point(CInt(_Obszar.Left + rX), CInt(_Obszar.Bottom))
        Dim ptBottomLeftControl2 As New Point(CInt(ptBottom.X - rX * _K), ptBottom.Y)
        Dim ptBottomRightControl1 As New Point(CInt(ptBottom.X + rX * _K), ptBottom.Y)

        Dim ptLeftBottomControl1 As New Point(ptLeft.X, CInt(ptLeft.Y + rY * _K))
        Dim ptRightBOttomControl2 As New Point(ptRight.X, CInt(ptRight.Y + rY * _K))

        strData = ""
        ' The path runs right to top, top to left, left to bottom and bottom back to right. Each
        ' Point widens to PointF and is flipped, then scaled by 72/25.4, so 50 mm becomes 141.73.
        strData &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptRight)) & " m" & vbNewLine
        strData &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptRightTopControl1)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptTopRightControl1)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptTop)) & " c" & vbNewLine
        strData &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptTopRightControl2)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptLeftBottomControl2)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptLeft)) & " c" & vbNewLine
        strData &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptLeftBottomControl1)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptBottomLeftControl2)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptBottom)) & " c" & vbNewLine
        strData &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptBottomRightControl1)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptRightBOttomControl2)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(ptRight)) & " c" & vbNewLine

        '--------------------
        Dim strEllipse As String = ""
        ' Only fully opaque colours are drawn, and any other alpha skips that pass. The fill pass
        ' uses width 0 with f. The stroke pass follows, so the outline lies on top of the fill.
        If _BackColor.A = 255 Then
            ' Channels are scaled to 0..1 with two decimals, so R = 128 gives 0.50. The comma is
            ' replaced so the separator stays a dot in cultures that use a decimal comma.
            strEllipse &= Format(CDbl(_BackColor.R / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_BackColor.G / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_BackColor.B / 255), "0.00").Replace(",", ".") & " rg "
            strEllipse &= " 0 w "
            ' The path is written again for the stroke pass because f and S each end the current
            ' path.
            strEllipse &= strData & vbNewLine
            strEllipse &= "f" & vbNewLine
        End If
        If _ForeColor.A = 255 Then
            strEllipse &= Format(CDbl(_ForeColor.R / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_ForeColor.G / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_ForeColor.B / 255), "0.00").Replace(",", ".") & " RG "
            strEllipse &= _PenWidth & " w "
            strEllipse &= strData & vbNewLine
            strEllipse &= "S" & vbNewLine
        End If

        ' Empty when neither colour is fully opaque.
        aafSave = strEllipse
    End Function

#End Region

End Class
