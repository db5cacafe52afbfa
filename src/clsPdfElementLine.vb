Option Explicit On
Option Strict On

Public Class clsPdfElementLine
    Inherits clsPdfElementBase

#Region "Pola prywatne"
    ''' <summary>Właścicel dokumentu</summary>
    Private _pdfDok As clsPdfDokument

    ''' <summary>Szerokość linii</summary>
    Friend ReadOnly _PenWidth As Integer

    ''' <summary>Kolor czcionki</summary>
    Friend ReadOnly _ForeColor As Color

    ''' <summary>Obszar do zaznaczania</summary>
    Friend ReadOnly _Obszar As RectangleF
#End Region

    ''' <summary>
    ''' Konstruktor parametryczny
    ''' </summary>
    ''' <param name="objPdfDok">Dokument główny do którego należy obiekt</param>
    ''' <param name="rObszar">Linia biegnie od lewego górnego do prawego dolnego rogu obszaru</param>
    ''' <param name="intPenWidth">Szerokość linii</param>
    ''' <param name="clrForeColor">Kolor linii</param>
    Friend Sub New(ByRef objPdfDok As clsPdfDokument, ByVal rObszar As RectangleF, ByVal intPenWidth As Integer, _
                   ByVal clrForeColor As Color)

        Me._pdfDok = objPdfDok
        Me._Obszar = rObszar
        Me._PenWidth = intPenWidth
        Me._ForeColor = clrForeColor
    End Sub

    ''' <summary>
    ''' Zapis danych do strumienia
    ''' </summary>
    Friend Overrides Function aafSave() As String

        '200 400 m 200 350 l S
        '0 w[]0 d 200 400 m 200 350 l S
        Dim strLine As String = ""
        ' Drawn only for a fully opaque colour. The line runs from the top-left to the
        ' bottom-right corner of _Obszar, so zero height gives a horizontal line.
        If _ForeColor.A = 255 Then
            strLine &= Format(CDbl(_ForeColor.R / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_ForeColor.G / 255), "0.00").Replace(",", ".") & " " & Format(CDbl(_ForeColor.B / 255), "0.00").Replace(",", ".") & " RG "
            ' Pen width is written unconverted, in PDF units rather than mm.
            strLine &= _PenWidth & " w "
            strLine &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(_Obszar.Left, _Obszar.Top)) & "  "
            strLine &= " m "
            strLine &= Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(_Obszar.Right, _Obszar.Bottom)) & "  "
            strLine &= " l S " & vbNewLine
        End If

        aafSave = strLine
    End Function

End Class
