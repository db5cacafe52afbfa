' Exposes text-editor helper functions through a COM-visible class. Most public entry points first
' pass aafLicencjaSprawdz, then open a modal dialog and return what the user confirmed. When the
' check fails, the dialog is cancelled or an exception is logged, they return a fallback such as
' -1, "" or Nothing. Several entry points only show a message that the function is unavailable.
' The central method, aafParser, scans a text backwards from its last character and cuts it into
' suffix, number and prefix segments. It infers the kind of number from those segments and opens
' the matching expansion or identifier dialog. State shared across members is the aapAplikacja
' object, created in the constructor and used for licence checks and logging, plus a lazily loaded
' parameter cache.
Imports System.Math
Imports System.Globalization
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass ties this class to the three GUID constants at the end of the class; COM clients
''' register against these identities, so changing any constant changes the class's COM identity.
''' </summary>
<ComClass(clsUslugaEdytorTekstowRss.ClassId, clsUslugaEdytorTekstowRss.InterfaceId, clsUslugaEdytorTekstowRss.EventsId)> _
Public Class clsUslugaEdytorTekstowRss

#Region "Enums"

    ''' <summary>
    ''' Members take implicit values 0 to 4 in declaration order, so inserting or reordering members
    ''' renumbers the values external callers see.
    ''' </summary>
    Public Enum enuUslugaEdytorFunkcjeTyp As Integer
        Lacz_Spojniki
        Aktualizuj_Paragrafy
        Usun_Spacje
        FormatujDoStandardu
        WyslijDokDoRenneNex
    End Enum

#End Region

    '################################################################################################################################################################
    '################################################################################################################################################################
    '################################################################################################################################################################

#Region "_Rejent_"
#Region "_Edytor_"
#Region "aafFunkcjeDodatkowe"

    ''' <summary>
    ''' Opens the extra-functions dialog and returns the Typ of the chosen function. It returns -1
    ''' when the licence check fails, the dialog is not confirmed with OK, no function was chosen,
    ''' or an exception was logged, so callers must treat -1 as no action.
    ''' </summary>
    Public Function aafFunkcjeDodatkowe() As Integer

        ' Sentinel default kept whenever a step below does not complete.
        Dim intValue As Integer = -1

        If aafLicencjaSprawdz() Then

            Try

                Dim frm As New frmEdytorTekstowFunkcjeDodatkowe
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The dialog can return OK without a selection; without this check, reading
                    ' Typ would throw and be logged instead of returning -1.
                    If Not IsNothing(frm.aapFunkcjaDodatkowa) Then
                        intValue = frm.aapFunkcjaDodatkowa.Typ
                    End If
                End If
                frm = Nothing

            Catch ex As Exception
                ' Logged at DEBUG level under this method's name and not rethrown; intValue stays
                ' -1.
                aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "aafFunkcjeDodatkowe")
            End Try

        End If

        aafFunkcjeDodatkowe = intValue
    End Function

#End Region 'aafFunkcjeDodatkowe
#Region "aafAutoteksty"

    ''' <summary>
    ''' strKlucz is ignored and an empty string is returned on every call.
    ''' </summary>
    Public Function aafAutoteksty(ByVal strKlucz As String) As String

        Dim strValue As String = ""

        aafAutoteksty = strValue
    End Function

#End Region 'aafAutoteksty
#Region "aafEdytorPomoc"

    ''' <summary>
    ''' Only shows an unavailability message; no licence check is made.
    ''' </summary>
    Public Sub aafEdytorPomoc()

        System.Windows.Forms.MessageBox.Show("Ta funkcja dostępna jest tylko w programie PelbeTor!")

    End Sub

#End Region 'aafEdytorPomoc
#Region "aafEdytorParametry"

    ''' <summary>
    ''' Shows the parameters dialog when licensed. On OK it reloads the shared parameter cache,
    ''' marks it loaded and returns True; otherwise it returns False. There is no Try block, so
    ''' exceptions from the dialog reach the caller.
    ''' </summary>
    Public Function aafEdytorParametry() As Boolean

        Dim blnValue As Boolean = False

        If aafLicencjaSprawdz() Then

            Dim frm As New frmEdytorTekstowParametry

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Reloads into the same object that aafGetParametr reads, so later lookups use the
                ' values loaded after the dialog closed, not the copy cached before it opened.
                _aapParametry.aafXMLLoad()
                ' Setting the flag here stops aafGetParametr from loading the XML again on its
                ' next call.
                _aapParametryLoad = True
                blnValue = True
            End If
        End If

        aafEdytorParametry = blnValue
    End Function

#End Region 'aafEdytorParametry
#Region "aafGetParametr"

    ''' <summary>
    ''' Per-instance parameter cache shared by aafEdytorParametry and aafGetParametr; it is filled
    ''' from XML on first need.
    ''' </summary>
    Private _aapParametry As New clsEdytorTekstowParametry
    ''' <summary>
    ''' False until the first XML load; only aafGetParametr and aafEdytorParametry set it.
    ''' </summary>
    Private _aapParametryLoad As Boolean = False

    ''' <summary>
    ''' Returns one parameter string for a number type and index by delegating to the cached
    ''' parameter object; blnDomyslne is passed through unchanged. Unlike most entry points, this
    ''' method makes no licence check.
    ''' </summary>
    Public Function aafGetParametr(ByVal TypLiczby As enuUslugaEdytorTyp, _
                                   ByVal intParamIndex As Integer, _
                                   ByVal blnDomyslne As Boolean) As String

        Dim strValue As String = ""
        Dim strParamTyp As String = ""

        ' Lazy load: the XML is read only on the first call per instance, or again only through
        ' aafEdytorParametry, so repeated lookups stay cheap.
        If Not _aapParametryLoad Then
            _aapParametry.aafXMLLoad()
            _aapParametryLoad = True
        End If

        strParamTyp = _aapParametry.aafGetParametr(TypLiczby, intParamIndex, blnDomyslne)

        strValue = strParamTyp

        aafGetParametr = strValue
    End Function

#End Region 'aafGetParametr
#Region "aafGetKlawisz"

    ''' <summary>
    ''' Unlike aafGetParametr, this builds and loads a fresh parameter object on every call, so each
    ''' key lookup rereads the XML and never touches the cached _aapParametry.
    ''' </summary>
    Public Function aafGetKlawisz(ByVal intFunkcja As Integer, ByVal blnDomyslne As Boolean) As String

        Dim strValue As String = ""
        Dim Parametry As clsEdytorTekstowParametry
        Dim strKlawisz As String = ""

        Parametry = New clsEdytorTekstowParametry
        Parametry.aafXMLLoad()
        strKlawisz = Parametry.aafGetKlawisz(intFunkcja, blnDomyslne)
        Parametry = Nothing

        strValue = strKlawisz

        aafGetKlawisz = strValue
    End Function

