''' <summary>
''' Draws a row of fixed-width cells holding one character each: a framed background rectangle,
''' vertical divider lines every _Delta units, then each character of _Tekst centred in its own
''' cell. The PDF output of every helper element is joined into one string.
''' </summary>
Public Class clsPdfElementTextRamka
    Inherits clsPdfElementBase
    Dim _pdfDok As clsPdfDokument = Nothing


    Private ReadOnly _Tekst As String

    Private ReadOnly _FontTyp As clsPdfZasobyCzcionki.enuTyp
    Private ReadOnly _FontSize As Decimal
    Private ReadOnly _ForeColor As Color

    Private ReadOnly _BackColor As Color
    'obszar tła i tekstu
    Private ReadOnly _Obszar As Rectangle

    'delta komórki
    Private ReadOnly _Delta As Single
    'rama komórki
    Private ReadOnly _FrameColor As Color
    Private ReadOnly _PenWidth As Single



    Friend Overrides Function aafSave() As String
        Dim ret As String = ""

        Dim i As Integer

        Dim objRamka As clsPdfElementRectangle
        Dim objLine As clsPdfElementLine
        Dim objText As clsPdfElementText

        Dim _ObszarD As RectangleF

        Dim textW As Single   'szerokosc tekstu
        Dim textH As Single   'wysokość tekstu klucza
        Dim Char_App As String
        Dim strStr As String = ""

        objRamka = New clsPdfElementRectangle(_pdfDok, _Obszar, _PenWidth, _FrameColor, _BackColor)
        strStr += objRamka.aafSave
        ' Integer division gives Width \ _Delta + 1 lines, so with Width 100 and _Delta 20 the
        ' lines fall at offsets 0, 20, …, 100, including both outer edges.
        For i = 0 To _Obszar.Width \ _Delta
            objLine = New clsPdfElementLine(_pdfDok, New Rectangle(CInt(_Obszar.Left + i * _Delta), _Obszar.Top, 0, _Obszar.Height), _PenWidth, _FrameColor)
            strStr += objLine.aafSave
            objLine = Nothing
        Next

        For i = 0 To _Tekst.Length - 1
            ' Cell i starts at Left + i*_Delta, so each character sits between the divider lines
            ' drawn above.
            _ObszarD = New RectangleF(_Obszar.Left + _Delta * i, _Obszar.Top, _Delta, _Obszar.Height)
            Char_App = _Tekst.Substring(i, 1)
            ' The 72/25.4 and 25.4/72 factors cancel, leaving glyph width / 1000 × _FontSize; for
            ' example, a glyph width of 500 at size 10 gives 5.
            textW = _pdfDok.aapPdfZasoby.aapPdfCzcionki(_FontTyp).aafGetFontWidth(Char_App) * 72 / 25.4 / 1000 * (_FontSize * 25.4 / 72)
            textH = _pdfDok.aapPdfZasoby.aapPdfCzcionki(_FontTyp).aafGetFontHeight * 72 / 25.4 / 1000 * (_FontSize * 25.4 / 72)
            ' A single glyph that is too wide or too tall for its cell aborts the whole save with
            ' an exception.
            If _ObszarD.Width < textW OrElse _ObszarD.Height < textH Then
                Throw New Exception("Zbyt duży rozmiar czcionki lub zbyt mały obszar komórki !!!")
            End If
            objText = New clsPdfElementText(_pdfDok, Char_App, _FontTyp, _FontSize, _ObszarD, ContentAlignment.MiddleCenter, 0, _ForeColor, enuInteraktywny.Brak, "", "", "", False)
            strStr += objText.aafSave
            objText = Nothing
        Next

        ret = strStr

        Return ret
    End Function


End Class
