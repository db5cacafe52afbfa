''
' Zestaw wzorców do sprawdzania ciągów znaków wpisywanych przez Użytkowników
Friend Class clsRegex
    Inherits Object

    ''' <summary>
    ''' Allows letters, the \xA1-\xFF range, the listed Polish letters, hyphen, apostrophe, space,
    ''' double quote and dot. The doubled quote is the VB escape for one quote character. IDS_IMIE
    ''' below uses the same class without the quote and dot.
    ''' </summary>
    Friend Const IDS_NAZWISKO As String = "^[a-zA-Z\xA1-\xFFĘęÓóĄąŚśŁłŹźŻżĆćŃń\-\'\ \""\.]+$"

    Friend Const IDS_IMIE As String = "^[a-zA-Z\xA1-\xFFĘęÓóĄąŚśŁłŹźŻżĆćŃń\-\'\ ]+$"

    Friend Const IDS_PESEL As String = "^\d{11}$"

    ''' <summary>
    ''' Accepts exactly 11 digits, or any count of 8-digit groups including none, so an empty string
    ''' also matches.
    ''' </summary>
    Friend Const IDS_PESEL_DATAUR As String = "^(\d{11})$|^(\d{8})*$"

    Friend Const IDS_KOD_POCZTOWY_PL As String = "^\d{2}-\d{3}$"

    Friend Const IDS_KOD_POCZTOWY As String = "^.+$"
    ''' <summary>
    ''' {0,1} makes the whole code optional, so an empty string and NN-NNN both match.
    ''' </summary>
    Friend Const IDS_KOD_POCZTOWY_PL_OPCJONALNY As String = "^(\d{2}-\d{3}){0,1}$"
    Friend Const IDS_KOD_POCZTOWY_OPCJONALNY As String = "^.*$"

    'W sekcji Dokumenty
    Friend Const IDS_MIEJSCOWOSC_MIN As String = "^[\w\-\ \.\,\/\'\""0-9]{3,}$"
    Friend Const IDS_MIEJSCOWOSC As String = "^[\w\-\ \.\,\/\'\""0-9]*$"

    ''' <summary>
    ''' The optional prefix is followed by a star-quantified class, so an empty string matches.
    ''' IDS_ULICA_MIN uses + to require at least one character.
    ''' </summary>
    Friend Const IDS_ULICA As String = "^(ul.|al.|pl.)? *[\w\-\ \.\,\/\\\'\""0-9]*[0-9]*$"

    Friend Const IDS_ULICA_MIN As String = "^(ul.|al.|pl.)? *[0-9\w\-\ \.\,\/\\\'\""]+[0-9]*$"
    Friend Const IDS_NR_DOMU As String = "^([0-9A-Za-z\-\\\/]?){1,}$"
    Friend Const IDS_NR_LOKALU As String = "^([0-9A-Za-z\/\-\ \\]?)*$"

    ''' <summary>
    ''' The outer * allows several addresses separated by dot, comma or semicolon with spaces, and
    ''' also allows an empty string. IDS_1EMAIL_WYMAGANE takes exactly one address.
    ''' </summary>
    Friend Const IDS_EMAIL As String = "^([a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})([ ]*[\.\,\;]+[ ]*)*)*$"
    Friend Const IDS_EMAIL_NAZWA As String = "^([^@]+[ ]+)?<?([a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})([ ]*[\.\,\;]+[ ]*)*)*\>?$"
    Friend Const IDS_EMAIL_NAZWA2 As String = "^[\""\']?[a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})[\""\']?[ ]+<?[a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})>?"

    Friend Const IDS_1EMAIL_WYMAGANE As String = "^([a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})([ ]*[\.\,\;]+[ ]*)*){1}$"
    ''' <summary>
    ''' Each item is either a bare address or a name without spaces, commas or semicolons followed
    ''' by an address in angle brackets. This form ends in *, so empty input passes; the WYMAGANE
    ''' form ends in +, so at least one item is required.
    ''' </summary>
    Friend Const IDS_EMAIL_GROUP_OPCJA As String = "^(([a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})([ ]*[\.\,\;]+[ ]*)*)|(([^\ \,\;]+)[\ ]+[\<]{1}[a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})[\>]{1}([ ]*[\.\,\;]+[ ]*)*))*$"
    Friend Const IDS_EMAIL_GROUP_WYMAGANE As String = "^(([a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})([ ]*[\.\,\;]+[ ]*)*)|(([^\ \,\;]+)[\ ]+[\<]{1}[a-zA-Z0-9_-]+(\.[a-zA-Z0-9_-]+)*@([a-zA-Z0-9_-]+)(\.[a-zA-Z0-9_]+)*(\.[a-zA-Z]{2,4})[\>]{1}([ ]*[\.\,\;]+[ ]*)*))+$"

    Friend Const IDS_WWW As String = "^((https?://)?(www\.)?[a-z0-9]+(\.{1}[a-z0-9\-]+)+([\,\;\.\ ]+(https?://)?(www\.)?[a-z0-9]+(\.{1}[a-z0-9\-]+)+)*)*$"

    'W wyrażeniach regularnych z łącznikami funkcji g() nie można używać odnośników \1, gdyż przesunięcia kolejności łącznika (,) powodują, że przeskakują odwołania
    Friend Const IDS_TELEFON_Z_WEWN As String = "^((((\+{1}[0-9]{2}\ *)?[\(]?[0-9]{2}[ \)]*[0-9]{3}[\ \-]?[0-9]{2}[\ \-]?[0-9]{2} *((w|wewn|wew)\.? *[0-9]+)?)|([0-9]{3,4}[\ \-]?[0-9]{3}[\ \-]?[0-9]{3})|(\+((4[0-7])|(49)|([0-3][0-9])|[5-9][0-9]){1}[0-9\ ]+)|(9[0-9]{2})){1}(([; \,]+(\+{1}[0-9]{2}\ *)?[\(]?[0-9]{2}[ \)]*[0-9]{3}[\ \-]?[0-9]{2}[\ \-]?[0-9]{2} *((w|wewn|wew)\.? *[0-9]+)?)|([; \,]+[0-9]{3,4}[\ \-]?[0-9]{3}[\ \-]?[0-9]{3})|([; \,]+9[0-9]{2}))*)*$"
    Friend Const IDS_TELEFON_BEZ_WEWN As String = "^((((\+{1}[0-9]{2}\ *)?[\(]?[0-9]{2}[ \)]*[0-9]{3}[\ \-]?[0-9]{2}[\ \-]?[0-9]{2})|([0-9]{3,4}[\ \-]?[0-9]{3}[\ \-]?[0-9]{3})|(\+((4[0-7])|(49)|([0-3][0-9])|[5-9][0-9]){1}[0-9\ ]+)|(9[0-9]{2})){1}(([; \,]+(\+{1}[0-9]{2}\ *)?[\(]?[0-9]{2}[ \)]*[0-9]{3}[\ \-]?[0-9]{2}[\ \-]?[0-9]{2})|([; \,]+[0-9]{3,4}[\ \-]?[0-9]{3}[\ \-]?[0-9]{3})|([; \,]+9[0-9]{2}))*)*$"
    Friend Const IDS_FAX As String = "^((((\+{1}[0-9]{2}\ *)?[\(]?[0-9]{2}[ \)]*[0-9]{3}[\ \-]?[0-9]{2}[\ \-]?[0-9]{2} *((w|wewn|wew)\.? *[0-9]+)?)|(\+((4[0-7])|(49)|([0-3][0-9])|[5-9][0-9]){1}[0-9\ ]+)){1}([; \,]+(\+{1}[0-9]{2}\ *)?[\(]?[0-9]{2}[ \)]*[0-9]{3}[\ \-]?[0-9]{2}[\ \-]?[0-9]{2} *((w|wewn|wew)\.? *[0-9]+)?)*)*$"

    Friend Const IDS_WOJEWODZTWO As String = "^[a-zęóąśłźżćń\-\ ]*$"
    Friend Const IDS_KRS As String = "^[0-9]*$"

    Friend Const IDS_KRAJ_SYMBOL As String = "^[A-Za-z]{2}$"

    Friend Const IDS_NIP As String = "^[0-9\-]+$"
    ''' <summary>
    ''' Unanchored, so it finds a script block anywhere in the text. Without RegexOptions.Singleline
    ''' the dot does not cross line breaks.
    ''' </summary>
    Friend Const IDS_JavaScript As String = "<script.*?</script>"
    ''' <summary>
    ''' The final [0-9] is mandatory, so an empty string fails, and no sign or separator is
    ''' accepted.
    ''' </summary>
    Friend Const IDS_Integer As String = "^[0-9]*[0-9]$"

    ''' <summary>
    ''' Builds a new Regex from strRegEx on each call and tests strDana, returning True on a match.
    ''' On a failed match with a non-blank strMessage, it beeps and shows that text in an Ok dialog
    ''' with the exclamation icon, then returns False. With Nothing or a blank message it returns
    ''' False silently. An invalid pattern throws from the Regex constructor, and a Nothing strDana
    ''' throws from IsMatch.
    ''' </summary>
    Friend Shared Function aafCheckRegex(ByVal strDana As String, _
            ByVal strRegEx As String, _
            ByVal strMessage As String) As Boolean

        aafCheckRegex = False

        Dim objRegex As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(strRegEx)

        If objRegex.IsMatch(strDana) Then
            aafCheckRegex = True
        Else
            ' AndAlso checks for Nothing first, so Trim is never called on a Nothing message.
            If Not IsNothing(strMessage) AndAlso strMessage.Trim.Length > 0 Then
                Beep()
                clsMessagebox.aafShowMessage(strMessage, "", "", ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Exclamation, modNarzedzia.enuPriorytet.BRAK)
            End If

        End If

    End Function

End Class