#End Region 'aafGetKlawisz
#Region "aafEdytorDemo"

    ''' <summary>
    ''' Returns True whatever blnOKVisible is.
    ''' </summary>
    Public Function aafEdytorDemo(ByVal blnOKVisible As Boolean) As Boolean

        Dim blnValue As Boolean = True

        aafEdytorDemo = blnValue
    End Function

#End Region 'aafEdytorDemo
#Region "aafRozwiniecieSlowne"

    ''' <summary>
    ''' Opens the expansion dialog for an arbitrary value, type and grammatical case, and returns
    ''' the dialog's aafSlownie array on OK. It returns Nothing when unlicensed, cancelled or after
    ''' a logged exception.
    ''' </summary>
    Public Function aafRozwiniecieSlowne(ByVal objWartosc As Object, _
                                         ByVal WartoscTyp As enuUslugaEdytorTyp, _
                                         ByVal Przypadek As enuPrzypadek) As String()

        Dim strValue() As String = Nothing

        If aafLicencjaSprawdz() Then

            Try
                Dim frm As frmEdytorTekstowRozwiniecia
                ' The last two arguments, "" and "PL", are passed the same way as in aafParser.
                Dim RozSlow As New clsRejentRozwiniecieSlowne(objWartosc, WartoscTyp, Przypadek, "", "PL")
                frm = New frmEdytorTekstowRozwiniecia(RozSlow)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim strLiczbaSlownie As String() = frm.aapRozwiniecieSlowne.aafSlownie
                    strValue = strLiczbaSlownie
                End If
                frm = Nothing

            Catch ex As Exception
                ' Logged under the label frmEdytorTekstowRozwiniecia, so diagnostics for this
                ' method appear under that name rather than the method's.
                aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "frmEdytorTekstowRozwiniecia")
            End Try

        End If

        aafRozwiniecieSlowne = strValue
    End Function

#End Region 'aafRozwiniecieSlowne
#Region "aafKalkulatorRejenta"

    ''' <summary>
    ''' Shows the calculator modally when licensed; nothing is returned to the caller.
    ''' </summary>
    Public Sub aafKalkulatorRejenta()

        If aafLicencjaSprawdz() Then
            Dim frm As New frmKalkulatorRejenta
            frm.ShowDialog()
            frm = Nothing
        End If

    End Sub

#End Region 'aafKalkulatorRejenta
#Region "aafKalkulatorPeselNipRegonIban"

    ''' <summary>
    ''' Opens the identifier calculator and on OK returns a two-element array: the number as text,
    ''' then the type name in upper case. It returns Nothing when unlicensed, cancelled or after a
    ''' logged exception.
    ''' </summary>
    Public Function aafKalkulatorPeselNipRegonIban() As String()

        Dim strValue() As String = Nothing

        If aafLicencjaSprawdz() Then

            Dim frm As frmKalkulatorPeselNipRegonIban
            Dim Kalkulator As clsKalkulatorPeselNipRegonIban
            Dim strWynik() As String

            Try
                ' Only seeds the dialog; both returned values are read back from the dialog's
                ' calculator object, not from these arguments.
                Kalkulator = New clsKalkulatorPeselNipRegonIban("111", ctrKalkulatorPeselNipRegonIban.enuTyp.NIP)
                frm = New frmKalkulatorPeselNipRegonIban(True, Kalkulator)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strWynik = New String() {frm.aapKalkulatorNipPeselRegonIban.Numer.ToString, _
                                             frm.aapKalkulatorNipPeselRegonIban.Typ.ToString.ToUpper}
                    strValue = strWynik
                End If
                frm = Nothing

            Catch ex As Exception
                aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "aafKalkulatorPeselNipRegonIban")
            End Try

        End If

        aafKalkulatorPeselNipRegonIban = strValue
    End Function

#End Region 'aafKalkulatorPeselNipRegonIban
#Region "aafNietypoweLitery"

    ''' <summary>
    ''' Returns the character chosen in the dialog, or "" when unlicensed, cancelled or failed.
    ''' </summary>
    Public Function aafNietypoweLitery() As String

        Dim strValue As String = ""

        If aafLicencjaSprawdz() Then

            Try
                Dim frm As New frmEdytorTekstowNietypoweLitery
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strValue = frm.aapLitera
                End If
                frm = Nothing

            Catch ex As Exception
                aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "aafNietypoweLitery")
            End Try

        End If

        aafNietypoweLitery = strValue
    End Function

#End Region 'aafNietypoweLitery
#Region "aafAnalizaTresci"

    ''' <summary>
    ''' Shows the unavailability message and returns False; none of the ByRef arguments is modified.
    ''' </summary>
    Public Function aafAnalizatorTresci(ByRef strRepA As String, ByRef strArchiwumPlik As String, ByVal intAktLStron As Integer, ByRef intIDRepA As Long) As Boolean

        Dim blnValue As Boolean = False

        MessageBox.Show("Ta funkcja dostępna jest tylko w programie PelbeTor!")

        aafAnalizatorTresci = blnValue
    End Function

#End Region 'aafAnalizaTresci
#Region "aafGetKlient"

    ''' <summary>
    ''' Returns a fixed array of empty strings after the unavailability message, so callers that
    ''' index into the result get "" rather than an error.
    ''' </summary>
    Public Function aafGetKlient() As String()

        Dim StringArray() As String
        Dim strValue() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}

        StringArray = strValue

        Try
            System.Windows.Forms.MessageBox.Show("Ta funkcja dostępna jest tylko w programie PelbeTor!")
        Catch ex As Exception
            ' Logged under the label aafKlienci.
            aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "aafKlienci")
        End Try

        aafGetKlient = StringArray
    End Function

