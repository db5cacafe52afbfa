Option Explicit On
Option Strict On

Public Class clsPdfElementObrazek
    Inherits clsPdfElementBase

#Region "Pola prywatne"
    ''' <summary>Właścicel dokumentu</summary>
    Private _pdfDok As clsPdfDokument = Nothing

    ''' <summary>Obszar na którym zostanie ulokowany obrazek</summary>
    Private _Obszar As RectangleF

    ''' <summary>indeks obrazka</summary>
    Private _ImgIndex As Integer
#End Region


    ''' <summary>
    ''' Konstruktor parametryczny
    ''' </summary>
    ''' <param name="objPdfDok">Dokument główny do którego należy obiekt</param>
    ''' <param name="intImgIndex">Indeks obrazka znajdującego się w kolekcji</param>
    ''' <param name="rObszar">Obszar na którym zostanie ulokowany obrazek</param>
    Friend Sub New(ByRef objPdfDok As clsPdfDokument, ByVal intImgIndex As Integer, ByVal rObszar As RectangleF)

        Me._pdfDok = objPdfDok 'Właściciel
        Me._ImgIndex = intImgIndex 'Indeks obrazka
        Me._Obszar = rObszar ' Obszar
    End Sub

    ''' <summary>
    ''' Zapis danych do strumienia
    ''' </summary>
    Friend Overrides Function aafSave() As String
        Dim strData As String

        '' Deklaracja objektu na zasobach
        '/Im1 Do
        Dim Img As Image = Me._pdfDok.aapPdfZasoby.aapPdfObrazki(Me._ImgIndex).aapObrazek
        ' q and Q keep the cm scaling local to this image. cm maps the unit square to the size of
        ' _Obszar, with its lower-left corner at Top + Height flipped by aafGetXY. Image names are
        ' one-based, so index 0 is drawn as /I1.
        strData = "q " & Me.aafMilimeters2PdfUnit(CDec(_Obszar.Width)) & " 0 0 " & Me.aafMilimeters2PdfUnit(CDec(_Obszar.Height)) & " " & Me.aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(_Obszar.Left, _Obszar.Top + _Obszar.Height)) & " cm /I" & (Me._ImgIndex + 1).ToString & " Do Q"

        aafSave = strData
    End Function
End Class
