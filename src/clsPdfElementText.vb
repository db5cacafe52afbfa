' Turns one text element of a PDF document into PDF syntax, either as plain page text or as a
' fillable text form field. The constructor only stores the text, the font type, the size, the
' area in millimetres, the alignment, the rotation, the colour and the form-field settings.
' aafSave branches on the base-class aapInteraktywny value. For plain text it breaks the text into
' lines by measuring words against the area width, then hands the lines to aafPrzygotujTekst,
' which positions each one and writes the text operators. Otherwise it writes a widget annotation
' with its appearance stream, stream length and JavaScript action, plus optional tooltip
' annotations, all numbered consecutively from aapID. Every measurement reads the metrics of
' _FontTyp from the document's font pool, so that font must already be in the pool.
Option Explicit On

Partial Public Class clsPdfElementText
    Inherits clsPdfElementBase


    ''' <summary>
    ''' Document whose font pool, paper and page object are read while measuring and saving; set
    ''' once in the constructor and never reassigned here.
    ''' </summary>
    Private _pdfDok As clsPdfDokument
    Private ReadOnly _Tekst As String
    Private ReadOnly _FontTyp As clsPdfZasobyCzcionki.enuTyp
    Private ReadOnly _FontSize As Decimal
    Private ReadOnly _ForeColor As System.Drawing.Color
    ''' <summary>
    ''' The width drives word wrapping and the height drives vertical placement, in both the plain
    ''' and the interactive branch.
    ''' </summary>
    Private ReadOnly _Obszar As System.Drawing.RectangleF
    ''' <summary>
    ''' Passed straight to Math.Cos and Math.Sin, so it is in radians; exactly 0 selects the
    ''' unrotated output path.
    ''' </summary>
    Private ReadOnly _Rotacja As Single
    ''' <summary>
    ''' Plain text uses all nine values for line placement; the form field uses only the horizontal
    ''' part, for /Q and for the stream offset.
    ''' </summary>
    Private ReadOnly _Alignment As System.Drawing.ContentAlignment

    ''' <summary>
    ''' These three values are read only when the element is a form field; an empty _ToolTip skips
    ''' the tooltip annotation objects.
    ''' </summary>
    Private ReadOnly _Nazwa As String
    Private ReadOnly _JavaScript As String
    Private ReadOnly _ToolTip As String

    ''' <summary>
    ''' Konstruktor parametryczny
    ''' </summary>
    ''' <param name="objPdfDok">Dokument główny do którego należy obiekt</param>
    ''' <param name="strTekst">Tekst elementu</param>
    ''' <param name="intFontTyp">Czcionka (z puli zasobów czcionek)</param>
    ''' <param name="decFontSize">Rozmiar czcionki</param>
    ''' <param name="rObszar">Obszar tekstu (mm, od lewego górnego)</param>
    ''' <param name="intAlignment">Wyrównanie tekstu w obszarze</param>
    ''' <param name="sngRotacja">Obrót tekstu (0 - bez obrotu)</param>
    ''' <param name="clrForeColor">Kolor tekstu</param>
    ''' <param name="intInteraktywny">Rodzaj pola formularza (Brak - zwykły tekst)</param>
    ''' <param name="strNazwa">Nazwa pola formularza</param>
    ''' <param name="strJavaScript">JavaScript pola formularza</param>
    ''' <param name="strToolTip">Podpowiedź pola formularza</param>
    ''' <param name="blnNieUzywany">Nie jest odczytywany przez tę klasę</param>
    Friend Sub New(ByRef objPdfDok As clsPdfDokument, ByVal strTekst As String, _
                   ByVal intFontTyp As clsPdfZasobyCzcionki.enuTyp, ByVal decFontSize As Decimal, _
                   ByVal rObszar As RectangleF, ByVal intAlignment As ContentAlignment, _
                   ByVal sngRotacja As Single, ByVal clrForeColor As Color, _
                   ByVal intInteraktywny As clsPdfElementBase.enuInteraktywny, _
                   ByVal strNazwa As String, ByVal strJavaScript As String, ByVal strToolTip As String, _
                   ByVal blnNieUzywany As Boolean)

        Me._pdfDok = objPdfDok
        Me._Tekst = strTekst
        Me._FontTyp = intFontTyp
        Me._FontSize = decFontSize
        Me._Obszar = rObszar
        Me._Alignment = intAlignment
        Me._Rotacja = sngRotacja
        Me._ForeColor = clrForeColor
        ' aapInteraktywny lives in the base class and is what aafSave tests to choose between
        ' plain text and a form field.
        Me.aapInteraktywny = intInteraktywny
        Me._Nazwa = strNazwa
        Me._JavaScript = strJavaScript
        Me._ToolTip = strToolTip

    End Sub

    ''' <summary>
    ''' Zwraca szerokoœæ ci¹gu tekstowego dla bie¿¹cego elementu tekstowego
    ''' (z uwzglêdnieniem klasy czcionki oraz jej rozmiaru)
    ''' </summary>
    ''' <param name="objPdfDok">Referencja na dokument PdfDokument</param>
    ''' <returns>Funkcja zwraca liczbê typu Single zawieraj¹c¹ szerokoœæ
    ''' tekstu jaki zawiera bie¿¹cy element tekstowy wyra¿on¹ w milimetrach</returns>
    ''' <remarks>Obs³ugiwane s¹ wy³¹cznie czcionki dodane wczeœniej do
    ''' bie¿¹cego dokumentu (obiekt PdfDokument)</remarks>
    Friend Function aafGetStringWidth(ByRef objPdfDok As clsPdfDokument) As Single

        '<--wyzerowanie akumulatora
        Dim sngWidth As Single = 0
        Dim intI As Integer = 0

        '<--obs³uga pêtl¹ znak po znaku
        For intI = 0 To _Tekst.Length - 1

            ' The factors 72/25.4 and 25.4/72 cancel, so each character adds its font width times
            ' the font size divided by 1000; a width of 500 at size 10 adds 5. An empty text skips
            ' the loop and returns 0.
            sngWidth += objPdfDok.aapPdfZasoby.aapPdfCzcionki(_FontTyp).aafGetFontWidth( _
                CChar(_Tekst.Substring(intI, 1).ToCharArray.GetValue(0))) _
                * 72 / 25.4 / 1000 _
                * (_FontSize * 25.4 / 72)

        Next

        '<--zwracanie wartoœci do wywo³uj¹cego
        Return sngWidth

    End Function

    ''' <summary>
    ''' Same per-character sum as the overload above but for any string, still measured in this
    ''' element's font and size; the wrapping code uses it to test candidate line segments.
    ''' </summary>
    Friend Function aafGetStringWidth(ByRef objPdfDok As clsPdfDokument, _
                                        ByVal strTekst As String) As Single

        '<--wyzerowanie akumulatora
        Dim sngWidth As Single = 0
        Dim intI As Integer = 0

        '<--obs³uga pêtl¹ znak po znaku
        For intI = 0 To strTekst.Length - 1

            sngWidth += objPdfDok.aapPdfZasoby.aapPdfCzcionki(_FontTyp).aafGetFontWidth( _
                CChar(strTekst.Substring(intI, 1).ToCharArray.GetValue(0))) _
                * 72 / 25.4 / 1000 _
                * (_FontSize * 25.4 / 72)

        Next

        '<--zwracanie wartoœci do wywo³uj¹cego
        Return sngWidth

    End Function

    ''' <summary>
    ''' Scales the font height exactly as the widths are scaled: height times font size divided by
    ''' 1000.
    ''' </summary>
    Friend Function aafGetStringHeight(ByRef objPdfDok As clsPdfDokument) As Single

        Return CType(objPdfDok.aapPdfZasoby.aapPdfCzcionki(_FontTyp).aafGetFontHeight _
                * 72 / 25.4 / 1000 * (_FontSize * 25.4 / 72), Single)

    End Function

    ''' <summary>
    ''' Line height scaled the same way; aafPrzygotujTekst uses it as the tolerance for dropping
    ''' lines below the area.
    ''' </summary>
    Friend Function aafGetLineHeight(ByRef objPdfDok As clsPdfDokument) As Single

        Return CType(objPdfDok.aapPdfZasoby.aapPdfCzcionki(_FontTyp).aafGetLineHeight _
                * 72 / 25.4 / 1000 _
             * (_FontSize * 25.4 / 72), Single)
    End Function

    ''' <summary>
    ''' Zapisuje obiekt tekstowy w aktualnym dokumencie PDF
    ''' </summary>
    ''' <returns>String zawieraj¹cy pe³ny opis prostok¹ta
    ''' w strukturze dokumentu PDF</returns>
    ''' <remarks>-</remarks>
    Friend Overrides Function aafSave() As String

        ' Stays empty when plain text yields no lines, so an empty text produces no output at all.
        Dim strReturn As String = ""
        Dim strString As String = ""
        Dim strLinieTMP As String
        Dim colLinie As ArrayList
        Dim intABSmax, intABSstart, intABSkoniecLinii As Integer
        Dim intI As Integer
        Dim sngDlugoscWyrazu As Single
        ' Brak means plain page text; any other value is written as a text form field.
        If Me.aapInteraktywny = clsPdfElementBase.enuInteraktywny.Brak Then

            '<====================================================
            '<--zwyk³y element obiekt tekstowy
            '<====================================================

            strLinieTMP = _Tekst.Replace(ControlChars.Cr, "")
            ' intABSstart marks where the current line begins, and intABSkoniecLinii marks the
            ' last space at which the line still fitted. Both index into the text after carriage
            ' returns have been removed.
            intABSstart = 0
            intABSkoniecLinii = 0
            intABSmax = 0
            colLinie = New ArrayList
            intI = 0
            For intI = 0 To strLinieTMP.Length - 1

                ''<--sprawdzenie czy to spacja
                Select Case strLinieTMP.Substring(intI, 1)


                    ' At each space, the text from the line start up to, but not including, this
                    ' space is measured as the candidate line.
                    Case " "

                        '<--jezeli wyraz pasuje do wymiarow to go dodajemy
                        sngDlugoscWyrazu = aafGetStringWidth(_pdfDok, strLinieTMP.Substring(intABSstart, intI - intABSstart))
                        ' The comparison is strict, so a segment exactly as wide as the area
                        ' counts as not fitting.
                        If sngDlugoscWyrazu < _Obszar.Width Then

                            '<--wyrazy zmieœci³y siê w obszarze
                            intABSkoniecLinii = intI

                        Else

                            '<--wyrazy siê nie zmieci³y siê w obszarze: the line ends at the last word
                            '<--that fitted; a first word wider than the area stays alone on its line
                            If intABSkoniecLinii > intABSstart Then
                                ' Trim drops any spaces that were left around the cut.
                                colLinie.Add(strLinieTMP.Substring(intABSstart, intABSkoniecLinii - intABSstart).Trim())

                                ' The next line starts just after the space where the last fitting
                                ' segment ended.
                                intABSstart = intABSkoniecLinii + 1
                            End If
                            ' The current space becomes the tentative end of the new line; it is
                            ' tested again at the next space.
                            intABSkoniecLinii = intI

                        End If

                    ' A line feed forces a break regardless of width.
                    Case ControlChars.Lf

                        ' Before breaking, the last word is wrapped as if a space stood here, so a
                        ' too-long final word moves to its own line.
                        aafZawinOstatniWyraz(colLinie, strLinieTMP, intABSstart, intABSkoniecLinii, intI)
                        ' The rest up to the break becomes a line; consecutive line feeds add
                        ' empty entries, which keep blank lines in the output.
                        colLinie.Add(strLinieTMP.Substring(intABSstart, intI - intABSstart).Replace(ControlChars.Lf, "").Trim)
                        ' Both indices move past the line feed so the next line starts fresh.
                        intABSkoniecLinii = intI + 1
                        intABSstart = intABSkoniecLinii

                End Select


            Next

            ' After a For loop Visual Basic leaves the counter one past the last value, so intI
            ' equals the text length and the end of the text is handled like a break. Example: "aa
            ' bb cc" in an area fitting "aa bb" gives the lines "aa bb" and then "cc".
            aafZawinOstatniWyraz(colLinie, strLinieTMP, intABSstart, intABSkoniecLinii, intI)
            ' Adds whatever follows intABSstart. The Length = 1 test also admits a lone line feed,
            ' which then adds a second empty line.
            If intI > intABSstart Or strLinieTMP.Length = 1 Then

                colLinie.Add(strLinieTMP.Substring(intABSstart, intI - intABSstart).Replace(ControlChars.Lf, "").Trim)

            End If

            ' With no lines collected the result stays empty.
            If colLinie.Count > 0 Then strReturn = aafPrzygotujTekst(colLinie)

        Else

            '<====================================================
            '<--Element interkatywny:
            '<====================================================

            '<--ID
            strString &= Me.aapID.ToString & " 0 obj <<" & ControlChars.CrLf
            '<--typ
            strString &= "/Type /Annot" & ControlChars.CrLf
            ' The widget is object aapID. Its appearance stream is aapID+1, the stream length
            ' aapID+2, the JavaScript action aapID+3, and the tooltip objects aapID+4 to aapID+7;
            ' the references written below depend on these offsets. /F 4 is the Print flag, and
            ' /Ff 2^22 prints as 4194304, which is field flag bit 23 (DoNotSpellCheck). /AA /V
            ' attaches the action as the field's validate action.
            strString &= "/Subtype /Widget" & ControlChars.CrLf
            '<--umiejscowienie pola
            strString &= "/Rect [ " & _
                        aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY( _
                            New PointF(_Obszar.Left, _Obszar.Bottom))) & " " & _
                        aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY( _
                            New PointF(_Obszar.Right, _Obszar.Top))) & " ]" & ControlChars.CrLf
            '<--znacznik ze ted to jest wy³¹cznie widz¹ce
            strString &= "/F 4" & ControlChars.CrLf

            '<--odniesienie do rodzica
            strString &= "/P " & _pdfDok.aapPdfStrony.aapID & " 0 R" & ControlChars.CrLf

            '<--zasoby (czcionki byt dodac tutaj)
            strString &= "/AP << /N " & Me.aapID + 1 & " 0 R >>" & ControlChars.CrLf

            '<--nazwa terminu
            strString &= "/T (" & aafString2PdfString(_Nazwa) & ")" & ControlChars.CrLf
            '<--typ terminu
            strString &= "/FT /Tx" & ControlChars.CrLf
            '<--dodatkowe parametry textboxa
            strString &= "/Ff " & (2 ^ 22).ToString() & ControlChars.CrLf

            '<--wartosc startowa i runtime
            strString &= "/DV (" & aafString2PdfString(_Tekst) & ")" & ControlChars.CrLf
            ' Both the default value and the current value start as the element text.
            strString &= "/V (" & aafString2PdfString(_Tekst) & ")" & ControlChars.CrLf

            '<--podpiecie javascript
            strString &= "/AA << /V " & Me.aapID + 3 & " 0 R >>" & ControlChars.CrLf
            ' Only the horizontal part of the alignment matters here: /Q 0 is left, 1 is centred
            ' and 2 is right.
            Select Case _Alignment
                Case ContentAlignment.BottomLeft,
                    ContentAlignment.MiddleLeft,
                    ContentAlignment.TopLeft
                    strString &= "/Q 0" & ControlChars.CrLf
                Case ContentAlignment.BottomCenter,
                    ContentAlignment.MiddleCenter,
                    ContentAlignment.TopCenter
                    strString &= "/Q 1" & ControlChars.CrLf
                Case ContentAlignment.BottomRight,
                    ContentAlignment.MiddleRight,
                    ContentAlignment.TopRight
                    strString &= "/Q 2" & ControlChars.CrLf
            End Select
            '<--defaultParams
            strString &= "/DA (/F" & CType(_FontTyp + 1, Integer).ToString & _
                            " " & aafFontSize2PdfUnit(_FontSize) & " Tf 0 g) >>" & ControlChars.CrLf

            ' The widget dictionary was closed by the ">>" at the end of the /DA line, and /DA
            ' always uses black (0 g) regardless of _ForeColor.
            strString &= "endobj" & ControlChars.CrLf

            '<--zdefiniowanie referencji do czcionki (z puli zasobów czcionek)
            strString &= Me.aapID + 1 & " 0 obj" & ControlChars.CrLf
            Dim strDefinicjaTekstu As String = ""
            For intJ As Integer = 0 To _pdfDok.aapPdfZasoby.aapPdfCzcionki.Count - 1
                strDefinicjaTekstu &= "/F" & (intJ + 1).ToString & " " & _
                    _pdfDok.aapPdfZasoby.aapPdfCzcionki.aapItem(intJ).aapID.ToString & " 0 R "

            Next

            ' Form XObject for the normal appearance. Its BBox is the area size converted from
            ' millimetres, and its /Length is an indirect reference to aapID+2 because the length
            ' is written only after the stream.
            strString &= "<< /Length " & Me.aapID + 2 & " 0 R " & _
                        "/BBox [ 0 0 " & aafMilimeters2PdfUnit(_Obszar.Width).ToString & " " & _
                        aafMilimeters2PdfUnit(_Obszar.Height) & " ] " & _
                        "/Resources << /ProcSet [ /PDF /Text ]  >> >> " & ControlChars.CrLf
            strString &= "stream" & ControlChars.CrLf

            Dim strStream As String = ""

            ' /Tx BMC opens the marked-content section for the field's variable text; 0 g sets
            ' black fill before BT.
            strStream &= "/Tx BMC 0 g BT" & ControlChars.CrLf

            ' The font resource name is /F followed by the font enum value plus one.
            strStream &= "/F" & CType(_FontTyp + 1, Integer).ToString() & " " & _
                         aafFontSize2PdfUnit(_FontSize) & " Tf" & ControlChars.CrLf

            '<--aktualne wymiary zapisanej jako obrazek lini kontrolki

            Dim sngY As Single = 0
            Dim sngTextWidth As Single = aafGetStringWidth(_pdfDok, _Tekst)
            Dim newObszar As RectangleF = New RectangleF( _
                            _Obszar.Left, _Obszar.Top + sngY, _Obszar.Width, _Obszar.Height - sngY)
            Dim sngTextHeight As Single = aafGetStringHeight(_pdfDok)

            ' Baseline offset scaled like the other metrics: baseline times font size divided by
            ' 1000.
            Dim sngBaseLine As Single = _pdfDok.aapPdfZasoby.aapPdfCzcionki( _
                            _FontTyp).aafGetFontBaseLine * 72 / 25.4 / 1000 _
                                    * (_FontSize * 25.4 / 72)


            '<--pozycja poczatkowa tekstu zaleznie od wybranego wyrownania na obszarze kontrolki

            Select Case _Alignment
                ' Every alignment centres vertically. With an area height of 10, a text height of
                ' 4 and a baseline of 1, the offset is 10/2 - 4/2 + 1 = 4 mm, then converted to
                ' PDF units.
                Case ContentAlignment.BottomLeft,
                     ContentAlignment.MiddleLeft,
                         ContentAlignment.TopLeft
                    strStream &= "0 " & aafMilimeters2PdfUnit(_Obszar.Height / 2 - sngTextHeight / 2 + sngBaseLine) & " Td" & ControlChars.CrLf

                Case ContentAlignment.BottomCenter,
                     ContentAlignment.MiddleCenter,
                     ContentAlignment.TopCenter

                    ' The \ operator rounds the text width to a whole number before halving it: a
                    ' width of 15.6 becomes 16, which gives 8.
                    strStream &= aafMilimeters2PdfUnit(_Obszar.Width / 2 - aafGetStringWidth(_pdfDok, _Tekst) \ 2) & " " & _
                                    aafMilimeters2PdfUnit(_Obszar.Height / 2 - sngTextHeight / 2 + sngBaseLine) & " Td" & ControlChars.CrLf

                Case ContentAlignment.BottomRight,
                     ContentAlignment.MiddleRight,
                     ContentAlignment.TopRight
                    ' Right-aligned text starts at the area width minus the full text width.
                    strStream &= aafMilimeters2PdfUnit(_Obszar.Width - aafGetStringWidth(_pdfDok, _Tekst)) & " " & _
                                    aafMilimeters2PdfUnit(_Obszar.Height / 2 - sngTextHeight / 2 + sngBaseLine) & " Td" & ControlChars.CrLf

            End Select


            ' The whole text is drawn as a single line in the field appearance, with no wrapping.
            strStream &= "(" & aafString2PdfString(_Tekst) & ") Tj" & ControlChars.CrLf
            strStream &= "ET" & ControlChars.CrLf
            strStream &= "EMC" & ControlChars.CrLf

            ' The same strStream is written here and measured for object aapID+2, so both must use
            ' the identical string.
            strString &= strStream

            strString &= "endstream" & ControlChars.CrLf
            strString &= "endobj" & ControlChars.CrLf
            '<--zdefiniowanie referencji do zawartosc obrazka
            strString &= Me.aapID + 2 & " 0 obj" & ControlChars.CrLf
            ' The length is the character count of strStream, including its final CrLf.
            strString &= strStream.Length & ControlChars.CrLf
            strString &= "endobj" & ControlChars.CrLf

            ' The action object that /AA /V refers to; its script comes from _JavaScript.
            strString &= Me.aapID + 3 & " 0 obj <<" & ControlChars.CrLf

            '<--estawienie akcji javascriptowej (JS)
            strString &= "/S /JavaScript" & ControlChars.CrLf
            strString &= "/JS (" & aafString2PdfString(_JavaScript) & ")" & ControlChars.CrLf
            strString &= ">>" & ControlChars.CrLf
            strString &= "endobj" & ControlChars.CrLf


            ' Only a non-empty tooltip adds the Text annotation (aapID+4), its Popup (aapID+5) and
            ' two appearance objects (aapID+6 and aapID+7). /F 28 combines Print, NoZoom and
            ' NoRotate, and both dates use the current time in the PDF D: format.
            If _ToolTip <> "" Then
                '<--obiekt opisu (description object for alternative name description - chosen from tooltib)
                '<--
                strString &= Me.aapID + 4 & " 0 obj <<" & ControlChars.CrLf
                '<--
                strString &= "/Type/Annot/Popup " & Me.aapID + 5 & " 0 R" & ControlChars.CrLf
                '<--
                strString &= "/Subtype/Text/C[1.0 1.0 1.0]/F 28" & ControlChars.CrLf
                '<--
                strString &= "/CreationDate(D:" & Format(Now(), "yyyyMMddHHmmss") & ")" & ControlChars.CrLf
                '<--
                strString &= "/Rect [" & aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY( _
                                        New PointF(_Obszar.Left, _Obszar.Top))) & " " & _
                                        aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY( _
                                         New PointF(_Obszar.Right + 10, _Obszar.Bottom))) & " ]" & ControlChars.CrLf
                '<--
                strString &= "/Contents(" & aafString2PdfString(_ToolTip) & ")" & ControlChars.CrLf
                '<--
                strString &= "/M(D:" & Format(Now(), "yyyyMMddHHmmss") & ")" & ControlChars.CrLf
                '<--
                strString &= "/Name/Comment/P " & _pdfDok.aapPdfStrony.aapID & ControlChars.CrLf
                '<--
                strString &= "/T(" & aafString2PdfString(_pdfDok.aapPdfInfo.Autor) & ")" & ControlChars.CrLf
                '<--
                strString &= "/Subj(Uwaga)" & ControlChars.CrLf
                '<--
                strString &= "/RC(<?xml version=""1.0""?><body xmlns=""http://www.w3.org/1999/xhtml"" xmlns:xfa=""http://www.xfa.org/schema/xfa-data/1.0/"" xfa:APIVersion=""Acrobat:7.0.0"" xfa:spec=""2.0.2"" >" & aafString2PdfString(_ToolTip) & "</body>)" & ControlChars.CrLf
                '<--
                strString &= "/AP<</D " & Me.aapID + 6 & " 0 R/N " & Me.aapID + 7 & " 0 R>> " & ControlChars.CrLf
                '<--
                strString &= ControlChars.CrLf
                strString &= ControlChars.CrLf
                strString &= ControlChars.CrLf
                '<--
                strString &= ">>" & ControlChars.CrLf
                strString &= "endobj" & ControlChars.CrLf

                '<--obiekt rozwuniecia (description_text)
                strString &= Me.aapID + 5 & " 0 obj <<" & ControlChars.CrLf
                '<--typ
                strString &= "/Type/Annot" & ControlChars.CrLf
                '<--dystans
                strString &= "/Rect [" & aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY( _
                                                New PointF(_Obszar.Left, _Obszar.Bottom))) & " " & _
                                    aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY( _
                                          New PointF(_Obszar.Right + 10, _Obszar.Bottom))) & " ]" & ControlChars.CrLf
                '<--pozostale opcje
                strString &= "/Subtype/Popup" & ControlChars.CrLf
                ' The popup points back to the Text annotation at aapID+4, matching that
                ' annotation's /Popup entry.
                strString &= "/Parent " & Me.aapID + 4 & " 0 R/F 28" & ControlChars.CrLf
                ' The popup starts closed.
                strString &= "/Open false" & ControlChars.CrLf
                strString &= ">>" & ControlChars.CrLf
                strString &= "endobj" & ControlChars.CrLf
                '<--zdefiniowanie referencji do zawartosc obrazka
                Dim strTmp As String = ""

                ' Object referenced as the /D (down) appearance of the tooltip annotation.
                strString &= Me.aapID + 6 & " 0 obj <<" & ControlChars.CrLf

                '<--element tekstowy na prostokat
                strString &= "/Subtype/Form/Length 328/Filter/FlateDecode/Matrix[1.0 0.0 0.0 1.0 0.0 0.0]/Resources<</ProcSet[/PDF]>>/Type/XObject/BBox[0.0 0.0 20.0 18.0]/FormType 1>>stream" & ControlChars.CrLf
                strString &= System.Text.Encoding.GetEncoding(1250).GetString(System.Convert.FromBase64String(strTmp)) & ControlChars.CrLf
                strString &= "endstream" & ControlChars.CrLf
                strString &= "endobj" & ControlChars.CrLf


                ' Object referenced as the /N (normal) appearance of the tooltip annotation.
                strString &= Me.aapID + 7 & " 0 obj <<" & ControlChars.CrLf

                strTmp = ""

                '<--element tekstowy na caly obszar (przy najechaniu)
                strString &= "/Subtype/Form/Length 326/Filter/FlateDecode/Matrix[1.0 0.0 0.0 1.0 0.0 0.0]/Resources<</ProcSet[/PDF]>>/Type/XObject/BBox[0.0 0.0 20.0 18.0]/FormType 1>>stream" & ControlChars.CrLf
                strString &= System.Text.Encoding.GetEncoding(1250).GetString(System.Convert.FromBase64String(strTmp)) & ControlChars.CrLf
                strString &= "endstream" & ControlChars.CrLf
                strString &= "endobj" & ControlChars.CrLf
            Else

                '<--inne obiekty
                aafUzupelnijID(Me.aapID + 3)

            End If

            ' All the form-field objects are returned together as one string.
            strReturn = strString
        End If

        Return strReturn

    End Function

    ''' <summary>
    ''' The last word of a line that ends at a break or at the end of the text wraps as at a
    ''' space: when the line up to intKoniec is too wide, the words that fitted (up to
    ''' intABSkoniecLinii) become a line of their own.
    ''' </summary>
    Private Sub aafZawinOstatniWyraz(ByVal colLinie As ArrayList, ByVal strLinieTMP As String, ByRef intABSstart As Integer, ByVal intABSkoniecLinii As Integer, ByVal intKoniec As Integer)
        ' Wraps only when a fitting end exists beyond the line start and the segment up to
        ' intKoniec is at least as wide as the area. A line whose only word is too wide therefore
        ' stays whole.
        If intABSkoniecLinii > intABSstart AndAlso aafGetStringWidth(_pdfDok, strLinieTMP.Substring(intABSstart, intKoniec - intABSstart)) >= _Obszar.Width Then
            colLinie.Add(strLinieTMP.Substring(intABSstart, intABSkoniecLinii - intABSstart).Trim())
            ' intABSstart is ByRef, so the caller continues after the space that ended the wrapped
            ' line.
            intABSstart = intABSkoniecLinii + 1
        End If
    End Sub

    ''' <summary>
    ''' Writes fill colour, font and text operators for each wrapped line. It places each line by
    ''' its alignment inside _Obszar and skips lines that fall more than one line height below the
    ''' area.
    ''' </summary>
    Private Function aafPrzygotujTekst(ByVal colLinie As ArrayList) As String

        Dim strReturn As String = ""
        Dim intI As Integer

        '<--sprawdzenie czy ktorys z wyrazow te¿ sie nie zmiel³
        '<--scisk obszaru w pionie jesli wysokoœæ ca³ego tekstu > od wysokosci pola
        Dim sngYt As Single
        sngYt = CType(((_Obszar.Height - (colLinie.Count - 1) * aafGetLineHeight(_pdfDok)) \ 2), Long)

        Dim strLines As String = ""
        ' One line's height; the block height is this times the number of lines.
        Dim sngStringHeight As Single = aafGetStringHeight(_pdfDok)
        Dim sngTextHeight As Single = (sngStringHeight * colLinie.Count)

        ' Each pass computes one line's box in millimetres from the top-left, then converts its
        ' corner with aafGetXY.
        For intI = 0 To colLinie.Count - 1

            '<--obliczenie offset y dla lini
            Dim sngY As Single = 0

            '<--wyliczenie wymiarow aktualnej lini
            Dim sngTextWidth As Single = aafGetStringWidth(_pdfDok, colLinie.Item(intI))


            '<--obliczenie offset basey
            Dim sngBaseLine As Single = _pdfDok.aapPdfZasoby.aapPdfCzcionki( _
                    _FontTyp).aafGetFontBaseLine * 72 / 25.4 / 1000 _
                            * (_FontSize * 25.4 / 72)

            ' Fresh copy of the area for every line, since sngY is always 0.
            Dim newObszar As RectangleF = New RectangleF( _
                                _Obszar.Left, _Obszar.Top + sngY, _Obszar.Width, _Obszar.Height - sngY)


            ' Clamping keeps the block no taller than the area, so middle and bottom placement
            ' never start above the area's top. Once clamped, the value stays clamped for later
            ' lines.
            If sngTextHeight >= newObszar.Height Then sngTextHeight = newObszar.Height
            '<--ustawienie nowej pozycji dla lini tekstu w zaleznosci od affign kontrolki

            Select Case _Alignment
                Case ContentAlignment.TopLeft
                    newObszar = New RectangleF( _
                                newObszar.X, newObszar.Y + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                Case ContentAlignment.TopCenter
                    newObszar = New RectangleF( _
                                newObszar.X + (newObszar.Width / 2 - sngTextWidth / 2), _
                                newObszar.Y + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                Case ContentAlignment.TopRight
                    newObszar = New RectangleF( _
                                newObszar.Right - sngTextWidth, _
                                newObszar.Y + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                ' Middle alignment centres the block. With a height of 20 and 3 lines of 4, the
                ' block is 12 high, so line i gets Top + 4 + 4(i+1).
                Case ContentAlignment.MiddleLeft
                    newObszar = New RectangleF( _
                                newObszar.X, _
                                newObszar.Top + (newObszar.Height / 2 - sngTextHeight / 2) + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                Case ContentAlignment.MiddleCenter
                    newObszar = New RectangleF( _
                                newObszar.X + (newObszar.Width / 2 - sngTextWidth / 2), _
                                newObszar.Top + (newObszar.Height / 2 - sngTextHeight / 2) + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                Case ContentAlignment.MiddleRight
                    newObszar = New RectangleF( _
                                newObszar.Right - sngTextWidth, _
                                newObszar.Top + (newObszar.Height / 2 - sngTextHeight / 2) + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                ' Bottom alignment ends the block at the area bottom, using the possibly clamped
                ' block height.
                Case ContentAlignment.BottomLeft

                    newObszar = New RectangleF( _
                                newObszar.X, newObszar.Bottom - sngTextHeight + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)


                    '<--sprawdzenie czy ten tekst w wy¿szej czêœcie starczy³ a jak nie to mu dostrzyknac najpierw mniej
                    If colLinie.Count * sngStringHeight > _Obszar.Height Then

                        sngYt = (colLinie.Count * sngStringHeight) - _Obszar.Height
                        ' The \ operator rounds both operands to whole numbers before dividing, so
                        ' an overflow of 13.6 counts as 14.
                        Dim intScalar As Integer = sngYt \ sngStringHeight

                        sngYt = sngYt - (intScalar * sngStringHeight)
                        sngYt = sngStringHeight - sngYt

                        newObszar.Y = newObszar.Y + sngYt

                    End If

                ' Same overflow shift as BottomLeft, with the line centred horizontally.
                Case ContentAlignment.BottomCenter
                    newObszar = New RectangleF( _
                                newObszar.X + (newObszar.Width / 2 - sngTextWidth / 2), _
                                newObszar.Bottom - sngTextHeight + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)

                    '<--sprawdzenie czy ten tekst w wy¿szej czêœcie starczy³ a jak nie to mu dostrzyknac najpierw mniej
                    If colLinie.Count * sngStringHeight > _Obszar.Height Then

                        sngYt = (colLinie.Count * sngStringHeight) - _Obszar.Height
                        Dim intScalar As Integer = sngYt \ sngStringHeight

                        sngYt = sngYt - (intScalar * sngStringHeight)
                        sngYt = sngStringHeight - sngYt

                        newObszar.Y = newObszar.Y + sngYt

                    End If

                ' Same overflow shift as BottomLeft, with the line flush right.
                Case ContentAlignment.BottomRight
                    newObszar = New RectangleF( _
                                newObszar.Right - sngTextWidth, _
                                newObszar.Bottom - sngTextHeight + sngStringHeight * (intI + 1), sngTextWidth, sngStringHeight)


                    '<--sprawdzenie czy ten tekst w wy¿szej czêœcie starczy³ a jak nie to mu dostrzyknac najpierw mniej
                    If colLinie.Count * sngStringHeight > _Obszar.Height Then

                        sngYt = (colLinie.Count * sngStringHeight) - _Obszar.Height
                        Dim intScalar As Integer = sngYt \ sngStringHeight

                        sngYt = sngYt - (intScalar * sngStringHeight)
                        sngYt = sngStringHeight - sngYt

                        newObszar.Y = newObszar.Y + sngYt

                    End If

            End Select

            ' A line is written only if its box ends less than one line height below the area
            ' bottom; lines pushed further down are not output.
            If newObszar.Top < (_Obszar.Bottom + aafGetLineHeight(_pdfDok)) Then
                If newObszar.Bottom < (_Obszar.Bottom + aafGetLineHeight(_pdfDok)) Then


                    ' Exactly 0 uses a plain Td position; any other angle sets a full text matrix.
                    Select Case _Rotacja

                        Case 0

                            ' Each channel is scaled to 0–1 with two decimals, and a comma is
                            ' replaced by a dot so locales that use a decimal comma still produce
                            ' valid PDF numbers.
                            strLines &= Format((_ForeColor.R / 255), "0.00").Replace(",", ".") & " " & _
                            Format((_ForeColor.G / 255), "0.00").Replace(",", ".") & " " & _
                            Format((_ForeColor.B / 255), "0.00").Replace(",", ".") & " rg "

                            ' 2 J sets projecting square line caps and 0.57 w sets the line width;
                            ' neither changes filled text.
                            strLines &= "2 J" & ControlChars.CrLf
                            strLines &= "0.57 w" & ControlChars.CrLf

                            ' Same font naming as the form field: /F followed by the enum value
                            ' plus one.
                            strLines &= "BT /F" & (_FontTyp + 1).ToString & " " & _
                                            aafFontSize2PdfUnit(_FontSize) & " Tf " & ControlChars.CrLf

                            ' BT resets the text matrix, so Td places the line absolutely; the
                            ' starting point is the line's lower edge moved up by the scaled
                            ' baseline.
                            strLines &= aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(New PointF( _
                                            newObszar.Left, newObszar.Top - sngBaseLine))) & " Td (" & _
                                            aafString2PdfString(colLinie.Item(intI)) & ") Tj ET" & ControlChars.CrLf

                        ' The matrix cos, sin, -sin, cos rotates the text counter-clockwise by
                        ' _Rotacja radians about the line's lower-edge point, without the baseline
                        ' shift used in the unrotated case.
                        Case Else

                            strLines &= Format((_ForeColor.R / 255), "0.00").Replace(",", ".") & " " & _
                            Format((_ForeColor.G / 255), "0.00").Replace(",", ".") & " " & _
                            Format((_ForeColor.B / 255), "0.00").Replace(",", ".") & " rg "

                            strLines &= "2 J" & ControlChars.CrLf
                            strLines &= "0.57 w" & ControlChars.CrLf

                            strLines &= "BT /F" & (_FontTyp + 1).ToString & " " & _
                                            aafFontSize2PdfUnit(_FontSize) & " Tf " & ControlChars.CrLf

                            '<--przygotowanie sterowania rotacja za pomoca obrotu macierzy transjo¿enia
                            strLines &= aafDecimal2PdfUnit(Math.Cos(_Rotacja)) & " " & _
                                aafDecimal2PdfUnit(Math.Sin(_Rotacja)) & " " & _
                                aafDecimal2PdfUnit(-Math.Sin(_Rotacja)) & " " & _
                                aafDecimal2PdfUnit(Math.Cos(_Rotacja)) & " " & _
                                aafMilimeters2PdfUnit(_pdfDok.aapPdfPapier.aafGetXY(New PointF( _
                                            newObszar.Left, newObszar.Top))) & " Tm (" & _
                                            aafString2PdfString(colLinie.Item(intI)) & ") Tj ET" & ControlChars.CrLf

                    End Select

                End If
            End If
        Next

        ' Returns the concatenated operators of every line that was not dropped.
        strReturn = strLines

        Return strReturn

    End Function

End Class