#End Region 'aafKlienci
#Region "aafPkd"

    ''' <summary>
    ''' Both arguments are ignored; the method shows the unavailability message and returns Nothing.
    ''' </summary>
    Public Function aafPkd(ByVal blnSzukaj As Boolean, ByVal strPkdKod As String) As String()

        System.Windows.Forms.MessageBox.Show("Ta funkcja dostępna jest tylko w programie PelbeTor!")

        Dim strValue() As String = Nothing

        aafPkd = strValue
    End Function

#End Region 'aafPkd
#Region "aafParser"

    ''' <summary>
    ''' States of the right-to-left scanner in aafParser, in the order segments are met from the end
    ''' of the text. They run: trailing whitespace; a suffix, split by the character that opened it
    ''' (bracket, dot, currency or percent sign, digit or letter); whitespace; number or PKD code;
    ''' whitespace; first prefix word; whitespace; second prefix word.
    ''' </summary>
    Private Enum enuParser As Integer '
        P1_Spacje = 1
        P2_SuffixNawias = 2
        P2_SuffixKropka = 3
        P2_SuffixDolarEuro = 4
        P2_SuffixCyfra = 5
        P2_SuffixLitera = 6
        P3_Spacje = 7
        P4_Liczba = 8
        P4_PKD = 9
        P5_Spacje = 10
        P6_Prefix1 = 11
        P7_Spacje = 12
        P8_Prefix2 = 13
    End Enum

    ''' <summary>
    ''' Normalises an amount. The rightmost character that is neither a space nor a digit is taken
    ''' as the decimal separator; digits to its left are kept and other characters become spaces.
    ''' The culture's currency separator is then appended, followed by at most two fraction
    ''' characters. Worked: "1 234,5" finds ',' at index 5, builds "1 234", then appends the
    ''' separator and "5". Without such a character the input comes back unchanged, so "100" stays
    ''' "100".
    ''' </summary>
    Private Function aafParseKwota(ByVal strKwota As String) As String

        Dim strValue As String = strKwota
        Dim intDecimal As Integer = -1
        Dim strStandard As String
        Dim strDecimal As String = ""
        Dim strChar As String = ""
        Dim i As Integer
        strChar = ""

        'CZY KWOTA ZAWIERA OZNACZNIK CHF, EUR, PLN, USD
        i = strKwota.Length - 1
        ' The loop stops at the first hit, because strDecimal becomes non-empty; spaces are
        ' skipped through the Trim test.
        Do While i >= 0 AndAlso strDecimal = ""
            strChar = strKwota.Substring(i, 1)
            If strChar.Trim.Length > 0 AndAlso Not IsNumeric(strChar) Then
                strDecimal = strChar.Trim
                intDecimal = i
            End If
            i -= 1
        Loop

        'STANDARYZACJA KWOTY
        strStandard = ""

        If intDecimal >= 0 Then '! POŁĄCZ CYFRY, ZASTĘP POZOSTAŁE ZNAKI SPACJĄ i DODAJ SEPARATOR -------------------------------------------------------------------------
            ' Before the separator, digits are copied and every other character becomes a space,
            ' so "1.234,56" yields "1 234" before the separator and "56" after it.
            For i = 0 To intDecimal - 1
                strChar = strKwota.Substring(i, 1)
                If IsNumeric(strChar) Then
                    strStandard &= strChar
                Else
                    strStandard &= " "
                End If
            Next
            ' The separator is the current culture's currency separator, so the result depends on
            ' the machine's regional settings.
            strStandard &= CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
            Dim str As String = strKwota.Substring(intDecimal + 1)
            ' A fraction longer than two characters after trimming is cut to its first two
            ' characters; an empty fraction becomes "00", so "100," becomes "100", the separator
            ' and "00".
            If str.Trim.Length > 2 Then
                str = str.Substring(0, 2)
            ElseIf str.Trim.Length = 0 Then
                str = "00"
            End If
            strStandard &= str
        Else
            strStandard = strKwota
        End If


        'WARTOŚĆ DOMYŚLNA
        strValue = strStandard

        aafParseKwota = strValue
    End Function

    ''' <summary>
    ''' Scans strDana from its last character backwards and splits it into segments. It decides the
    ''' kind of number from the suffix, the prefix words and the number's shape, then opens the
    ''' matching dialog. It returns a string array with bounds 0..2 by 0..8: row 0 holds segment
    ''' texts or expansion words, row 1 holds offsets as text. TypLiczby and Przypadek are
    ''' overwritten only on confirmed paths. When the licence check fails, the function returns
    ''' Nothing.
    ''' </summary>
    Public Function aafParser(ByVal strDana As String, _
                              ByRef TypLiczby As enuUslugaEdytorTyp, _
                              ByRef Przypadek As enuPrzypadek) As String(,)

        If aafLicencjaSprawdz() Then

            Try

                'PODZIAŁ NA KOLEJNE CZĘŚCI SKŁADOWE ROZWIĘZANEJ DANEJ LICZBOWEJ
                Dim strParser(10) As String
                '0 - Whitespace;
                '1 - Liczba 
                '2 - Suffix 1---------------------------------------------' SUFFIXE'
                '3 - Whitespace
                '4 - Numer_doksięgi\Numer_działki\Kwota\Powierzchnia\Procenty\Ulamek\Repertorium\Data\Paragraf\PKD\kod pocztowy
                '5 - Whitespace
                '6 - Prefix 1--------------------------------------------' PREFIXE'
                '7 - Whitespace
                '8 - Prefix 2--------------------------------------------' PREFIXE'
                Dim strZnakiABC As String = ""
                ' Row 2 of this array is never written here.
                Dim strValue(2, 8) As String
                ' Working copies: enuTypLiczby may be refined by suffix and shape detection, while
                ' the ByRef TypLiczby is reassigned only after a confirmed dialog.
                Dim enuTypLiczby As enuUslugaEdytorTyp = TypLiczby
                Dim enuPrzypadekLiczby As enuPrzypadek = Przypadek


                'RESET I DOMYSLNE WARTOSCI ROZWINIECIA -----------------------------------------------------------------------------------------------------------------
                Dim intChar As Integer = 0
                ' Resets columns 0 to 7 to empty text with offset "0".
                For intChar = 0 To UBound(strValue, 2) - 1
                    strValue(0, intChar) = ""
                    strValue(1, intChar) = "0"
                Next intChar
                ' Arrays are reference types, so the caller receives this same array, including
                ' later writes, even when a branch exits without reassigning it, such as after a
                ' cancelled dialog or a caught exception.
                aafParser = strValue
                ' Clears slots 0 to 9. The scanner never writes slot 0, so it stays empty and adds
                ' zero length to the offset arithmetic further down.
                For intChar = 0 To UBound(strParser, 1) - 1
                    strParser(intChar) = ""
                Next intChar


                'PROXY ------------------------------------------------------------------------------------------------------------------------------------------------
                Dim enuProxy As enuParser = enuParser.P1_Spacje
                ' Set when a character cannot follow the current state; the loop then exits and
                ' the suffix, number and prefix slots are blanked.
                Dim blnProxyStop As Boolean = False


                'PARSER HELPER-----------------------------------------------------------------------------------------------------------------------------------------
                For intChar = 1 To strDana.Length
                    '1 - Left ---------------------------------------------------------------------------------'
                    strZnakiABC = strDana.Substring(strDana.Length - intChar)
                    ' strZnakiABC is the last intChar characters, so its first character is the
                    ' current one and the scan moves leftwards. Each slot assignment stores the
                    ' text to the right of that character, a cumulative suffix of strDana;
                    ' segments are cut out later by subtracting lengths. Characters matched by no
                    ' Case, such as "§", "[" or ";", change nothing and stay inside the open
                    ' segment.
                    Select Case Left(strZnakiABC, 1)
                            '1 - ENTER ---------------------------------------------------------------------------------'
                        Case vbLf, vbCr
                            ' A line break ends the scan in every state. Early states mark the
                            ' datum as invalid; later states first record the open segment.
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje, enuParser.P2_SuffixNawias, enuParser.P2_SuffixKropka, _
                                    enuParser.P2_SuffixDolarEuro, enuParser.P3_Spacje
                                    blnProxyStop = True
                                    '2 - środek, koniec DANEJ LICZBOWEJ ------------------------------------'
                                Case enuParser.P2_SuffixLitera
                                    ' For PKD a trailing letter group followed by a line break is
                                    ' taken as the code itself; for other types it invalidates.
                                    If TypLiczby = enuUslugaEdytorTyp.Pkd Then
                                        strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    Else
                                        blnProxyStop = True
                                    End If
                                Case enuParser.P2_SuffixCyfra
                                    strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                Case enuParser.P4_Liczba, enuParser.P4_PKD
                                    strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                Case enuParser.P6_Prefix1
                                    strParser(6) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                Case enuParser.P8_Prefix2
                                    strParser(8) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                Case enuParser.P5_Spacje, enuParser.P7_Spacje
                                    'PAUZA - zignoruj '
                            End Select
                            ' Leaving here keeps intChar at the break's position, so the
                            ' end-of-text block below runs only if the break is the very first
                            ' character of strDana.
                            Exit For
                            '1 - TAB ---------------------------------------------------------------------------------'
                        Case vbTab, " ", Chr(160)
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    'PAUZA - zignoruj '
                                Case enuParser.P2_SuffixNawias, enuParser.P2_SuffixKropka
                                    ' A space after a bracket or dot suffix closes the suffix:
                                    ' slot 2 takes the text to its right, and the scanner waits
                                    ' for the number.
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P3_Spacje
                                Case enuParser.P2_SuffixDolarEuro
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P3_Spacje
                                ' A lone digit followed leftwards by a space is a complete
                                ' one-digit number with no suffix, so slot 4 is recorded directly.
                                ' In "kwota 5", the '5' enters P2_SuffixCyfra and the space stores
                                ' slot 4 = "5".
                                Case enuParser.P2_SuffixCyfra
                                    strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P5_Spacje
                                Case enuParser.P2_SuffixLitera
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P3_Spacje
                                Case enuParser.P3_Spacje
                                    'PAUZA - zignoruj '
                                    '2 - koniec DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P4_Liczba
                                    ' A space ends the number; slot 4 takes everything to its
                                    ' right, number plus suffix, and is trimmed later.
                                    strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P5_Spacje
                                Case enuParser.P5_Spacje
                                    'PAUZA - zignoruj '
                                Case enuParser.P6_Prefix1
                                    strParser(6) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P7_Spacje
                                Case enuParser.P7_Spacje
                                    'PAUZA - zignoruj '
                                Case enuParser.P8_Prefix2
                                    ' The second prefix word is closed by a space and the scan
                                    ' stops, so at most two words before the number are examined.
                                    strParser(8) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    Exit For
                                Case enuParser.P4_PKD
                                    'PAUZA - zignoruj '
                            End Select
                            '1 - CYFRA ---------------------------------------------------------------------------------'
                        Case "0" To "9"
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    ' The rightmost non-space is a digit: trailing whitespace goes
                                    ' to slot 1, and the state records that no suffix has been
                                    ' seen yet.
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P2_SuffixCyfra
                                Case enuParser.P2_SuffixNawias
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixKropka
                                    ' A digit after a trailing dot does not record the dot as a
                                    ' suffix, so it stays with the number; in "5.", slot 4 ends as
                                    ' "5.".
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixDolarEuro
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixCyfra
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixLitera
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P3_Spacje
                                    ' Whitespace between suffix and number goes to slot 3.
                                    strParser(3) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                    '2 - koniec DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P4_Liczba
                                    'PAUZA - zignoruj '
                                Case enuParser.P5_Spacje
                                    ' A digit after whitespace returns to the number state, so
                                    ' grouped numbers stay whole. In "1 000 zł", slot 4 is first
                                    ' "000 zł", then becomes the whole text at the end; trimming
                                    ' later leaves "1 000".
                                    enuProxy = enuParser.P4_Liczba
                                    '3 - PREFIXE WYRÓWNANE DO PRAWEJ------------------------------------------'
                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    ' A digit after the whitespace before prefix 1 starts the
                                    ' second prefix.
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P4_PKD, enuParser.P8_Prefix2
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - KROPKA ---------------------------------------------------------------------------------'
                        Case "."
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    ' A trailing dot opens the dot-suffix state; a letter then
                                    ' makes it a word suffix. In "100 r.", slot 2 becomes "r." and
                                    ' the type later maps to a date.
                                    enuProxy = enuParser.P2_SuffixKropka
                                Case enuParser.P2_SuffixNawias
                                    enuProxy = enuParser.P2_SuffixKropka
                                Case enuParser.P2_SuffixKropka
                                    ' Two dots in a row at the end invalidate the datum.
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixDolarEuro
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixCyfra
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixLitera
                                    ' A letter group preceded by a dot is treated as part of a
                                    ' PKD-style code rather than as a unit.
                                    enuProxy = enuParser.P4_PKD
                                    '2 - środek, koniec DANEJ LICZBOWEJ ------------------------------------'
                                Case enuParser.P3_Spacje
                                    strParser(3) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P4_Liczba
                                    'PAUZA - zignoruj '
                                Case enuParser.P5_Spacje
                                    ' A dot after the number's whitespace closes slot 5 and starts
                                    ' the first prefix.
                                    strParser(5) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                    '3 - PREFIXE WYRÓWNANE DO PRAWEJ------------------------------------------'
                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P4_PKD, enuParser.P8_Prefix2
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - PRZECINEK ---------------------------------------------------------------------------------'
                        Case ","
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    ' A trailing comma goes straight to the number state; a comma
                                    ' inside a number is ignored, so decimal commas stay in slot
                                    ' 4.
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixNawias
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixKropka
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixDolarEuro
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixCyfra
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixLitera
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P3_Spacje
                                    strParser(3) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                    '2 - koniec DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P4_Liczba
                                    'PAUZA - zignoruj '
                                Case enuParser.P5_Spacje
                                    strParser(5) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                    '3 - PREFIXE WYRÓWNANE DO PRAWEJ------------------------------------------'
                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P8_Prefix2
                                    strParser(8) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    Exit For
                                Case enuParser.P4_PKD
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - MINUS ---------------------------------------------------------------------------------'
                        Case "-"
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    ' A minus inside a number is ignored, so "12-345" stays in one
                                    ' segment for the postal-code test.
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixNawias
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixDolarEuro
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixCyfra
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixLitera
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P3_Spacje
                                    strParser(3) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P5_Spacje
                                    strParser(5) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                    '3 - PREFIXE WYRÓWNANE DO PRAWEJ------------------------------------------'
                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P8_Prefix2 '1
                                    strParser(8) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    Exit For
                                    '2 - środek, koniec DANEJ LICZBOWEJ ------------------------------------'
                                Case enuParser.P2_SuffixKropka, enuParser.P4_Liczba, enuParser.P4_PKD
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - SLASH ---------------------------------------------------------------------------------'
                        Case "/", "\"
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    ' A slash at the end or right after a suffix invalidates the
                                    ' datum; inside a number it is ignored, so "1/2" stays whole
                                    ' for the fraction test.
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixNawias
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixDolarEuro
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixCyfra
                                    ' In "1/2", the '2' enters P2_SuffixCyfra and the slash moves
                                    ' straight to the number state.
                                    enuProxy = enuParser.P4_Liczba
                                Case enuParser.P2_SuffixLitera
                                    blnProxyStop = True
                                Case enuParser.P3_Spacje
                                    blnProxyStop = True
                                    '3 - PREFIXE WYRÓWNANE DO PRAWEJ------------------------------------------'
                                Case enuParser.P5_Spacje
                                    strParser(5) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P8_Prefix2 '1
                                    strParser(8) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    Exit For
                                    '3 - środek, koniec DANEJ LICZBOWEJ ------------------------------------'
                                Case enuParser.P2_SuffixKropka, enuParser.P4_Liczba, enuParser.P4_PKD
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - DOLAR EURO ---------------------------------------------------------------------------------'
                        Case "$", "€", "%"
                            ' "$", "€" and "%" are accepted only as the rightmost item, optionally
                            ' after a bracket or before a trailing dot; after a number or word
                            ' they invalidate.
                            Select Case enuProxy
                                    '1 - początek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P2_SuffixDolarEuro
                                Case enuParser.P2_SuffixNawias
                                    enuProxy = enuParser.P2_SuffixDolarEuro
                                Case enuParser.P2_SuffixKropka
                                    strParser(2) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P2_SuffixDolarEuro
                                    '2 - środek, tył wykluczenie DANEJ LICZBOWEJ ------------------------------------'
                                Case enuParser.P2_SuffixDolarEuro, enuParser.P2_SuffixCyfra, enuParser.P2_SuffixLitera, enuParser.P3_Spacje, enuParser.P4_Liczba, enuParser.P5_Spacje, enuParser.P6_Prefix1, enuParser.P7_Spacje
                                    blnProxyStop = True
                                Case enuParser.P8_Prefix2
                                    blnProxyStop = True
                                Case enuParser.P4_PKD
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - NAWIASY -------------------------------------------------------------------------------'
                        Case "(", ")"
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P2_SuffixNawias
                                Case enuParser.P2_SuffixNawias
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixDolarEuro
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixCyfra
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixLitera
                                    blnProxyStop = True
                                Case enuParser.P3_Spacje
                                    blnProxyStop = True
                                    '2 - środek, koniec DANEJ LICZBOWEJ ------------------------------------'
                                Case enuParser.P4_Liczba, enuParser.P4_PKD
                                    ' A bracket directly left of the number closes the number and
                                    ' moves to the first prefix without a whitespace segment.
                                    strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                Case enuParser.P5_Spacje
                                    strParser(5) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                    '3 - PREFIXE WYRÓWNANE DO PRAWEJ------------------------------------------'
                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P8_Prefix2
                                    strParser(8) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    Exit For
                                Case enuParser.P2_SuffixKropka
                                    'PAUZA - zignoruj '
                            End Select
                            '2 - LITERA--------------------------------------------------------------------------------'
                        Case "A" To "Z", "Ą", "Ć", "Ę", "Ł", "Ń", "Ó", "Ś", "Ż", "Ź", "a" To "z", "ą", "ć", "ę", "ł", "ń", "ó", "ś", "ż", "ź"
                            ' Only ASCII letters and the listed Polish letters reach here; other
                            ' letters fall through unmatched.
                            Select Case enuProxy
                                    '1 - Początek, środek DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P1_Spacje
                                    strParser(1) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    ' The rightmost item is a word, so it becomes the suffix, as
                                    ' "zł" in "100 zł".
                                    enuProxy = enuParser.P2_SuffixLitera
                                Case enuParser.P2_SuffixNawias
                                    enuProxy = enuParser.P2_SuffixLitera
                                Case enuParser.P2_SuffixKropka
                                    enuProxy = enuParser.P2_SuffixLitera
                                Case enuParser.P2_SuffixDolarEuro
                                    blnProxyStop = True
                                Case enuParser.P2_SuffixCyfra
                                    enuProxy = enuParser.P2_SuffixLitera
                                Case enuParser.P2_SuffixLitera
                                    'PAUZAJ - zignoruj'
                                Case enuParser.P3_Spacje
                                    strParser(3) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    ' A word right after a suffix and whitespace means two words
                                    ' at the end; only PKD accepts this.
                                    If TypLiczby = enuUslugaEdytorTyp.Pkd Then
                                        enuProxy = enuParser.P4_PKD
                                    Else
                                        blnProxyStop = True
                                    End If

                                    '2 - koniec DANEJ LICZBOWEJ ----------------------------------'
                                Case enuParser.P4_Liczba
                                    ' A letter touching the number's left side closes the number
                                    ' and starts the first prefix.
                                    strParser(4) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P6_Prefix1
                                Case enuParser.P5_Spacje
                                    strParser(5) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    ' For dates, a word before the number stops the scan without
                                    ' storing a prefix. Exit For leaves intChar below the length,
                                    ' so the end-of-text block is skipped and slot 6 stays empty.
                                    If TypLiczby = enuUslugaEdytorTyp.Data Then
                                        Exit For

                                    Else
                                        enuProxy = enuParser.P6_Prefix1
                                    End If

                                Case enuParser.P6_Prefix1
                                    'PAUZA - zignoruj '
                                Case enuParser.P7_Spacje
                                    strParser(7) = Right(strZnakiABC, strZnakiABC.Length - 1)
                                    enuProxy = enuParser.P8_Prefix2
                                Case enuParser.P8_Prefix2
                                    'PAUZA - zignoruj '
                            End Select
                    End Select
                    ' The stop flag is checked after every character.
                    If blnProxyStop Then
                        Exit For
                    End If
                Next intChar

                'USTAWIENIE WARTOŚCI DOMYŚLNYCH----------------------------------------------------------------------------------------------------------
                If blnProxyStop Then
                    strParser(2) = ""
                    strParser(4) = ""
                    strParser(6) = ""
                    strParser(8) = ""
                    'PRZEJĘTY CIĄG NIE ZOSTAŁ ROZWIĘZANY W CAŁOŚCI   
                Else 'DANA ZOSTAŁA PRZECZYTANA W CAŁOŚCI DO KOŃCA 
                    ' True when the loop ran past the first character (intChar = Length + 1) or
                    ' stopped exactly on it. The still-open segment is then closed with the whole
                    ' text as its cumulative value.
                    If intChar >= strDana.Length Then
                        Select Case enuProxy
                                'PUSTA DANA LUB PRZED WYRAZAMI NIC NIE ZOSTAŁO WPISANE
                            Case enuParser.P1_Spacje, enuParser.P2_SuffixKropka, enuParser.P2_SuffixDolarEuro
                                For intChar = 0 To strParser.GetUpperBound(0)
                                    strParser(intChar) = ""
                                Next intChar
                                Exit Select
                                '1 - SPACJA ----------------------------------'
                            Case enuParser.P3_Spacje
                                'wyjątek dla PKD
                                If TypLiczby <> enuUslugaEdytorTyp.Pkd Then
                                    For intChar = 0 To strParser.GetUpperBound(0)
                                        strParser(intChar) = ""
                                    Next intChar
                                End If
                                '2 - LICZBA,PKD,PREFIX 1 NIEZAMKNIĘTY ------------------------'
                            Case enuParser.P2_SuffixCyfra, enuParser.P2_SuffixLitera, enuParser.P4_Liczba, enuParser.P4_PKD
                                ' The number reaches the start of the text; for "100", slot 4
                                ' becomes "100".
                                strParser(4) = Right(strZnakiABC, strZnakiABC.Length)
                                '5 item DANYCH NIEZAMKNIĘTY ------------------------'
                            Case enuParser.P5_Spacje
                                strParser(5) = Right(strZnakiABC, strZnakiABC.Length)
                                '6 item DANYCH NIEZAMKNIĘTY ------------------------'
                            Case enuParser.P6_Prefix1
                                strParser(6) = Right(strZnakiABC, strZnakiABC.Length)
                                '8 item DANYCH NIEZAMKNIĘTY ------------------------'
                            Case enuParser.P7_Spacje
                                strParser(7) = Right(strZnakiABC, strZnakiABC.Length)
                                '9 item DANYCH NIEZAMKNIĘTY ------------------------'
                            Case enuParser.P8_Prefix2
                                strParser(8) = Right(strZnakiABC, strZnakiABC.Length)
                            Case Else
                        End Select
                    End If
                End If

                'ZAPIS WARTOSCI PARSERA DO TABLICY WYNIKOWEJ
                If TypLiczby = enuUslugaEdytorTyp.Pkd And strParser(4).Trim.Length = 0 Then
                    strParser(4) = strParser(2)
                    strParser(2) = ""
                End If
                ' Without a number, slots 0 to 9 are cleared. Otherwise each empty slot from 2 to
                ' 9 copies the previous cumulative text, so the length subtraction below shrinks
                ' it to "".
                If strParser(4).Trim.Length = 0 Then
                    For intChar = 0 To strParser.GetUpperBound(0) - 1
                        strParser(intChar) = ""
                    Next intChar
                Else
                    For intChar = 2 To strParser.GetUpperBound(0) - 1
                        If strParser(intChar).Length = 0 Then
                            strParser(intChar) = strParser(intChar - 1)
                        End If
                    Next intChar
                End If

                ' Turns cumulative suffixes into segments: each slot keeps its leftmost
                ' characters, its length minus the lengths of the already-trimmed earlier slots.
                ' For "kwota 100 zł", slots 2 to 6 go from "zł", " zł", "100 zł", " 100 zł" and
                ' "kwota 100 zł" to "zł", " ", "100", " " and "kwota". The order matters, since
                ' each line relies on the lines above having already run.
                If strParser(1).Length > 0 Then _
                    strParser(1) = Left(strParser(1), strParser(1).Length - strParser(0).Length)
                If strParser(2).Length > 0 Then _
                    strParser(2) = Left(strParser(2), strParser(2).Length - strParser(1).Length - strParser(0).Length)
                If strParser(3).Length > 0 Then _
                    strParser(3) = Left(strParser(3), strParser(3).Length - strParser(2).Length - strParser(1).Length - strParser(0).Length)
                If strParser(4).Length > 0 Then _
                    strParser(4) = Left(strParser(4), strParser(4).Length - strParser(3).Length - strParser(2).Length - strParser(1).Length - strParser(0).Length)
                If strParser(5).Length > 0 Then _
                    strParser(5) = Left(strParser(5), strParser(5).Length - strParser(4).Length - strParser(3).Length - strParser(2).Length - strParser(1).Length - strParser(0).Length)
                If strParser(6).Length > 0 Then _
                    strParser(6) = Left(strParser(6), strParser(6).Length - strParser(5).Length - strParser(4).Length - strParser(3).Length - strParser(2).Length - strParser(1).Length - strParser(0).Length)
                If strParser(7).Length > 0 Then _
                    strParser(7) = Left(strParser(7), strParser(7).Length - strParser(6).Length - strParser(5).Length - strParser(4).Length - strParser(3).Length - strParser(2).Length - strParser(1).Length - strParser(0).Length)
                If strParser(8).Length > 0 Then _
                    strParser(8) = Left(strParser(8), strParser(8).Length - strParser(7).Length - strParser(6).Length - strParser(5).Length - strParser(4).Length - strParser(3).Length - strParser(2).Length - strParser(1).Length - strParser(0).Length)

                'SUFFIX MOŻLIWY TYLKO W PRZYPADKU BRAKU JEDNOSTEK GŁÓWNYCH
                If strParser(5).Trim = "§" Then
                    For intChar = 0 To strParser.GetUpperBound(0) - 1
                        strParser(intChar) = ""
                    Next intChar
                End If

                'WYKLUCZENIE JEDNOSTEK
                Dim strTypLiczby As String = strParser(2)

                ' Brackets, slashes, square brackets, dots and commas are stripped so that "r."
                ' compares as "r".
                strTypLiczby = strTypLiczby.Replace(")", "")
                strTypLiczby = strTypLiczby.Replace("(", "")
                strTypLiczby = strTypLiczby.Replace("/", "")
                strTypLiczby = strTypLiczby.Replace("[", "")
                strTypLiczby = strTypLiczby.Replace("]", "")
                strTypLiczby = strTypLiczby.Replace(".", "")
                strTypLiczby = strTypLiczby.Replace(",", "")

                ' The suffix-based type applies only when the caller passed Brak; an explicit type
                ' from the caller is kept.
                enuTypLiczby = TypLiczby
                Select Case TypLiczby
                    Case enuUslugaEdytorTyp.Brak
                        ' Matching uses UCase, so "zł", "Zł" and "ZŁ" all map to Kwota_zl, and "r"
                        ' maps to Data.
                        Select Case UCase(strTypLiczby)
                            Case "%"
                                enuTypLiczby = enuUslugaEdytorTyp.Procenty
                            Case "R"
                                enuTypLiczby = enuUslugaEdytorTyp.Data
                            Case "ZŁ", "PLN"
                                enuTypLiczby = enuUslugaEdytorTyp.Kwota_zl
                            Case "$", "USD"
                                enuTypLiczby = enuUslugaEdytorTyp.Kwota_usd
                            Case "€", "EUR", "EURO"
                                enuTypLiczby = enuUslugaEdytorTyp.Kwota_euro
                            Case "CHF"
                                enuTypLiczby = enuUslugaEdytorTyp.Kwota_chf
                            Case "M2", "MKW"
                                enuTypLiczby = enuUslugaEdytorTyp.Powierzchnia
                            Case "HA"
                                enuTypLiczby = enuUslugaEdytorTyp.Obszar
                            Case "M3"
                                enuTypLiczby = enuUslugaEdytorTyp.Kubatura
                            Case "CZ", "CZĘŚĆ", "CZĘŚCI"
                                enuTypLiczby = enuUslugaEdytorTyp.Ulamek
                        End Select
                End Select

                'WYKRYWANIE TYPU DANEJ LICZBOWEJ -------------------------------------------------------------------------------------------------------------''''
                Select Case enuTypLiczby
                    ' With still no type, the number's shape decides, and the first matching test
                    ' wins, so reordering the tests changes results.
                    Case enuUslugaEdytorTyp.Brak

                        '1 - KODY POCZTOWE TYP LICZBY - WĄSKIE ------------------------'
                        If strParser(4).Trim.Length = 6 AndAlso _
                            strParser(4).Substring(2, 1) = "-" AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(0, 2)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(3, 3)) Then
                            ' Six characters after trimming, with a dash at index 2 and groups of
                            ' two and three integers, as in "12-345".
                            enuTypLiczby = enuUslugaEdytorTyp.KodPocztowy

                            '1 - DATA TYP LICZBY - SZEROKIE ------------------------'
                        ElseIf strParser(4).Length = 10 AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(0, 2)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(3, 2)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(6, 4)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(2, 1)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(5, 1)) Then
                            ' Two digits, a separator, two digits, a separator and four digits;
                            ' both separators must be non-digits.
                            enuTypLiczby = enuUslugaEdytorTyp.Data

                            '2 - DATA TYP LICZBY - WĄSKIE------------------------'
                        ElseIf strParser(4).Length = 10 AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(0, 4)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(5, 2)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(8, 2)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(4, 1)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(7, 1)) Then

                            ' A four-digit group first, then two and two digits, with non-digit
                            ' separators at indexes 4 and 7.
                            enuTypLiczby = enuUslugaEdytorTyp.Data

                            '1 - DATA TYP LICZBY - WĄSKIE ------------------------------
                        ElseIf strParser(4).Length = 9 AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(0, 4)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(5, 2)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(8, 1)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(4, 1)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(7, 1)) Then
                            ' Nine characters laid out as four, two and one digits with non-digit
                            ' separators at indexes 4 and 7.
                            enuTypLiczby = enuUslugaEdytorTyp.Data

                            '2 - DATA TYP LICZBY - WĄSKIE ------------------------'
                        ElseIf strParser(4).Length = 9 AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(0, 4)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(5, 1)) AndAlso _
                            clsMath.aafIsInteger(strParser(4).Substring(7, 2)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(4, 1)) AndAlso _
                            Not clsMath.aafIsInteger(strParser(4).Substring(6, 1)) Then
                            ' Nine characters laid out as four, one and two digits with non-digit
                            ' separators at indexes 4 and 6.
                            enuTypLiczby = enuUslugaEdytorTyp.Data

                            '1 - OBSZAR TYP LICZBY ------------------------------------'
                        ElseIf strParser(4).Length >= 7 AndAlso _
                            strParser(4).Substring(strParser(4).Length - 3, 1) = "." AndAlso _
                            strParser(4).Substring(strParser(4).Length - 6, 1) = "." Then
                            ' Dots third and sixth from the end, as in "1.23.45", mark an area in
                            ' hectare-style notation.
                            enuTypLiczby = enuUslugaEdytorTyp.Obszar


                            '1 - KSIĘGA WIECZYSTA TYP LICZBY -------------'
                        ElseIf strParser(4).Split("\".ToCharArray).GetUpperBound(0) = 2 Then
                            ' Exactly two backslashes give three parts.
                            enuTypLiczby = enuUslugaEdytorTyp.KsiegaWieczysta

                            '2 - KSIĘGA WIECZYSTA TYP LICZBY ---------------------------------------------'
                        ElseIf strParser(4).Split("/".ToCharArray).GetUpperBound(0) = 2 Then
                            ' With two slashes, a numeric first part means a date; otherwise the
                            ' first prefix word is prepended and the value is treated as a
                            ' land-register number.
                            Dim ArrayData() As String = strParser(4).Split("/".ToCharArray)
                            If IsNumeric(ArrayData(0)) Then
                                enuTypLiczby = enuUslugaEdytorTyp.Data
                            Else
                                strParser(4) = strParser(6) & strParser(4)
                                enuTypLiczby = enuUslugaEdytorTyp.KsiegaWieczysta
                            End If
                            '1 - DZIAŁKA , ULAMEK TYP LICZBY --------------------------------------------'
                        ElseIf strParser(4).Split("/".ToCharArray).GetUpperBound(0) = 1 Then
                            ' With one slash, integer parts with a larger second number make a
                            ' fraction: "1/2" gives Ulamek, "12/3" gives Nr_dzialki. The length
                            ' test keeps both parts below the digit count of Long.MaxValue, so
                            ' CLng cannot overflow. Exit Select leaves the type Select, which
                            ' skips the plot-number assignment.
                            Dim ArrayData() As String = strParser(4).Split("/".ToCharArray)
                            If clsMath.aafIsInteger(ArrayData(0)) And _
                                clsMath.aafIsInteger(ArrayData(0)) Then
                                If ArrayData(0).Length < Long.MaxValue.ToString.Length And _
                                    ArrayData(1).Length < Long.MaxValue.ToString.Length Then 'TEST ZAKRESU LICZB DLUGICH
                                    If CLng(ArrayData(1)) > CLng(ArrayData(0)) Then
                                        enuTypLiczby = enuUslugaEdytorTyp.Ulamek
                                        Exit Select
                                    End If
                                End If
                            End If
                            enuTypLiczby = enuUslugaEdytorTyp.Nr_dzialki
                        End If

                    ' Reached only when the type was Data before this Select, from the caller or
                    ' from an "r" suffix; dates found by shape in the Brak branch skip this check.
                    ' Slot 4 is cleared unless it is an integer once spaces, dots, commas, slashes
                    ' and dashes are removed.
                    Case enuUslugaEdytorTyp.Data
                        strParser(0) = ""
                        strParser(1) = ""
                        strParser(2) = ""
                        Dim strData As String = strParser(4)
                        strData = strData.Replace(" ", "")
                        strData = strData.Replace(Chr(160), "")
                        strData = strData.Replace(".", "")
                        strData = strData.Replace(",", "")
                        strData = strData.Replace("/", "")
                        strData = strData.Replace("-", "")
                        If Not clsMath.aafIsInteger(strData) Then
                            strParser(4) = ""
                        End If
                End Select
                'WYKRYWANIE TYPU DANEJ LICZBOWEJ -------------------------------------------------------------------------------------------------------------'''

                Select Case enuTypLiczby
                    Case enuUslugaEdytorTyp.KodPocztowy '''''''''''''''''''''''''''''''''''''
                        '-------------------------------------------------------------------
                        'KOD POCZTOWY ----------------------------------------------------'
                        '-------------------------------------------------------------------
                        Dim intLeft As Integer = 0
                        ' Row 0 takes each segment and row 1 the running total of preceding
                        ' segment lengths, the same fill as in the other branches.
                        For intChar = 0 To UBound(strValue, 2) - 1
                            strValue(0, intChar) = strParser(intChar)
                            strValue(1, intChar) = intLeft.ToString
                            intLeft += strParser(intChar).Length
                        Next intChar

                        Dim strNrKod As String = strParser(4)
                        Dim strMiastoZRej As String = ""
                        If strMiastoZRej = "" Then
                            Beep()
                            MessageBox.Show("Brak kodu: " & strParser(4).Trim & " w bazie danych kodów pocztowych !!!", "REJENT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Select
                        End If
                        strValue(0, 0) = strParser(4).Trim
                        strValue(0, 1) = strMiastoZRej
                        strValue(0, 4) = "0"

                        TypLiczby = enuUslugaEdytorTyp.KodPocztowy
                        Przypadek = enuPrzypadek.Brak

                        aafParser = strValue

                    ' Only the unavailability message is shown; the result keeps its reset values
                    ' and TypLiczby is unchanged.
                    Case enuUslugaEdytorTyp.Pkd '''''''''''''''''''''''''''''''''''''''''''''''
                        System.Windows.Forms.MessageBox.Show("Ta funkcja dostępna jest tylko w programie PelbeTor!")

                    Case enuUslugaEdytorTyp.NIP
                        '-------------------------------------------------------------------
                        'NIP -------------------------------------------------------------'
                        '-------------------------------------------------------------------
                        Dim strLiczbyDoSprawdzenia As String = ""
                        ' Collects only the digits of the number segment.
                        For intChar = 0 To strParser(4).Length - 1
                            If Char.IsDigit(strParser(4), intChar) Then
                                strLiczbyDoSprawdzenia &= strParser(4).Substring(intChar, 1)
                            End If
                        Next
                        Dim enuWykrytyTyp As ctrKalkulatorPeselNipRegonIban.enuTyp = ctrKalkulatorPeselNipRegonIban.enuTyp.NIP
                        ' The digit count picks the type: 26 gives IBAN (passing the trimmed
                        ' original text, not only the digits), 11 gives PESEL, 10 or 0 gives NIP,
                        ' and any other count gives REGON. For example, "123-456-78-90" has 10
                        ' digits and gives NIP.
                        Select Case strLiczbyDoSprawdzenia.Trim.Length
                            Case 26
                                enuWykrytyTyp = ctrKalkulatorPeselNipRegonIban.enuTyp.IBAN
                                strLiczbyDoSprawdzenia = strParser(4).Trim
                            Case 11
                                enuWykrytyTyp = ctrKalkulatorPeselNipRegonIban.enuTyp.PESEL
                            Case 0, 10
                                enuWykrytyTyp = ctrKalkulatorPeselNipRegonIban.enuTyp.NIP
                            Case Else
                                enuWykrytyTyp = ctrKalkulatorPeselNipRegonIban.enuTyp.REGON
                        End Select
                        ' This branch is entered only when the caller passed NIP, because no
                        ' detection step above assigns that type.
                        Dim frm As New frmKalkulatorPeselNipRegonIban(True, New clsKalkulatorPeselNipRegonIban(strLiczbyDoSprawdzenia, enuWykrytyTyp))
                        frm.ShowDialog()
                        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                            Dim intLeft As Integer = 0
                            For intChar = 0 To UBound(strValue, 2) - 1
                                strValue(0, intChar) = strParser(intChar)
                                strValue(1, intChar) = intLeft.ToString
                                intLeft += strParser(intChar).Length
                            Next intChar

                            ' Column 0 is replaced by the number confirmed in the dialog, and
                            ' column 4 is set to "0".
                            strValue(0, 0) = frm.aapKalkulatorNipPeselRegonIban.Numer
                            strValue(0, 4) = "0"

                            TypLiczby = enuUslugaEdytorTyp.NIP
                            Przypadek = enuPrzypadek.Brak

                            aafParser = strValue
                        End If

                    Case Else
                        '-------------------------------------------------------------------
                        'INNE ------------------------------------------------------------'
                        '-------------------------------------------------------------------

                        'KONWERSJA DO KWOT-----------------------------------------------------------------------------------------------------------------------------
                        Select Case enuTypLiczby
                            Case enuUslugaEdytorTyp.Kwota_zl, enuUslugaEdytorTyp.Kwota_usd, enuUslugaEdytorTyp.Kwota_euro, enuUslugaEdytorTyp.Kwota_chf
                                'KONWERSJA PRZYPADKU DLA KONSTRUKCJI P. O. WYSOKOŚCI
                                Select Case strParser(8).ToUpper.Trim & strParser(6).ToUpper.Trim
                                    Case "WWYSOKOŚCI", "WKWOCIE"
                                        enuPrzypadekLiczby = enuPrzypadek.Dopelniacz
                                End Select
                                'STANDARYZACJA ZAPISU KWOT LICZBOWYCH
                                strParser(4) = aafParseKwota(strParser(4))
                            Case enuUslugaEdytorTyp.Ulamek
                                'KONWERSJA PRZYPADKU DLA KONSTRUKCJI P. O. UŁAMEK
                                Select Case strParser(6).ToUpper().Trim
                                    Case "PO", "W"
                                        enuPrzypadekLiczby = enuPrzypadek.Dopelniacz
                                End Select
                        End Select

                        ' The number segment alone is passed, with the type and case refined
                        ' above.
                        Dim RozSlow As New clsRejentRozwiniecieSlowne(strParser(4), enuTypLiczby, enuPrzypadekLiczby, "", "PL")

                        'SPRAWDZENIE POPRAWNOŚCI WYŁUSZCZNIA TYPU LICZBY
                        If enuTypLiczby = enuUslugaEdytorTyp.Brak Then
                            ' When neither suffix nor shape gave a type, the expansion object may
                            ' report a currency type itself; the amount is then normalised and the
                            ' object rebuilt with that type and case.
                            Select Case RozSlow.aapTyp
                                Case enuUslugaEdytorTyp.Kwota_zl, enuUslugaEdytorTyp.Kwota_usd, enuUslugaEdytorTyp.Kwota_euro, enuUslugaEdytorTyp.Kwota_chf
                                    'STANDARYZACJA ZAPISU KWOT LICZBOWYCH
                                    strParser(4) = aafParseKwota(strParser(4))
                                    'ZMIANA TYPU LICZBY NA TYPY WYRÓŻNIKI WALUT
                                    RozSlow = New clsRejentRozwiniecieSlowne(strParser(4), RozSlow.aapTyp, RozSlow.aapPrzypadek, "", "PL")
                                Case Else
                            End Select
                        End If

                        Dim frm As New frmEdytorTekstowRozwiniecia(RozSlow)
                        frm.ShowDialog()
                        If frm.DialogResult = Windows.Forms.DialogResult.OK Then

                            ' The result is taken from the dialog's object, not from the one built
                            ' above.
                            RozSlow = frm.aapRozwiniecieSlowne

                            Dim intLeft As Integer = 0
                            ' Offsets are running totals of segment lengths from slot 0 upward,
                            ' i.e. the distance from the end of strDana to each segment's right
                            ' edge. For "kwota 100 zł", the number in slot 4 gets offset 3 (two
                            ' letters plus a space) and "kwota" in slot 6 gets 7.
                            For intChar = 0 To UBound(strValue, 2) - 1
                                strValue(0, intChar) = strParser(intChar)
                                strValue(1, intChar) = intLeft.ToString
                                intLeft += strParser(intChar).Length
                            Next intChar

                            ' The first four entries of aafSlownie replace columns 0 to 3 of row
                            ' 0; columns 5 to 7 keep their segment texts.
                            Dim strLiczbaSlownie As String() = RozSlow.aafSlownie
                            strValue(0, 0) = strLiczbaSlownie(0)
                            strValue(0, 1) = strLiczbaSlownie(1)
                            strValue(0, 2) = strLiczbaSlownie(2)
                            strValue(0, 3) = strLiczbaSlownie(3)
                            strValue(0, 4) = "0"

                            'WYCIĄGNIĘCIE CECH JĘZYKOWYCH LICZBY ROZWIĘZANEJ
                            TypLiczby = RozSlow.aapTyp
                            Przypadek = RozSlow.aapPrzypadek

                            aafParser = strValue
                        End If
                End Select

            Catch ex As clsException
                ' clsException is handled by level: INFO and WARNING become message boxes,
                ' anything else is logged; in every case the result array is returned as it
                ' stands.
                Select Case ex.aapErrorLevel
                    Case clsException.enuErrorLevel.INFO
                        clsMessagebox.aafShowMessage(ex.Message, "", "", ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Information, modNarzedzia.enuPriorytet.BRAK)
                    Case clsException.enuErrorLevel.WARNING
                        clsMessagebox.aafShowMessage(ex.Message, "", "", ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Exclamation, modNarzedzia.enuPriorytet.BRAK)
                    Case Else
                        aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "aafParser1")
                End Select
            Catch ex As Exception
                ' Any other exception is logged under the label aafParser2.
                aapAplikacja.aapDiagnostyka.aafBlad(ex, clsException.enuErrorLevel.DEBUG, Me.GetType.Name, "aafParser2")
            End Try
        End If

    End Function

#End Region 'aafParser
#Region "aafEdytorEMail"

    ''' <summary>
    ''' Only shows a message; the attachment array is left untouched.
    ''' </summary>
    Public Sub aafEdytorEMail(ByRef achZalaczniki() As String)
        MessageBox.Show("Brak obsługi funkcji !!!")
    End Sub

#End Region 'aafEdytorEMail
#Region "aafLicencjaSprawdz"

    ''' <summary>
    ''' Reloads the licence XML, and if there are no licences, none active, or the module check
    ''' fails, it informs the user. It then calls aafDownloadToXMLCallback and rechecks. It returns
    ''' True only when the second check, against the OR-combined module flags, passes; otherwise it
    ''' shows a message and returns False.
    ''' </summary>
    Private Function aafLicencjaSprawdz() As Boolean
        Dim blnValue As Boolean = False

        'TEST LICENCJI NA MODUŁ
        aapAplikacja.aapLicencje.aafXMLLoad()
        If aapAplikacja.aapLicencje.Count = 0 OrElse _
            aapAplikacja.aapLicencje.aafIloscAktywnych = 0 OrElse _
            Not aapAplikacja.aapLicencje.aafSprawdz(clsXyz.enuProgramModuly.Rejent) Then

            MessageBox.Show("Wymagana aktywacja modułu Edytor Tekstów!" & vbNewLine & vbNewLine & "Podaj klucz licencyjny i spróbuj jeszcze raz ...", "Aktywacja produktu", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' DoEvents processes pending window messages before the licences are checked a second
            ' time.
            aapAplikacja.aapLicencje.aafDownloadToXMLCallback()
            System.Windows.Forms.Application.DoEvents()
        End If

        ' This second test decides the result, so a failing first test can still end in True.
        If aapAplikacja.aapLicencje.Count > 0 AndAlso _
            aapAplikacja.aapLicencje.aafSprawdz(clsXyz.enuProgramModuly.Rejent Or clsXyz.enuProgramModuly.EdytorTeksow) Then
            blnValue = True
        Else
            MessageBox.Show("Brak aktywnej licencji na moduł Edytor Tekstów!" & vbNewLine & vbNewLine & "Uruchom aplikację QuaviRel ponownie lub skontaktuj się z firmą RenneNex w celu uzyskania aktywacji.", "Brak aktywacji", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        aafLicencjaSprawdz = blnValue
    End Function

#End Region 'aafLicencjaSprawdz
#End Region '_Edytor_
#End Region '_Rejent_

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public Function aafInitOK() As Boolean
        Dim blnValue As Boolean = False

        blnValue = True
        aafInitOK = blnValue
    End Function

    '''''SUB NEW
    Public Sub New()
        ' Creates and initialises aapAplikacja only when it is Nothing; licence checks and error
        ' logging rely on it, so it must exist before any other member runs.
        If IsNothing(aapAplikacja) Then
            aapAplikacja = New clsAplikacja(clsAplikacja.enuTryb.EDYTOR_AKTOW)
            aapAplikacja.aafInit()
        End If
    End Sub

#Region "COM Registration"

    ''' <summary>
    ''' Fixed COM identifiers used by the ComClass attribute; keep all three unchanged.
    ''' </summary>
    Public Const ClassId As String = "4dc7e549-c2e2-4cb9-915f-76c529b3ba8c"
    Public Const InterfaceId As String = "aecbce86-7460-458a-b219-c84fd12d40a9"
    Public Const EventsId As String = "b6d1c55c-c5c4-48dc-a527-b009b770a810"

#End Region

End Class
