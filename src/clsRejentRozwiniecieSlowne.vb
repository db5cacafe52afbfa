' Spells out a value given as text (an amount, plain number, area, fraction, plot number, date or
' a code matching the KsiegaWieczysta pattern) as words: Polish in nominative (Mianownik) or
' genitive (Dopelniacz) form, or English or German for amounts. The constructor stores the value,
' type, case, mask and language. When no type is given it detects one with aafOkreslTypLiczby, and
' when no case is given it reads the default from the parameter store. aafSlownie is the entry
' point: it picks the mask, formats the digits, and calls aafSlownieData or aafSlownieLiczba for
' the words, returning the digit form, the words, a unit and a split-off currency word. Below
' them, aafSlowniePrzetworzona cuts digit strings into groups of three from the right,
' aafTrojkaSlownie words each group from small lookup functions, and aafKoncowka picks the
' inflected unit ending. aafSlownie itself can rewrite _aapWartosc and _aapTyp while it works.
Option Explicit On

Friend Class clsRejentRozwiniecieSlowne

    ''' <summary>
    ''' Selects how aafSlowniePrzetworzona and aafTrojkaSlownie word a digit string: as a cardinal
    ''' whole number, as the digits after the decimal mark (zeros trimmed, feminine forms), as a
    ''' fraction numerator or denominator (denominator words agree with the numerator), or as the
    ''' day, month or year of a date. The enum is private, so only this class passes these values.
    ''' </summary>
    Private Enum enuElement
        CALKOWITA = 1
        DZIESIETNA = 2
        LICZNIK_ULAMKA = 3
        MIANOWNIK_ULAMKA = 4
        DZIEN = 5
        MIESIAC = 6
        ROK = 7
    End Enum

    '**************************************************************************************
    ' Właściwości
    '**************************************************************************************
    Private _aapWartosc As Object = ""
    ''' <summary>
    ''' Input text to spell out. It is typed Object but used as a string throughout through
    ''' late-bound calls such as Split, IndexOf and Length. Type detection can overwrite it through
    ''' its ByRef String parameter, and the area branch of aafSlownie replaces it with a normalized
    ''' form.
    ''' </summary>
    Friend ReadOnly Property aapWartosc() As Object
        Get
            Return _aapWartosc
        End Get
    End Property

    Private _aapTyp As modEdytorTekstow.enuUslugaEdytorTyp = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
    ''' <summary>
    ''' Value type that decides which branch of aafSlownie runs. It is replaced by the result of
    ''' aafOkreslTypLiczby when it is Brak (in the constructor) or Inne (at the start of
    ''' aafSlownie).
    ''' </summary>
    Friend Property aapTyp() As modEdytorTekstow.enuUslugaEdytorTyp
        Get
            Return _aapTyp
        End Get
        Set(ByVal Value As modEdytorTekstow.enuUslugaEdytorTyp)
            _aapTyp = Value
        End Set
    End Property

    ''' <summary>
    ''' Grammatical case for the words. The constructor leaves only Mianownik or Dopelniacz here,
    ''' because every Choose(CInt(Przypadek) + 1, a, b) in the class picks between just two word
    ''' forms and the lookup helpers test only the values 0 and 1.
    ''' </summary>
    Private _aapPrzypadek As modEdytorTekstow.enuPrzypadek = modEdytorTekstow.enuPrzypadek.Mianownik
    Friend ReadOnly Property aapPrzypadek() As modEdytorTekstow.enuPrzypadek
        Get
            Return _aapPrzypadek
        End Get
    End Property

    ''' <summary>
    ''' Mask that overrides the stored per-type format. An empty string makes aafSlownie read the
    ''' default mask for the type from UslugaEdytorTekstowParametry. The masks used below are single
    ''' digits that choose date layout, digit grouping, the "/100" style and where the unit goes.
    ''' </summary>
    Friend ReadOnly FormatLiczby As String = ""

    Private _aapJezyk As String = "PL"
    ''' <summary>
    ''' Language code. "GB" or "DE" sends numbers through aafKwotaSlownieMultiLang inside
    ''' aafSlownieLiczba; any other value keeps the Polish wording.
    ''' </summary>
    Friend ReadOnly Property aapJezyk() As String
        Get
            Return _aapJezyk
        End Get
    End Property

    '' Powołanie obiektu z pliku XML przetrzymującego domyślne parametry dla typów usług.
    Private UslugaEdytorTekstowParametry As New clsUslugaEdytorTekstowRss

    '**************************************************************************************
    ' Konstruktory
    '**************************************************************************************
    Friend Sub New(ByVal objWartosc As Object, ByVal Typ As modEdytorTekstow.enuUslugaEdytorTyp, ByVal Przypadek As modEdytorTekstow.enuPrzypadek, Optional ByVal strFormatLiczby As String = "", Optional ByVal strJezyk As String = "PL")

        ' The value is stored first because the detection below reads and rewrites _aapWartosc.
        _aapWartosc = objWartosc

        ' Assigned through the property setter. The checks that follow read aapTyp and may
        ' overwrite _aapTyp directly.
        aapTyp = Typ
        _aapPrzypadek = Przypadek
        _aapJezyk = strJezyk
        FormatLiczby = strFormatLiczby

        ' With no type given, the type is guessed from the text. _aapWartosc goes to a ByRef
        ' String parameter, so VB copies the cleaned text back into the field: the unit suffix is
        ' cut off, or a recognized date is rewritten in short date form.
        If aapTyp = modEdytorTekstow.enuUslugaEdytorTyp.Brak Then _aapTyp = aafOkreslTypLiczby(_aapWartosc)
        ' An empty date value becomes today's date, so the date branch of aafSlownie has a value
        ' to format.
        If aapTyp = modEdytorTekstow.enuUslugaEdytorTyp.Data Then If _aapWartosc.ToString.Trim.Length = 0 Then _aapWartosc = DateTime.Today

        Dim strWartosc As String

        If aapPrzypadek = modEdytorTekstow.enuPrzypadek.Brak Then
            ' With no case given, parameter index 0 stored for this type holds the default case as
            ' a number. A non-numeric entry leaves Brak, which the next check turns into
            ' Mianownik.
            strWartosc = UslugaEdytorTekstowParametry.aafGetParametr(aapTyp, 0, False)
            If IsNumeric(strWartosc) Then _aapPrzypadek = CType(Int32.Parse(strWartosc), modEdytorTekstow.enuPrzypadek)
        End If
        ' Any case other than the two the word tables know, including Brak or an out-of-range
        ' stored value, falls back to Mianownik.
        If aapPrzypadek <> modEdytorTekstow.enuPrzypadek.Mianownik AndAlso aapPrzypadek <> modEdytorTekstow.enuPrzypadek.Dopelniacz Then _aapPrzypadek = modEdytorTekstow.enuPrzypadek.Mianownik

    End Sub

    '**************************************************************************************
    'Funkcja zamienia liczbę na zapis słownie w języku polskim
    '**************************************************************************************
    Friend Function aafSlownie() As String()

        ' aafSlownie does the whole conversion and returns five strings: slot 0 is the digits as
        ' they should be printed, slot 1 the words, slot 2 a unit abbreviation such as "zł", "m2",
        ' "ha" or "r.", and slot 3 the currency word split off under masks "4" and "5". It throws
        ' clsException for values that are too long or invalid.
        Const cSpacja As String = " "
        Dim strRozdzielacz As String = cSpacja
        Dim strWynikNormal As String
        Dim strWynikMianDzies As String
        Dim Wynik(4) As String
        Dim Ostatni() As String
        Dim strCyfry As String
        Dim strMask As String = ""
        ' Culture currency decimal separator. The amount, area and fraction branches split the
        ' integer part from the fractional digits on it.
        Dim strZnakKwoty As String = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
        Dim strSkroconeSlowoMiary As String

        Dim Slownie() As String
        Dim intI As Integer
        Dim intCzy0 As Integer
        Dim strPozycja As String

        Wynik(0) = ""
        Wynik(1) = ""
        Wynik(2) = ""
        Wynik(3) = ""
        Wynik(4) = ""
        ' Slownie and Wynik are the same array object, so everything written to Wynik below is
        ' what gets returned.
        Slownie = Wynik

        '' Określenie typu wartości
        If aapTyp = modEdytorTekstow.enuUslugaEdytorTyp.Inne Then
            ' Inne means the type is not yet known, so it is detected again. This can also rewrite
            ' _aapWartosc through the ByRef parameter.
            _aapTyp = aafOkreslTypLiczby(_aapWartosc)
        End If

        '' Określenie formatu wartości
        If aapTyp <> modEdytorTekstow.enuUslugaEdytorTyp.Inne And aapTyp <> modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta Then
            ' An explicit FormatLiczby wins; otherwise parameter index 1 of the type is the
            ' default mask. KsiegaWieczysta and Inne get no mask, which leaves strMask empty. IIf
            ' evaluates both arguments, so the parameter lookup runs even when FormatLiczby is
            ' set.
            strMask = IIf(FormatLiczby = "", UslugaEdytorTekstowParametry.aafGetParametr(_aapTyp, 1, False), FormatLiczby)
        End If

        '' Obsługa typów specjalnych
        Select Case _aapTyp

            Case modEdytorTekstow.enuUslugaEdytorTyp.Data

                '' Jeśli data to słownie
                strWynikNormal = aafSlownieData(Format(_aapWartosc, "yyyyMMdd"), aapPrzypadek)
                ' aafSlownieData throws on an invalid date, so this guard only skips filling the
                ' slots when it returns an empty string.
                If strWynikNormal.Length > 0 Then

                    ' Masks "0", "2", "4" and any unknown mask print the day first followed by
                    ' "r.". Masks "1", "3" and "5" print the year first with no suffix. Masks "6",
                    ' "7" and "8" repeat the day-first layouts without "r.". Within each group the
                    ' separator is "-", "/" and "." in that order.
                    Select Case strMask
                        Case "0"
                            Wynik(0) = Format(_aapWartosc, "dd-MM-yyyy")
                            Wynik(2) = "r."
                        Case "1"
                            Wynik(0) = Format(_aapWartosc, "yyyy-MM-dd")
                            Wynik(2) = ""
                        Case "2"
                            ' The backslash escapes "/", so the output has a literal slash instead
                            ' of the culture's date separator.
                            Wynik(0) = Format(_aapWartosc, "dd\/MM\/yyyy")
                            Wynik(2) = "r."
                        Case "3"
                            Wynik(0) = Format(_aapWartosc, "yyyy\/MM\/dd")
                            Wynik(2) = ""
                        Case "4"
                            Wynik(0) = Format(_aapWartosc, "dd.MM.yyyy")
                            Wynik(2) = "r."
                        Case "5"
                            Wynik(0) = Format(_aapWartosc, "yyyy.MM.dd")
                            Wynik(2) = ""
                        Case "6"
                            Wynik(0) = Format(_aapWartosc, "dd-MM-yyyy")
                            Wynik(2) = ""
                        Case "7"
                            Wynik(0) = Format(_aapWartosc, "dd\/MM\/yyyy")
                            Wynik(2) = ""
                        Case "8"
                            Wynik(0) = Format(_aapWartosc, "dd.MM.yyyy")
                            Wynik(2) = ""
                        Case Else
                            Wynik(0) = Format(_aapWartosc, "dd-MM-yyyy")
                            Wynik(2) = "r."
                    End Select

                    Wynik(1) = strWynikNormal
                End If

            ' Money, square metres, cubic metres and percentages share one path: check the integer
            ' length, get the words, then build the grouped digit string and the unit
            ' abbreviation.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, _
                modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, _
                modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf, _
                modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, _
                modEdytorTekstow.enuUslugaEdytorTyp.Kubatura, _
                modEdytorTekstow.enuUslugaEdytorTyp.Procenty

                ''' Obsługa kwot
                Ostatni = _aapWartosc.Split(strZnakKwoty.ToCharArray)

                ' Keeps only the digits of the integer part, so "1 234 567" becomes "1234567" (7
                ' digits) and typed spaces or group marks do not count toward the limit checked
                ' next. That limit of 12 digits matches aafTrojkaSlownie, whose scale words stop
                ' at the fourth group (miliard).
                If Ostatni.Length > 0 Then
                    strCyfry = ""
                    For intI = 0 To Ostatni(0).Length - 1
                        If Char.IsDigit(Ostatni(0), intI) Then strCyfry &= Ostatni(0).Substring(intI, 1)
                    Next intI
                    Ostatni(0) = strCyfry
                End If

                '' Sprawdzenie długości liczby
                If Ostatni(0).Length > 12 Then Throw New clsException(0, clsException.enuErrorLevel.INFO, "Zbyt duża liczba.")

                ' The words are built from the original text, not from the digit-only copy;
                ' aafSlownieLiczba does its own separator clean-up.
                Wynik(1) = aafSlownieLiczba(CType(_aapWartosc, String), _aapPrzypadek, _aapTyp, strMask)

                '' Wyznaczenie znaku rozdzielającego grupy cyfr
                If _aapWartosc.Length >= 8 Then strRozdzielacz = _aapWartosc.ToString.Substring(_aapWartosc.Length - 7, 1)
                ' Guesses the thousands separator the user typed. In a value with two decimals and
                ' eight or more characters, the character seven from the end sits just before the
                ' last three integer digits, so "1.234,56" gives ".". A digit in that position (no
                ' separator typed), or a shorter value, leaves a space.
                If strRozdzielacz.Length > 0 AndAlso Char.IsDigit(strRozdzielacz, 0) Then
                    strRozdzielacz = cSpacja
                End If

                ' Reformats the number itself, parsed as Decimal with the current culture, with
                ' two decimals. The spaces in the pattern are literal characters that group the
                ' integer digits by three, and Trim removes surrounding spaces.
                Wynik(0) = Format(CType(_aapWartosc, Decimal), "# ### ### ### ### ##0.00").Trim
                ' The decimal separator is parked as "?" so the group-separator replacement below
                ' cannot touch it when both are the same character, and it comes back as "," at
                ' the end. Example with a comma culture and mask "1", typed "1234,56": "1 234,56"
                ' becomes "1 234?56", then "1.234?56", then "1.234,56".
                Wynik(0) = Wynik(0).Replace(strZnakKwoty, "?")

                ' Masks "1", "3" and "5" group thousands with dots; all other masks use spaces.
                Select Case strMask
                    Case "1", "3", "5"
                        Wynik(0) = Wynik(0).Replace(strRozdzielacz, ".")
                    Case Else
                        Wynik(0) = Wynik(0).Replace(strRozdzielacz, cSpacja)
                End Select

                Wynik(0) = Wynik(0).Replace("?", ",")

                '' Określenie jednostek dla liczb słownie.
                Select Case _aapTyp
                    ' This is the unit abbreviation shown next to the digits. The spelled-out unit
                    ' is added to the words by aafKoncowka instead.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : Wynik(2) = "zł"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : Wynik(2) = "CHF"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : Wynik(2) = "EURO"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd : Wynik(2) = "USD"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia : Wynik(2) = "m2"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura : Wynik(2) = "m3"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty : Wynik(2) = "%"
                    Case Else : Wynik(2) = ""
                End Select


                ' Masks "4" and "5" drop the abbreviation and move the currency word from the
                ' words into slot 3, so the caller can place it separately.
                If strMask = "4" OrElse strMask = "5" Then
                    Wynik(2) = ""

                    ' "ZŁOTE" and "ZŁOTYCH" are tested before "ZŁOTY" because "złoty" is also the
                    ' start of "złotych" and would match first. Words in other currencies contain
                    ' none of these and stay in slot 1 unchanged.
                    If Wynik(1).ToUpper.IndexOf("ZŁOTE") <> -1 Then
                        Wynik(1) = Wynik(1).Replace(" złote", "")
                        Wynik(3) = "złote"
                    ElseIf Wynik(1).ToUpper.IndexOf("ZŁOTYCH") <> -1 Then
                        Wynik(1) = Wynik(1).Replace(" złotych", "")
                        Wynik(3) = "złotych"
                    ElseIf Wynik(1).ToUpper.IndexOf("ZŁOTY") <> -1 Then
                        Wynik(1) = Wynik(1).Replace(" złoty", "")
                        Wynik(3) = "złoty"
                    End If
                End If


            ' Plain numbers are printed as typed and have no unit. The 12-character limit here
            ' counts every character, including any separators.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                ''' Liczby
                If _aapWartosc.Length > 12 Then
                    ''' Sprawdzenie długości liczby
                    Throw New clsException(0, clsException.enuErrorLevel.INFO, "Zbyt duża liczba.")
                End If

                Wynik(0) = CType(_aapWartosc, String)
                Wynik(1) = aafSlownieLiczba(CType(_aapWartosc, String), _aapPrzypadek, _aapTyp, strMask)
                Wynik(2) = ""

            ' Areas in hectares accept either a dotted form (hectares, ares and square metres
            ' separated by dots) or a decimal form "h,aamm". Both end up as three parts before the
            ' words are built.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar

                '' Ha - hektary
                Dim strCzesci(3) As String
                Dim idxKropka(2) As Integer

                ' Default abbreviation; mask "2" on the dotted form switches it to "m2".
                strSkroconeSlowoMiary = "ha"

                ' Only the dotted form has two dots. idxKropka(1) keeps its default of 0 when
                ' there is no first dot, which is why the test below also requires idxKropka(0) <>
                ' -1.
                idxKropka(0) = _aapWartosc.IndexOf(".")
                If idxKropka(0) <> -1 Then idxKropka(1) = _aapWartosc.IndexOf(".", idxKropka(0) + 1)

                ' With two dots, the text before, between and after them becomes hectares, ares
                ' and square metres, so "2.05.10" gives "2", "05" and "10".
                If idxKropka(0) <> -1 And idxKropka(1) <> -1 Then
                    strCzesci(0) = _aapWartosc.Substring(0, idxKropka(0))
                    strCzesci(1) = _aapWartosc.Substring(idxKropka(0) + 1, idxKropka(1) - idxKropka(0) - 1)
                    strCzesci(2) = _aapWartosc.Substring(idxKropka(1) + 1)

                    If strCzesci(0).Length > 12 Then Throw New clsException(0, clsException.enuErrorLevel.INFO, "Zbyt duża liczba.")

                Else
                    ' Decimal form: CChar takes the first character of the separator. The fraction
                    ' digits are padded to four and cut into ares and square metres, so "2,5"
                    ' becomes "5000" and splits into "50" and "00", while "1,23456" keeps only
                    ' "23" and "45".
                    Dim tablicaChiefTemp() As String = _aapWartosc.ToString.Split(CChar(strZnakKwoty))
                    If tablicaChiefTemp.Length > 1 Then

                        strCzesci(0) = tablicaChiefTemp(0)
                        While tablicaChiefTemp(1).Length < 4
                            tablicaChiefTemp(1) &= "0"
                        End While
                        strCzesci(1) = tablicaChiefTemp(1).Substring(0, 2)
                        strCzesci(2) = tablicaChiefTemp(1).Substring(2, 2)

                    Else
                        ' Without a decimal part, ares and square metres are both "00".
                        strCzesci(0) = tablicaChiefTemp(0)
                        strCzesci(1) = "00"
                        strCzesci(2) = "00"
                    End If
                    _aapWartosc = strCzesci(0) & strZnakKwoty & strCzesci(1) & strCzesci(2)

                    '' Sprawdzenie długości liczby
                    If strCzesci(0).Length > 12 Then Throw New clsException(0, clsException.enuErrorLevel.INFO, "Zbyt duża liczba.")

                End If


                If idxKropka(0) <> -1 And idxKropka(1) <> -1 Then
                    Select Case strMask
                        Case "2"
                            ' Mask "2" prints abbreviations between the parts, as in "2 ha 05 a
                            ' 10" followed by the unit "m2". Other masks keep the dotted digits.
                            strWynikNormal = strCzesci(0) & " ha " & strCzesci(1) & " a " & strCzesci(2)
                            strSkroconeSlowoMiary = "m2"
                        Case Else
                            strWynikNormal = strCzesci(0) & "." & strCzesci(1) & "." & strCzesci(2)
                    End Select
                    _aapWartosc = strCzesci(0) & "." & strCzesci(1) & "." & strCzesci(2)
                Else
                    strCzesci(0) = strCzesci(0).Replace(strRozdzielacz, cSpacja)
                    ' The value passed to aafSlownieLiczba has exactly four digits after "," here.
                    ' That makes aafSlownieLiczba strip group separators and split the four digits
                    ' into ares and square metres.
                    _aapWartosc = strCzesci(0) & "," & strCzesci(1) & strCzesci(2)
                    strWynikNormal = _aapWartosc
                End If

                Wynik(0) = strWynikNormal
                ' aafSlownieLiczba reads the normalized text, and the mask decides whether ares
                ' and square metres are worded separately.
                Wynik(1) = aafSlownieLiczba(CType(_aapWartosc, String), _aapPrzypadek, _aapTyp, strMask)
                Wynik(2) = strSkroconeSlowoMiary

            ' Plot numbers and fractions: text with "/" is read as numerator and denominator, text
            ' without it as a decimal number.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki, _
                modEdytorTekstow.enuUslugaEdytorTyp.Ulamek

                '' Działka i ułamek
                If _aapWartosc.IndexOf("/") <> -1 Then
                    '' Obsługa wartości jako 1/2000
                    strWynikNormal = _aapWartosc.Substring(0, _aapWartosc.IndexOf("/"))
                    ' Each side of "/" is limited to 12 characters.
                    strWynikMianDzies = _aapWartosc.Substring(_aapWartosc.IndexOf("/") + 1)

                    If strWynikNormal.Length > 12 Or strWynikMianDzies.Length > 12 Then Throw New clsException(0, clsException.enuErrorLevel.INFO, "Zbyt duża liczba.")

                    ' Fractions always use the slash wording (format "0"). Plot numbers pass the
                    ' mask, which chooses "łamane przez", "przez" or "/" between the two numbers.
                    If _aapTyp = modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki Then
                        Wynik(1) = aafSlownieLiczba(CType(_aapWartosc, String), _aapPrzypadek, _aapTyp, strMask)
                    Else
                        Wynik(1) = aafSlownieLiczba(CType(_aapWartosc, String), _aapPrzypadek, _aapTyp, "0")
                    End If

                Else
                    '' Obsługa wartości jako 50,3
                    intCzy0 = _aapWartosc.IndexOf(strZnakKwoty)

                    ' Without a separator the fraction part is taken as "0".
                    If intCzy0 <> -1 Then
                        strWynikNormal = _aapWartosc.Substring(0, intCzy0)
                        strWynikMianDzies = _aapWartosc.Substring(intCzy0 + 1)
                    Else
                        strWynikNormal = _aapWartosc
                        strWynikMianDzies = "0"
                    End If

                    ' Up to eight fractional digits are accepted, which is the number of ordinal
                    ' endings aafKoncowka has, from "dziesiąt" to "stumilionow".
                    If strWynikMianDzies.Length > 8 Or strWynikNormal.Length > 12 Then Throw New clsException(0, clsException.enuErrorLevel.INFO, "Zbyt duża liczba.")
                    ' Format "1" words the value as a decimal fraction, so "0,25" reads "zero i
                    ' dwadzieścia pięć setnych". For a plot number, aafSlownieLiczba requires a
                    ' "/", so this path ends in its "Niepoprawny typ liczby" exception.
                    Wynik(1) = aafSlownieLiczba(CType(_aapWartosc, String), _aapPrzypadek, _aapTyp, "1")

                End If

                ' The digits are shown exactly as entered, without a unit.
                Wynik(0) = CType(_aapWartosc, String)
                Wynik(2) = ""


            ' Codes of this type are spelled out character by character after their shape is
            ' checked.
            Case modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta
                '' Obsłużenie Ksiąg Wieczystych

                If System.Text.RegularExpressions.Regex.Match(CType(_aapWartosc, String), "^[A-Z]{2}[0-9]{1}[A-Z]{1}/[0-9]{8,9}/[0-9]{1}$", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Success Then

                    ' Reached only when the text is two letters, a digit, a letter, "/", eight or
                    ' nine digits, "/" and one digit, with case ignored; any other text throws
                    ' below.
                    Wynik(0) = CType(_aapWartosc, String)
                    intI = 0

                    While intI <= Wynik(0).Length - 1
                        strPozycja = Wynik(0).Substring(intI, 1)

                        If IsNumeric(strPozycja) Then
                            ' Each digit is spelled on its own as a nominative plain number, so
                            ' "0" gives "zero" and "7" gives "siedem", and each piece is followed
                            ' by a space.
                            Wynik(1) &= aafSlownieLiczba(strPozycja, modEdytorTekstow.enuPrzypadek.Mianownik, modEdytorTekstow.enuUslugaEdytorTyp.Liczba, "0") & " "
                        ElseIf strPozycja = "/" Then
                            ' A slash is read as "łamane"; letters are kept as typed.
                            Wynik(1) &= "łamane "
                        Else
                            Wynik(1) &= strPozycja & " "
                        End If
                        intI += 1
                    End While

                    Select Case strMask
                        Case "0"
                            Wynik(1) = "(" & Wynik(1) & ")"
                            Wynik(2) = ""
                    End Select

                Else
                    Throw New clsException(0, clsException.enuErrorLevel.INFO, "Nieprawidłowy numer Księgi Wieczystej.")
                End If
        End Select
        ' Types with no branch above, such as Inne when detection finds nothing, return five empty
        ' strings.
        Return Slownie
    End Function

    '**************************************************************************************
    'Zapis daty słownie
    'Parametry
    ' strDana - data w formacie RRRRMMDD
    '**************************************************************************************
    Private Function aafSlownieData(ByVal strDana As String, ByVal Przypadek As modEdytorTekstow.enuPrzypadek) As String

        ' aafSlownieData expects the date as an eight-character yyyyMMdd string and returns the
        ' day, month and year as words followed by "rok" or "roku". It throws clsException when
        ' the digits do not form a real date.
        Dim strWynik As String = ""
        Dim strData, strDzien, strMiesiac, strRok As String
        Dim strDataTesowa As String = ""
        Dim dtmData As DateTime

        ' Fixed positions: characters 0-3 are the year, 4-5 the month and 6-7 the day.
        strRok = strDana.Substring(0, 4)
        strMiesiac = strDana.Substring(4, 2)
        strDzien = strDana.Substring(6, 2)

        '' Sprawdzenie czy data jest poprawną wartością
        Try
            ' The digit strings are converted to Integer implicitly. An impossible day or month
            ' throws here; the exception is swallowed and strDataTesowa stays empty, so the IsDate
            ' check below raises "Nieprawidłowa data."
            dtmData = New DateTime(strRok, strMiesiac, strDzien)
            strDataTesowa = Format(dtmData, "d")
        Catch
        End Try

        strData = ""
        If Not IsDate(strDataTesowa) Then Throw New clsException(0, clsException.enuErrorLevel.INFO, "Nieprawidłowa data.")

        ' Each part goes through aafSlowniePrzetworzona with its own element. The day becomes an
        ' ordinal (23 gives "dwudziesty trzeci"), the month a genitive name ("03" gives "marca"),
        ' and the year an ordinal built from all four digits.
        strData = aafSlowniePrzetworzona(strDzien, enuElement.DZIEN, Przypadek, "")
        strData &= aafSlowniePrzetworzona(strMiesiac, enuElement.MIESIAC, Przypadek, "")
        strData &= aafSlowniePrzetworzona(strRok, enuElement.ROK, Przypadek, "")

        ' "rok" is used for the first case and "roku" for the second, appended after the year
        ' ordinal.
        strData &= CType(Choose(CInt(Przypadek) + 1, " rok", " roku"), String)
        strWynik = strData.Trim

        Return strWynik

    End Function

    ''' <summary>
    ''' aafSlownieLiczba returns the trimmed words for one number of the given type, using strFormat
    ''' as the mask. It first normalizes separators. It then either hands the text to the
    ''' English/German path, or splits it and words each part in Polish, adding unit endings from
    ''' aafKoncowka.
    ''' </summary>
    Private Function aafSlownieLiczba(ByVal strDana As String, ByVal Przypadek As modEdytorTekstow.enuPrzypadek, ByVal WartoscTyp As modEdytorTekstow.enuUslugaEdytorTyp, ByVal strFormat As String) As String

        Dim strWynik As String = ""

        Dim intZnakKwoty As Integer
        Dim strDrugaLiczba As String = ""
        Dim strPierwszaLiczba As String = ""
        Dim strRozdzielacz As String = " "
        Dim intIndex As Integer
        Dim strZnakKwotaZlote As String

        ' The culture's currency decimal and group separators drive all splitting below, whatever
        ' marks the user typed.
        strZnakKwotaZlote = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
        strRozdzielacz = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyGroupSeparator

        ' For areas, the group separator is removed only when exactly four digits follow the
        ' decimal separator, which is the normalized "h,aamm" form. Otherwise the dots that
        ' separate hectares, ares and square metres are left in place even when the culture groups
        ' with dots.
        If WartoscTyp = modEdytorTekstow.enuUslugaEdytorTyp.Obszar Then
            If strDana.IndexOf(strZnakKwotaZlote) <> -1 Then
                ''Te 4 miejsca po kropce zostają
                If strDana.Substring(strDana.IndexOf(strZnakKwotaZlote) + 1).Length = 4 Then
                    strDana = strDana.Replace(strRozdzielacz, "")
                End If
            End If
        Else
            strDana = strDana.Replace(strRozdzielacz, "")
        End If

        ' Both "," and "." become the decimal separator, so "12.5" and "12,5" read alike. Removing
        ' the group separator first stops a culture group mark from being turned into a decimal
        ' mark.
        strDana = strDana.Replace(",", strZnakKwotaZlote)
        strDana = strDana.Replace(".", strZnakKwotaZlote)
        ' Strips spaces, non-breaking spaces, tabs and line breaks so that only digits and
        ' separators remain.
        strDana = aafKasujZnakiFormatujace(strDana)

        '' JEZYKI
        ' DE - Niemieckie 
        ' GB - Angielskie

        Select Case aapJezyk
            ' English and German use one amount wording whatever WartoscTyp is; only the currency
            ' code depends on the type.
            Case "GB", "DE"
                '' Kwota Slownie
                strWynik = aafKwotaSlownieMultiLang(strDana, aapJezyk)

            Case Else
                Select Case WartoscTyp

                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Liczba, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kubatura, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Procenty

                        ' The integer part is the text before the separator and the fractional
                        ' part the text after it.
                        intZnakKwoty = strDana.IndexOf(strZnakKwotaZlote)

                        If intZnakKwoty <> -1 Then
                            strPierwszaLiczba = strDana.Substring(0, intZnakKwoty)
                            strDrugaLiczba = strDana.Substring(intZnakKwoty + 1)
                            ' Fraction digits are brought to two for money and plain numbers: ""
                            ' becomes "00", "5" becomes "50" (so 12,5 zł is fifty groszy), and
                            ' "567" becomes "56".
                            Select Case strDrugaLiczba.Length
                                Case 0
                                    strDrugaLiczba = "00"
                                ' Areas, volumes and percents keep a single fraction digit, so
                                ' "2,5" m² is later worded as five tenths ("pięć dziesiątych metra
                                ' kwadratowego"), not fifty hundredths.
                                Case 1
                                    Select Case WartoscTyp
                                        Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, _
                                          modEdytorTekstow.enuUslugaEdytorTyp.Kubatura, _
                                          modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                                        Case Else
                                            strDrugaLiczba &= "0"
                                    End Select
                                Case Is > 2
                                    strDrugaLiczba = strDrugaLiczba.Substring(0, 2)
                            End Select
                        Else
                            strPierwszaLiczba = strDana
                            strDrugaLiczba = "00"
                        End If

                        ' A zero integer part is worded as "zero" or "zera" directly, because
                        ' aafSlowniePrzetworzona returns nothing for zero.
                        If CType(strPierwszaLiczba, Decimal) <> 0 Then
                            strWynik = aafSlowniePrzetworzona(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, "")
                        Else
                            strWynik = CType(Choose(CInt(Przypadek) + 1, "zero", "zera"), String)
                        End If

                        ' Masks "2" to "5" word only the integer part and its unit, then show the
                        ' fraction as digits, so "100,05" zł gives "sto złotych i 05/100".
                        Select Case strFormat
                            Case "2", "3", "4", "5"
                                strWynik &= aafKoncowka(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, WartoscTyp)
                                strWynik &= " i " & strDrugaLiczba & "/100"
                            Case Else
                                ' A zero fraction adds just the unit for the integer part, as in
                                ' "sto złotych".
                                If CType(strDrugaLiczba, Decimal) = 0 Then
                                    strWynik &= aafKoncowka(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, WartoscTyp)
                                Else
                                    Select Case WartoscTyp
                                        Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, _
                                        modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                                        modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, _
                                        modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                                            ' Money puts the main unit right after the integer
                                            ' words and words the subunits as a cardinal number.
                                            ' For example, "12,05" zł gives "dwanaście złotych i
                                            ' pięć groszy"; the grosz ending is added after this
                                            ' Select.
                                            strWynik &= aafKoncowka(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, WartoscTyp)
                                            strWynik &= " i" & aafSlowniePrzetworzona(strDrugaLiczba, enuElement.CALKOWITA, Przypadek, "")
                                        Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, _
                                            modEdytorTekstow.enuUslugaEdytorTyp.Kubatura, _
                                            modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                                            ' A parse failure leaves IntTemp at 0, which sends the
                                            ' digits down the fractional-element path.
                                            Dim IntTemp As Integer = 0

                                            Try
                                                IntTemp = Int32.Parse(strDrugaLiczba)
                                            Catch ex As Exception
                                            End Try

                                            ' A two-digit fraction that contains a zero is worded
                                            ' as a whole number, because the fractional path trims
                                            ' zeros at both ends. So "50" stays "pięćdziesiąt"
                                            ' (later followed by "setnych"), while "05" becomes
                                            ' "pięć" and "25" becomes "dwadzieścia pięć".
                                            If IntTemp > 9 And strDrugaLiczba.IndexOf("0") <> -1 Then
                                                strWynik &= " i" & aafSlowniePrzetworzona(strDrugaLiczba, enuElement.CALKOWITA, Przypadek, strPierwszaLiczba)
                                            Else
                                                strWynik &= " i" & aafSlowniePrzetworzona(strDrugaLiczba, enuElement.DZIESIETNA, Przypadek, strPierwszaLiczba)
                                            End If
                                        Case Else
                                            ' Plain numbers use the fractional wording with
                                            ' feminine forms and no integer unit. The "0" appended
                                            ' earlier is trimmed again, so "3,5" reads "trzy i
                                            ' pięć dziesiątych".
                                            strWynik &= " i" & aafSlowniePrzetworzona(strDrugaLiczba, enuElement.DZIESIETNA, Przypadek, strPierwszaLiczba)
                                    End Select

                                    ' Appends the ending for the fraction. Money gets grosz, cent
                                    ' or centym forms; other types get an ordinal chosen by digit
                                    ' count ("dziesiątych", "setnych", ...), followed for areas,
                                    ' volumes and percents by the unit in genitive.
                                    strWynik &= aafKoncowka(strDrugaLiczba, enuElement.DZIESIETNA, Przypadek, WartoscTyp)
                                End If
                        End Select
                    ' Fractions: mask "0" expects "numerator/denominator" and mask "1" a decimal;
                    ' any other mask produces no words.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek

                        Select Case strFormat
                            Case "0" ''Liczba ma postać 1233/21233

                                intIndex = strDana.IndexOf("/")
                                strPierwszaLiczba = strDana.Substring(0, intIndex)
                                strDrugaLiczba = strDana.Substring(intIndex + 1)

                                ' Leading zeros are dropped from both parts, so "01/02" is worded
                                ' as 1/2; an all-zero part becomes "0".
                                strPierwszaLiczba = aafKasowanieZer(strPierwszaLiczba, "poczatek")
                                strDrugaLiczba = aafKasowanieZer(strDrugaLiczba, "poczatek")

                                ' A one-digit numerator uses the fraction forms ("jedna", "dwie");
                                ' longer numerators are worded as ordinary whole numbers.
                                If strPierwszaLiczba.Length = 1 Then
                                    strWynik &= aafSlowniePrzetworzona(strPierwszaLiczba, enuElement.LICZNIK_ULAMKA, Przypadek, "")
                                Else
                                    strWynik &= aafSlowniePrzetworzona(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, "")
                                End If

                                ' For a denominator of exactly 1000 or 1000000, the denominator
                                ' words start without the usual leading space ("tysięczna",
                                ' "milionowa"), so one is added here; "1/1000" becomes "jedna
                                ' tysięczna".
                                If CType(strDrugaLiczba, Decimal) = 1000 Or CType(strDrugaLiczba, Decimal) = 1000000 Then strWynik &= " "

                                ' The numerator is passed along so the denominator's ordinal
                                ' agrees with it: "3/2000" gives "trzy dwutysięczne" and "1/125"
                                ' gives "jedna sto dwudziesta piąta".
                                strWynik &= aafSlowniePrzetworzona(strDrugaLiczba, enuElement.MIANOWNIK_ULAMKA, Przypadek, strPierwszaLiczba)

                            Case "1" '' Liczba ma postać 1233,21233

                                ' Decimal fractions split on the culture separator, which by now
                                ' replaces any "," or "." the user typed.
                                intZnakKwoty = strDana.IndexOf(strZnakKwotaZlote)

                                If intZnakKwoty <> -1 Then
                                    strPierwszaLiczba = strDana.Substring(0, intZnakKwoty)
                                    strDrugaLiczba = strDana.Substring(intZnakKwoty + 1)
                                    ' A trailing separator with no digits after it counts as a
                                    ' zero fraction.
                                    If strDrugaLiczba.Length = 0 Then strDrugaLiczba = "00"
                                Else
                                    strPierwszaLiczba = strDana
                                    strDrugaLiczba = "00"

                                End If

                                If CType(strPierwszaLiczba, Decimal) <> 0 Then
                                    strWynik = aafSlowniePrzetworzona(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, "")
                                Else
                                    strWynik = CType(Choose(CInt(Przypadek) + 1, "zero", "zera"), String)
                                End If

                                If CType(strDrugaLiczba, Decimal) <> 0 Then
                                    ' Same split as for areas: a fraction above 9 that contains a
                                    ' zero is worded as a whole number to keep its zeros, and any
                                    ' other fraction goes through the fractional path.
                                    If Int32.Parse(strDrugaLiczba) > 9 And strDrugaLiczba.IndexOf("0") <> -1 Then
                                        strWynik &= " i" & aafSlowniePrzetworzona(strDrugaLiczba, enuElement.CALKOWITA, Przypadek, strPierwszaLiczba)
                                    Else
                                        strWynik &= " i" & aafSlowniePrzetworzona(strDrugaLiczba, enuElement.DZIESIETNA, Przypadek, strPierwszaLiczba)
                                    End If

                                    ' The ending follows the number of fraction digits, so "0,125"
                                    ' reads "zero i sto dwadzieścia pięć tysięcznych".
                                    strWynik &= aafKoncowka(strDrugaLiczba, enuElement.DZIESIETNA, Przypadek, WartoscTyp)
                                End If
                        End Select
                    ' Plot numbers are two whole numbers around "/", always worded in nominative
                    ' whatever the case setting.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                        intIndex = strDana.IndexOf("/")

                        If intIndex = -1 Then
                            Throw New clsException(0, clsException.enuErrorLevel.INFO, "Niepoprawny typ liczby. Numer działki powinien zawierać dwie liczby oddzielone znakiem ""/"".")
                        End If

                        strPierwszaLiczba = strDana.Substring(0, intIndex)
                        strDrugaLiczba = strDana.Substring(intIndex + 1)

                        ' Zero is spelled directly because aafSlowniePrzetworzona returns nothing
                        ' for "0".
                        If CType(strPierwszaLiczba, Decimal) = 0 Then
                            strWynik = "zero"
                        Else
                            strWynik &= aafSlowniePrzetworzona(strPierwszaLiczba, enuElement.CALKOWITA, modEdytorTekstow.enuPrzypadek.Mianownik, "")
                        End If

                        ' The mask picks the word between the numbers; an unknown mask puts
                        ' nothing between them.
                        Select Case strFormat
                            Case "0"
                                strWynik &= " łamane przez"
                            Case "1"
                                strWynik &= " przez"
                            Case "2"
                                strWynik &= " /"
                        End Select

                        ' IIf evaluates both branches, so the denominator words are computed even
                        ' when the denominator is zero and " zero" is used instead.
                        strWynik &= IIf(CType(strDrugaLiczba, Decimal) = 0, " zero", aafSlowniePrzetworzona(strDrugaLiczba, enuElement.CALKOWITA, modEdytorTekstow.enuPrzypadek.Mianownik, ""))

                    ' Areas: the text is brought to hectares, a separator and four digits. The
                    ' four digits are read either as ares plus square metres (masks "1" and "2")
                    ' or as one count of square metres (other masks).
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                        Dim strCzesci(3) As String
                        Dim idxKropka(2) As Integer

                        ' Two separators here come from the dotted form after its dots were
                        ' replaced. The parts are joined into hectares, one separator and the ares
                        ' and square-metre digits.
                        idxKropka(0) = strDana.IndexOf(strZnakKwotaZlote)
                        idxKropka(1) = strDana.IndexOf(strZnakKwotaZlote, idxKropka(0) + 1)

                        If idxKropka(0) <> -1 And idxKropka(1) <> -1 Then
                            strCzesci(0) = strDana.Substring(0, idxKropka(0))
                            strCzesci(1) = strDana.Substring(idxKropka(0) + 1, idxKropka(1) - idxKropka(0) - 1)
                            strCzesci(2) = strDana.Substring(idxKropka(1) + 1)

                            strDana = strCzesci(0)
                            strDana &= strZnakKwotaZlote
                            strDana &= strCzesci(1)
                            strDana &= strCzesci(2)
                        Else
                            ' A plain number gets four decimals, so "2,5" becomes "2,5000" with a
                            ' comma culture and this branch always yields four fraction digits.
                            strDana = Format(CType(strDana, Decimal), "#0.0000")
                        End If

                        intZnakKwoty = strDana.IndexOf(strZnakKwotaZlote)

                        If intZnakKwoty <> -1 Then

                            strPierwszaLiczba = strDana.Substring(0, intZnakKwoty)
                            strDrugaLiczba = strDana.Substring(intZnakKwoty + 1)


                            ' A zero hectare part adds no words; "zero hektarów" is used only when
                            ' the whole result is empty (at the end of this case).
                            If CType(strPierwszaLiczba, Decimal) <> 0 Then
                                strWynik = aafSlowniePrzetworzona(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, "")
                                strWynik &= aafKoncowka(strPierwszaLiczba, enuElement.CALKOWITA, Przypadek, modEdytorTekstow.enuUslugaEdytorTyp.Obszar)
                            End If

                            Select Case strFormat
                                Case "1", "2"
                                    ' The first two fraction digits are ares and the next two
                                    ' square metres, so "1,2345" gives 23 ares and 45 m².
                                    strCzesci(1) = strDrugaLiczba.Substring(0, 2)
                                    strCzesci(2) = strDrugaLiczba.Substring(2, 2)

                                    If CType(strCzesci(1), Decimal) <> 0 Then
                                        ' Parts are joined with "," when square metres follow and
                                        ' with " i" otherwise. "1.23.45" gives "jeden hektar,
                                        ' dwadzieścia trzy ary i czterdzieści pięć metrów
                                        ' kwadratowych"; "1.23.00" gives "jeden hektar i
                                        ' dwadzieścia trzy ary".
                                        If CType(strPierwszaLiczba, Decimal) <> 0 Then strWynik &= IIf(CType(strCzesci(2), Decimal) <> 0, ",", " i")
                                        strWynik &= aafSlowniePrzetworzona(strCzesci(1), enuElement.CALKOWITA, Przypadek, "")
                                        ' Ares use the fractional-element ending for Obszar, which
                                        ' yields "ar", "ary" or "arów".
                                        strWynik &= aafKoncowka(strCzesci(1), enuElement.DZIESIETNA, Przypadek, modEdytorTekstow.enuUslugaEdytorTyp.Obszar)
                                    End If

                                    If CType(strCzesci(2), Decimal) <> 0 Then
                                        If CType(strPierwszaLiczba, Decimal) <> 0 Then strWynik &= " i"
                                        strWynik &= aafSlowniePrzetworzona(strCzesci(2), enuElement.CALKOWITA, Przypadek, "")
                                        ' Square metres take the whole-number ending for
                                        ' Powierzchnia: "metr kwadratowy", "metry kwadratowe" or
                                        ' "metrów kwadratowych".
                                        strWynik &= aafKoncowka(strCzesci(2), enuElement.CALKOWITA, Przypadek, modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia)
                                    End If

                                Case Else
                                    ' Other masks treat all four digits as square metres, so
                                    ' "1,2345" reads "jeden hektar i dwa tysiące trzysta
                                    ' czterdzieści pięć metrów kwadratowych".
                                    If CType(strDrugaLiczba, Decimal) <> 0 Then
                                        If CType(strPierwszaLiczba, Decimal) <> 0 Then strWynik &= " i"
                                        strWynik &= aafSlowniePrzetworzona(strDrugaLiczba, enuElement.CALKOWITA, Przypadek, "")
                                        strWynik &= aafKoncowka(strDrugaLiczba, enuElement.CALKOWITA, Przypadek, modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia)
                                    End If

                            End Select

                        Else
                            ' Reached only when no separator is left; the whole text is worded as
                            ' hectares.
                            strWynik = aafSlowniePrzetworzona(strDana, enuElement.CALKOWITA, Przypadek, "")
                            strWynik &= aafKoncowka(strDana, enuElement.CALKOWITA, Przypadek, modEdytorTekstow.enuUslugaEdytorTyp.Obszar)

                        End If

                        ' When nothing was worded (all parts zero), the result is "zero hektarów"
                        ' or "zera hektarów" depending on the case.
                        If strWynik.Trim = "" Then strWynik = CType(Choose(CInt(Przypadek) + 1, "zero hektarów", "zera hektarów"), String)

                End Select

        End Select

        strWynik = strWynik.Trim
        Return strWynik

    End Function

    'Zamienia liczbę na zapis słownie
    Private Function aafKwotaSlownieMultiLang(ByVal strKwota As String, ByVal strJezyk As String) As String
        ' aafKwotaSlownieMultiLang words the integer part of an amount in English or German three
        ' digits at a time, then appends a currency code and the first two fractional digits as
        ' "NN/100". In English, "1234,5" becomes "one thousand two hundred and thirty-four PLN
        ' 50/100".
        Dim strZlotowki As String = ""
        Dim strGrosze As String = ""
        Dim strPierwszaTrojka As String
        Dim intTrojka As Integer
        Dim strRozdzielacz As String = ""
        Dim strWynik As String = ""
        ' Splits on the culture's number decimal separator; the integer part goes to strZlotowki
        ' and the fraction to strGrosze.
        Dim intIndex As Integer = strKwota.IndexOf(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)

        Dim intCzyZero As Integer


        intTrojka = 1
        strPierwszaTrojka = ""
        intCzyZero = 0


        '' Rozpoczęcie obsługi złotówek i groszy
        If intIndex <> -1 Then
            strZlotowki = strKwota.Substring(0, intIndex).Trim
            strGrosze = strKwota.Substring(intIndex + 1).Trim
        Else
            strZlotowki = strKwota.Trim
        End If

        ' Zero is handled separately ("zero" or "null"), because a group of "000" produces no
        ' words.
        If CType(strZlotowki, Decimal) <> 0 Then
            While strZlotowki.Length > 0

                ' Groups are taken from the right: "1234567" gives "567", "234" and "1" with
                ' intTrojka 1, 2 and 3.
                If strZlotowki.Length > 3 Then
                    strPierwszaTrojka = strZlotowki.Substring(strZlotowki.Length - 3, 3)
                    strZlotowki = strZlotowki.Substring(0, strZlotowki.Length - 3)
                Else
                    strPierwszaTrojka = strZlotowki
                    strZlotowki = ""
                End If

                strRozdzielacz = ""
                If CType(strPierwszaTrojka, Integer) > 0 Then

                    ' The scale word depends on group position: 2 is thousand, 3 million and 4
                    ' billion, and a zero group gets none. German joins "tausend" without spaces,
                    ' so 2300 gives "zweitausenddreihundert".
                    Select Case intTrojka
                        Case 2
                            Select Case strJezyk
                                Case "GB"
                                    strRozdzielacz = " thousand "
                                Case "DE"
                                    strRozdzielacz = "tausend"
                            End Select

                        Case 3
                            Select Case strJezyk
                                Case "GB"
                                    strRozdzielacz = " million "
                                Case "DE"

                                    ' German uses the plural "Millionen" or "Milliarden" for any
                                    ' group value above 1.
                                    If CType(strPierwszaTrojka, Integer) > 1 Then
                                        strRozdzielacz = " Millionen "
                                    Else
                                        strRozdzielacz = " Million "
                                    End If
                            End Select
                        Case 4
                            Select Case strJezyk
                                Case "GB"
                                    strRozdzielacz = " billion "
                                Case "DE"
                                    If CType(strPierwszaTrojka, Integer) > 1 Then
                                        strRozdzielacz = " Milliarden "
                                    Else
                                        strRozdzielacz = " Milliarde "
                                    End If
                            End Select
                        Case Else
                            strRozdzielacz = ""
                    End Select

                End If

                ' Each group's words are put in front of the result, so the final text reads from
                ' the highest group down.
                strWynik = aafTrojkaSlownieMultilang(strPierwszaTrojka, strJezyk, intTrojka) & strRozdzielacz & strWynik
                intTrojka += 1
            End While
        Else ''Czyli 0 w zł
            Select Case strJezyk
                Case "GB"
                    strWynik = "zero"
                Case "DE"
                    strWynik = "null"
            End Select
        End If

        ' The code is PLN unless the type is one of the other three currencies; plain numbers,
        ' areas and other types also get "PLN".
        Dim Waluta As String = " PLN "
        Select Case aapTyp
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
                Waluta = " USD "
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
                Waluta = " EUR "
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                Waluta = " CHF "
        End Select

        ' Two "0"s are appended before taking two characters, so "" becomes "00", "5" becomes "50"
        ' and "567" becomes "56".
        strWynik &= Waluta & Format(CInt((strGrosze & "00").Substring(0, 2)), "00") & "/100"

        aafKwotaSlownieMultiLang = strWynik
    End Function

    'Zamienia liczbę na zapis słownie po trójkach (wyliczanie trójki)
    Private Function aafTrojkaSlownieMultilang(ByVal strKwota As String, ByVal strJezyk As String, ByVal intTrojkaIndex As Integer) As String
        ' aafTrojkaSlownieMultilang words one group of at most three digits, reading from the last
        ' digit leftward: units (or a teen), then tens, then hundreds. intTrojkaIndex is the
        ' group's position and matters only for the German "ein"/"eins" choice.
        Dim intPozycja As Integer = 1
        Dim intCyfra As Integer = 0
        Dim intCyfraNast As Integer = 0
        Dim intCyfraPopr As Integer = 0
        Dim intJedn As Integer = 0
        Dim strWynik As String = ""

        ' intJedn walks the string from its last character, while intPozycja counts 1, 2, 3 for
        ' units, tens and hundreds.
        intJedn = strKwota.Length - 1
        While (intJedn >= 0)

            intCyfra = CType((strKwota.Substring(intJedn, 1)), Integer) '' cyfra odpowiadająca danej pozycji

            Select Case intPozycja
                Case 1 ''Oznacza jedności
                    ' For a one-digit group intCyfraNast stays 0, so the single digit is never
                    ' read as part of a teen.
                    If strKwota.Length > 1 Then
                        intCyfraNast = CType((strKwota.Substring(intJedn - 1, 1)), Integer)  ' cyfra odpowiadajaca pozycji nastepnej
                    End If

                    ' When the tens digit is 1, the units position already produces the teen word,
                    ' and the tens position later adds nothing because Choose(1, "", ...) is
                    ' empty.
                    If intCyfraNast <> 1 Then
                        Select Case strJezyk
                            Case "GB"
                                ' A hyphen joins tens and units ("thirty-four"). Choose with index
                                ' 0 returns Nothing, which concatenates as empty, so a units digit
                                ' of zero adds no word.
                                strWynik = CType(IIf(intCyfraNast > 1 AndAlso intCyfra > 0, "-", ""), String) & Choose(intCyfra, "one", "two", "three", "four", "five", "six", "seven", "eight", "nine")
                            Case "DE"
                                ' In German a group of exactly 1 above the lowest group is "ein",
                                ' so 1000 is "eintausend". A 1 before "und" is also "ein", as in
                                ' 21. Elsewhere it is "eins".
                                If intCyfra <> 1 OrElse ((intTrojkaIndex = 1 OrElse CInt(strKwota) <> 1) AndAlso intCyfraNast < 2) Then
                                    strWynik = Choose(intCyfra, "eins", "zwei", "drei", "vier", "fünf", "sechs", "sieben", "acht", "neun")
                                Else
                                    strWynik = "ein"
                                End If
                        End Select
                    Else
                        Select Case strJezyk
                            Case "GB"
                                If intCyfra > 0 Then
                                    strWynik = Choose(intCyfra, "eleven", "twelve", "thirteen", "fourteen", "fifteen", "sixteen", "seventeen", "eighteen", "nineteen")
                                Else
                                    strWynik = "ten"
                                End If
                            Case "DE"
                                If intCyfra > 0 Then
                                    strWynik = Choose(intCyfra, "elf", "zwölf", "dreizehn", "vierzehn", "fünfzehn", "sechzehn", "siebzehn", "achtzehn", "neunzehn")
                                Else
                                    strWynik = "zehn"
                                End If
                        End Select
                    End If

                    ' intCyfraPopr is the value of the digits already read to the right; the tens
                    ' and hundreds steps use it to decide whether to add "und" or "and".
                    intCyfraPopr += intCyfra

                Case 2 ''Oznacza dziesiątki
                    Select Case strJezyk
                        Case "GB"
                            strWynik = Choose(intCyfra, "", "twenty", "thirty", "forty", "fifty", "sixty", "seventy", "eighty", "ninety") & strWynik
                        Case "DE"
                            ' German puts the units first and adds "und" before the tens word only
                            ' when the units are non-zero and the tens digit is 2 or more: 21
                            ' gives "einundzwanzig" and 30 gives "dreißig".
                            strWynik = strWynik & IIf(intCyfraPopr > 0 AndAlso intCyfra > 1, "und", "") & Choose(intCyfra, "", "zwanzig", "dreißig", "vierzig", "fünfzig", "sechzig", "siebzig", "achtzig", "neunzig")
                    End Select
                    intCyfraPopr += intCyfra * 10

                Case 3 '' Oznacza setki
                    Select Case strJezyk
                        Case "GB"
                            ' " and " is added only when the lower digits are non-zero, so 200
                            ' gives "two hundred" and 234 gives "two hundred and thirty-four".
                            ' Trim drops the lone space left when the hundreds digit is 0.
                            strWynik = (CType(Choose(intCyfra, "one hundred", "two hundred", "three hundred", "four hundred", "five hundred", "six hundred", "seven hundred", "eight hundred", "nine hundred"), String) & IIf(intCyfra > 0 AndAlso intCyfraPopr > 0, " and ", " ") & strWynik).trim
                        Case "DE"
                            ' German hundreds are prefixed with no separator, so 105 gives
                            ' "einhundertfünf".
                            strWynik = Choose(intCyfra, "einhundert", "zweihundert", "dreihundert", "vierhundert", "fünfhundert", "sechshundert", "siebenhundert", "achthundert", "neunhundert") & strWynik
                    End Select
                    intCyfraPopr += intCyfra * 100

            End Select
            '' Przejście do następnej pozycji czyli w lewo
            intPozycja += 1
            intJedn -= 1
        End While
        aafTrojkaSlownieMultilang = strWynik

    End Function

    'Kasuje zbędne znaki służące formatowaniu z łańcucha
    'Parametry
    ' strLancuch - wartość do kasowania   
    Private Function aafKasujZnakiFormatujace(ByVal strLancuch As String) As String
        Dim strWynik As String = ""
        Dim decWzor As Decimal = 1111.11D
        Dim strZnakRozdzielajacech As String

        strWynik = Format(decWzor, "# ### ### ### ### ##0.00")
        strZnakRozdzielajacech = strWynik.Substring(1, 1)
        ' aafKasujZnakiFormatujace removes non-breaking spaces, ordinary spaces, carriage returns,
        ' line feeds and tabs, so "1 234,56 zł" becomes "1234,56zł".
        strLancuch = strLancuch.Replace(Chr(160), "") '' Kasowanie znaku NonBreakingSpace
        strLancuch = strLancuch.Replace(" ", "") '' Zwykłe kasowanie spacji
        strLancuch = strLancuch.Replace(vbCr, "")
        strLancuch = strLancuch.Replace(vbLf, "")
        strLancuch = strLancuch.Replace(vbTab, "")

        aafKasujZnakiFormatujace = strLancuch
    End Function

    'Kasowanie zer na początku lub końcu łańcucha
    'Parametry
    ' strLancuch - wartość w której trzeba kasować zera
    ' strKierunek - "poczatek", "koniec"
    Private Function aafKasowanieZer(ByVal strLancuch As String, ByVal strKierunek As String) As String
        ' aafKasowanieZer trims zeros from the start ("poczatek") or the end ("koniec"): "0050"
        ' from the start gives "50", and "1200" from the end gives "12". Callers in this class
        ' pass only these two directions.
        Dim strWynik As String = ""
        Dim intWarunek As Integer = 0

        While intWarunek = 0 And strLancuch.Length > 0
            If strKierunek = "poczatek" Then
                '' Kasowanie z początku łańcucha
                If strLancuch.Substring(0, 1).Equals("0") Then
                    strLancuch = strLancuch.Substring(1)
                Else
                    intWarunek = 1
                End If
            ElseIf strKierunek = "koniec" Then
                '' Kasowanie z końca łańcucha
                If strLancuch.Substring(strLancuch.Length - 1, 1).Equals("0") Then
                    strLancuch = strLancuch.Substring(0, strLancuch.Length - 1)
                Else
                    intWarunek = 1
                End If
            End If
        End While
        ' Trimming everything, as with "000", returns "0", so callers never get an empty string
        ' back.
        If strLancuch.Length = 0 Then
            strWynik = "0"
        Else
            ' A leading non-digit left after trimming gets a "0" in front, so ",5" becomes "0,5".
            If Not IsNumeric(strLancuch.Substring(0, 1)) Then
                strWynik = "0" & strLancuch
            Else
                strWynik = strLancuch
            End If
        End If

        aafKasowanieZer = strWynik
    End Function

    'Wpisanie parametrów kwerendy do tablicy
    'Parametry:
    ' arTablica - zapełniona tablica do której są wypełniane dane
    ' strLancuch - z którego mamy pobierać parametry zapytania
    Private Function aafParametry(ByRef arTablica As ArrayList, ByRef strLancuch As String) As Boolean
        ' aafParametry moves "#"-separated values between a string and a list. A filled list is
        ' appended to strLancuch as "a#b#", and an empty list is filled from strLancuch. It
        ' returns True once either branch has run.
        Dim i As Integer = 0
        Dim strTablicaWstaw() As String

        aafParametry = False

        If arTablica.Count > 0 Then ''Czyli lista jest zapełniona i trzeba ją wstawić do łańcucha
            For Each par As String In arTablica
                strLancuch &= par & "#"
            Next

        Else ' lista jest pusta i trzeba ją zapełnić
            ' Split keeps empty pieces, so "a#b#" yields three entries, the last one empty.
            strTablicaWstaw = strLancuch.Split("#".ToCharArray) 'Wartości pobrane z łańcucha

            While i < strTablicaWstaw.Length
                arTablica.Add(strTablicaWstaw(i)) 'Zapisane wartości do listy
                i += 1
            End While
        End If

        aafParametry = True

    End Function

    'Rozpoznawanie typu liczby
    '- string ze znakiem np. 1000 zl
    '- opcja null ustalana na podstawie innych usług Kwota, Tekst, Data
    'Parametry
    ' strLiczba - tekst do sprawdzenia
    Private Function aafOkreslTypLiczby(ByRef strLiczba As String) As modEdytorTekstow.enuUslugaEdytorTyp

        ' aafOkreslTypLiczby guesses the value type from the text: a trailing unit (zł, EUR, m2,
        ' ha, ...), a single "/" (fraction or plot number), the dotted hectare form, a date, or
        ' the KsiegaWieczysta pattern; when nothing is recognized, stored defaults decide. Because
        ' strLiczba is ByRef, the caller's text changes too: whitespace is removed, the unit
        ' suffix cut, "\" turned into "/" and a date rewritten in short date form.
        Dim blnGoTo As Boolean
        Dim decLicznik As Decimal
        Dim decMianownik As Decimal
        Dim intI As Integer
        Dim intIndex() As Integer
        Dim strZnakKwotaZlote As String
        Dim intKillChar As Integer
        Dim strPole As String = ""
        Dim kwota As String
        Dim IntChar As Integer = 0
        Dim typListaZnakowUslugi As modEdytorTekstow.enuUslugaEdytorTyp = modEdytorTekstow.enuUslugaEdytorTyp.Inne
        Dim Data() As String
        Dim DataSeparator As String
        Dim DataObiekt As Object
        Dim rok As Integer
        Dim miesial As Integer
        Dim dzien As Integer
        Dim dataZnak As String


        blnGoTo = False

        '' Wyliczenie wielkości tablicy jako indeksy
        ReDim intIndex(2)
        ' -1 marks "no slash found" for both positions.
        intIndex(0) = -1
        intIndex(1) = -1

        '' Rozpoznawanie typu zmiennej po znakach jednostek
        intI = 1

        strLiczba = aafKasujZnakiFormatujace(strLiczba)
        ' Collects the suffix from the right: the last character is always taken, then more
        ' characters while they are not digits. This catches "m2" and "m3", which end in a digit:
        ' "50m2" gives "m2", "100zł" gives "zł" and "1234" gives "4".
        While Not blnGoTo And intI <= strLiczba.Length
            dataZnak = strLiczba.Substring(strLiczba.Length - intI, 1)
            If Not Char.IsDigit(dataZnak, 0) Or strPole.Length = 0 Then
                strPole = dataZnak & strPole
                blnGoTo = False
            Else
                blnGoTo = True
            End If
            intI += 1
        End While

        ' IntChar keeps the suffix length before punctuation is removed, so the whole suffix can
        ' be cut off later: "100zł." gives "zł." (3 characters), which matches as "zł" once the
        ' dot is gone.
        IntChar = strPole.Length
        strPole = strPole.Replace("/", "")
        strPole = strPole.Replace(".", "")
        strPole = strPole.Replace(",", "")

        ' A suffix that is just a number is not a unit. For "12,5" the suffix ",5" becomes "5"
        ' after the comma is removed and is cleared here.
        If IsNumeric(strPole) Then strPole = ""


        '' Rozpoznawanie jednostek liczb
        Select Case strPole.ToUpper
            ' Matching uses ToUpper, so "zł", "Zł" and "ZŁ" all match.
            Case "M2", "MKW"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
            Case "ZŁ", "PLN"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
            Case "EURO", "EUR", "€"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
            Case "CHF"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
            Case "USD", "$"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
            Case "M3"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
            Case "HA"
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Obszar
            ' No unit was found, so the text is checked for a fraction, a plot number, the hectare
            ' form and a date, in that order.
            Case ""
                '' Sprawdzenie czy ułamek lub numer działki
                strLiczba = strLiczba.Replace("\", "/")
                ' Backslashes were turned into slashes first, so "1\2" is handled like "1/2".
                intIndex(0) = strLiczba.IndexOf("/")
                If intIndex(0) <> -1 Then intIndex(1) = strLiczba.IndexOf("/", intIndex(0) + 1)

                ' With exactly one slash, a non-zero numerator no larger than a non-zero
                ' denominator is a fraction ("1/2" gives Ulamek), and anything else ("125/3",
                ' "0/5") is taken as a plot number. Text that is not numeric on either side throws
                ' inside the Try and stays Inne.
                If intIndex(0) <> -1 And intIndex(1) = -1 Then
                    Try
                        decLicznik = CType(strLiczba.Substring(0, intIndex(0)), Decimal)
                        decMianownik = CType(strLiczba.Substring(intIndex(0) + 1), Decimal)
                        '' licznik i mianownik muszą spełniać warunki
                        If decLicznik = 0 Or decMianownik = 0 Or decLicznik > decMianownik Then
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                            Exit Select
                        Else
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                        End If

                    Catch

                    End Try

                Else
                    intKillChar = strLiczba.IndexOf(".")
                    ' Dotted hectare form: the first dot is six characters from the end and
                    ' another dot three from the end, as in "1.23.45".
                    If strLiczba.Length >= 6 AndAlso strLiczba.IndexOf(".") = strLiczba.Length - 6 And strLiczba.IndexOf(".", strLiczba.Length - 3) = strLiczba.Length - 3 Then typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                    If typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Inne Then
                        ' Sprawdzenie czy data


                        kwota = strLiczba
                        blnGoTo = False
                        intI = 0
                        intKillChar = 0
                        DataSeparator = ""
                        Data = New String() {"", "", ""}
                        rok = DateTime.Today.Year
                        miesial = DateTime.Today.Month
                        dzien = DateTime.Today.Day


                        ' Szukanie ostatniej cyfry
                        intI = strLiczba.Length - 1
                        ' Finds the last digit so trailing non-digits are ignored; DataSeparator
                        ' below is the text up to and including that digit.
                        While intI >= 0
                            If Char.IsDigit(strLiczba, intI) Then
                                Exit While
                            End If
                            intI -= 1
                        End While

                        DataSeparator = Left(strLiczba, intI + 1)


                        ' Szukanie 3 liczb
                        intKillChar = 0
                        ' Walks back collecting digit runs: Data(0) gets the rightmost group,
                        ' Data(1) the middle and Data(2) the leftmost. Each non-digit moves to the
                        ' next slot, and the scan stops at the third separator. For "DD.MM.YYYY",
                        ' Data(0) is the year, Data(1) the month and Data(2) the day.
                        intI = DataSeparator.Length - 1
                        While intI >= 0
                            If Char.IsDigit(DataSeparator, intI) Then
                                Data(intKillChar) = DataSeparator.Substring(intI, 1) & Data(intKillChar)
                            Else
                                intKillChar += 1
                            End If
                            If intKillChar > 2 Then
                                Exit While
                            End If
                            intI -= 1
                        End While

                        Try

                            ' Accepts three groups where both outer ones have two or four digits
                            ' and the middle one is not empty.
                            If (Data(0).Length = 2 Or Data(0).Length = 4) And Data(1).Length > 0 And (Data(2).Length = 2 Or Data(2).Length = 4) Then


                                ' A four-digit leftmost group means year-first text (YYYY-MM-DD),
                                ' so the year is Data(2) and the day Data(0); otherwise the year
                                ' is the rightmost group.
                                rok = CType(IIf(Data(2).Length = 4, Data(2), Data(0)), Integer)

                                ' Two-digit years are read as 20xx, so 45 becomes 2045.
                                If rok < 100 Then rok = rok + 2000

                                miesial = CType(Data(1), Integer)
                                dzien = CType(IIf(Data(2).Length = 4, Data(0), Data(2)), Integer)

                                ' Sprawdzenie czy data poprawna
                                Try
                                    DataObiekt = New DateTime(rok, miesial, dzien)
                                    ' An impossible date throws here and leaves strLiczba
                                    ' unchanged. A valid one is rewritten in the culture's short
                                    ' date format, which the caller then receives through ByRef.
                                    strLiczba = Format(DataObiekt, "d")
                                Catch
                                End Try
                                ' When construction failed, strLiczba is still the original text,
                                ' so IsDate tests that text instead.
                                If IsDate(strLiczba) Then
                                    typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Data
                                Else
                                    ' kwota holds the text as it was before the date attempt.
                                    strLiczba = kwota
                                End If

                            ElseIf Data(0).Length + Data(1).Length + Data(2).Length >= 4 Then

                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Case Else
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Inne
        End Select

        '' Jeśli typ to nie data sprawdzam czy nie rozpoznaje wg wzorca księgi wieczystej
        If typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Inne Then

            ' Same pattern as in aafSlownie: two letters, a digit, a letter, "/", eight or nine
            ' digits, "/" and one digit, with case ignored.
            If System.Text.RegularExpressions.Regex.Match(strLiczba, "^[A-Z]{2}[0-9]{1}[A-Z]{1}/[0-9]{8,9}/[0-9]{1}$", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Success Then
                typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta
            End If
        End If

        '' Czyszczenie łańcucha z bezużytecznych elementów jak ma rozpoznaną listę
        If typListaZnakowUslugi <> modEdytorTekstow.enuUslugaEdytorTyp.Inne And strPole <> "" Then
            ' A recognized unit is cut off using the length of the raw suffix, so "250m2" becomes
            ' "250".
            strLiczba = strLiczba.Substring(0, strLiczba.Length - IntChar)
        Else
            If typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Inne Then

                '' Sprawdzenie czy zawiera kropki lub przecinki
                If strLiczba.IndexOf(".") = -1 And strLiczba.IndexOf(",") = -1 Then
                    ' Unrecognized text without "." or "," falls back to the type number stored as
                    ' parameter index 1 of Inne (0 Liczba, 1 Kwota_zl, 2 Kwota_usd, and so on).
                    strZnakKwotaZlote = UslugaEdytorTekstowParametry.aafGetParametr(modEdytorTekstow.enuUslugaEdytorTyp.Inne, 1, False)
                    Select Case strZnakKwotaZlote
                        Case "0"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                        Case "1"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
                        Case "2"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
                        Case "3"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
                        Case "4"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                        Case "5"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
                        Case "6"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
                        Case Else
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Inne
                    End Select
                Else
                    ' With "." or "," the fallback comes from parameter index 2 of Inne, whose
                    ' numbering differs: 0 is Kwota_zl, and 6 and 7 give Ulamek and Obszar.
                    strZnakKwotaZlote = UslugaEdytorTekstowParametry.aafGetParametr(modEdytorTekstow.enuUslugaEdytorTyp.Inne, 2, False)
                    Select Case strZnakKwotaZlote
                        Case "0"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
                        Case "1"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
                        Case "2"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
                        Case "3"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                        Case "4"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
                        Case "5"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
                        Case "6"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                        Case "7"
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                        Case Else
                            typListaZnakowUslugi = modEdytorTekstow.enuUslugaEdytorTyp.Inne
                    End Select

                End If

            End If

        End If

        Return typListaZnakowUslugi
    End Function

    ''' <summary>
    ''' aafTrojkaSlownie words one group of digits. strCyfraS, strCyfraD and strCyfraJ are the
    ''' hundreds, tens and units digits, each "" where the number has no digit at that position;
    ''' strCyfraT is the thousands digit, used only for years. intMiejsce is the group position from
    ''' the right (1 units, 2 thousands, 3 millions, 4 billions). strLicznik is the numerator that a
    ''' denominator must agree with; it may be empty.
    ''' </summary>
    Private Function aafTrojkaSlownie(ByVal strCyfraT As String, ByVal strCyfraS As String, ByVal strCyfraD As String, ByVal strCyfraJ As String, ByVal intMiejsce As Integer, ByVal eTyp As enuElement, ByVal Przypadek As modEdytorTekstow.enuPrzypadek, ByVal intZera As Integer, ByVal strLicznik As String) As String
        '+ strLicznik - dla liczby typu mianownik ułamka
        ' w przypadku gdy liczba jest typu calkowita brak
        Dim strWynik As String = ""
        Dim licznikJednostki As String
        Dim licznikDziesiatki As String

        licznikJednostki = ""
        licznikDziesiatki = ""

        ' Last digit of the numerator, used below to choose between "tysięczne" and "tysięcznych".
        If (strLicznik.Length > 0) Then
            licznikJednostki = strLicznik.Substring(strLicznik.Length - 1)
        End If

        If (strLicznik.Length > 1) Then
            licznikDziesiatki = strLicznik.Substring(strLicznik.Length - 2, 1)
        Else
            licznikDziesiatki = "0"
        End If


        ' Days (01-31): 10-19 come from the teen table; otherwise the word is "dwudziest" or
        ' "trzydziest" plus the case ending, then the units ordinal. So 23 gives " dwudziesty
        ' trzeci" and 30 gives " trzydziesty".
        If eTyp = enuElement.DZIEN Then '' Obsluga dni

            If strCyfraD = "1" Then '' Jesli mamy liczbe od 10 do 19
                strWynik = aafDzienDJednosci(strCyfraJ, Przypadek)
            Else
                ' Choose with index 0 returns Nothing, so a tens digit of 0 adds nothing and "05"
                ' yields just " piąty".
                strWynik = CType(Choose(CDbl(strCyfraD), "", " dwudziest", " trzydziest"), String)  '' Jesli dwadziescia lub trzydziesci
                If strCyfraD = "2" Or strCyfraD = "3" Then
                    strWynik &= CType(Choose(CInt(Przypadek) + 1, "y", "ego"), String)
                End If
                strWynik &= aafDzienJednosci(strCyfraJ, Przypadek)
            End If

        ElseIf eTyp = enuElement.MIESIAC Then '' Obsluga miesiecy
            ' The month is always the genitive name ("marca"), whatever the case.
            strWynik = aafMiesiac(strCyfraD, strCyfraJ, Przypadek)
        ElseIf eTyp = enuElement.ROK Then '' Obsluga lat
            ' A year that is a whole number of thousands takes a single ordinal word (T=2 gives "
            ' dwutysięczny"). Otherwise the thousands are a cardinal phrase (" dwa tysiące")
            ' followed by the rest.
            If strCyfraT <> "0" And strCyfraS = "0" And strCyfraD = "0" And strCyfraJ = "0" Then ''Dwutysięczny, trzytysięczny itd.
                strWynik = aafRokTysiaceRowne(strCyfraT, Przypadek)
            Else ''Tysiące z dalszą częścią daty
                strWynik = aafRokTysiaceNieRowne(strCyfraT, Przypadek)
            End If

            ' Round hundreds take the hundreds ordinal (" setny"). Otherwise the hundreds stay
            ' cardinal and the last two digits carry the ordinal, so T=1, S=9, D=8, J=5 gives "
            ' tysiąc dziewięćset osiemdziesiąty piąty".
            If strCyfraS <> "0" And strCyfraD = "0" And strCyfraJ = "0" Then ''Setny, dwusetny, trzechsetny itd.
                strWynik &= aafRokSetkiRowne(strCyfraS, Przypadek)
            Else
                strWynik &= aafSetki(strCyfraS, 0)
            End If

            If strCyfraD = "1" Then
                strWynik &= aafRokDJednosci(strCyfraJ, Przypadek)
            Else
                strWynik &= aafRokDziesiatki(strCyfraD, Przypadek)
                strWynik &= aafRokJednosci(strCyfraJ, Przypadek)
            End If
        ElseIf eTyp = enuElement.CALKOWITA Or eTyp = enuElement.DZIESIETNA Or eTyp = enuElement.LICZNIK_ULAMKA Then

            ' Whole numbers and numerators: hundreds, then either a teen word or tens plus units,
            ' all in the requested case.
            If eTyp = enuElement.CALKOWITA Or eTyp = enuElement.LICZNIK_ULAMKA Then '' Obsluga setek
                strWynik = aafSetki(strCyfraS, Przypadek)

                ' A lone "1" in the genitive is worded " jednego", as in "łamane przez jednego",
                ' replacing the plain form; numerators are excluded.
                If strCyfraS = "" And strCyfraD = "" And strCyfraJ = "1" And Przypadek = modEdytorTekstow.enuPrzypadek.Dopelniacz And eTyp <> enuElement.LICZNIK_ULAMKA Then ''Kwestia: "łamane przez jednego"
                    strWynik = " jednego"
                Else
                    If strCyfraD = "1" Then '' Jesli mamy liczbe od 10 do 19
                        strWynik &= aafDJednosci(strCyfraJ, Przypadek)
                    Else
                        strWynik &= aafDziesiatki(strCyfraD, Przypadek)
                        strWynik &= aafJednosci(strCyfraJ, Przypadek)
                    End If
                End If

            ElseIf eTyp = enuElement.DZIESIETNA Then

                strWynik = aafSetki(strCyfraS, Przypadek)

                ' A single fractional digit takes the feminine form (" jedna", " dwie"), so "0,2"
                ' as a plain number reads "zero i dwie dziesiąte".
                If strCyfraS = "" And strCyfraD = "" And strCyfraJ <> "" And intMiejsce = 1 Then
                    strWynik = aafJednosciUlamek(strCyfraJ, Przypadek)
                ElseIf strCyfraD = "1" Then ' Jesli mamy liczbe od 10 do 19
                    strWynik &= aafDJednosci(strCyfraJ, Przypadek)
                ElseIf strCyfraJ = "2" Then 'jesli koncowka dwa to inny paradygmat
                    strWynik &= aafDziesiatki(strCyfraD, Przypadek)
                    strWynik &= aafJednosciUlamek(strCyfraJ, Przypadek)
                Else
                    strWynik &= aafDziesiatki(strCyfraD, Przypadek)
                    strWynik &= aafJednosci(strCyfraJ, Przypadek)
                End If

            End If

            ' Scale words: a top group of exactly "1" gives " tysiąc", " milion" or " miliard"
            ' (the genitive adds "a"). Units 2-4 outside the teens in nominative give the plural "
            ' tysiące"; an all-zero group adds nothing; everything else takes " tysięcy", "
            ' milionów" or " miliardów". The units word is still written before the scale word, so
            ' 1000 reads "jeden tysiąc".
            If intMiejsce = 2 Or intMiejsce = 3 Or intMiejsce = 4 Then ' Oznacza tysiace, miliony, miliardy
                If strCyfraS = "" And strCyfraD = "" And strCyfraJ = "1" Then
                    strWynik &= CType(Choose(intMiejsce, "", " tysiąc", " milion", " miliard"), String)
                    strWynik &= CType(Choose(CInt(Przypadek) + 1, "", "a"), String)
                ElseIf strCyfraD <> "1" And (strCyfraJ = "2" Or strCyfraJ = "3" Or strCyfraJ = "4") And Przypadek = modEdytorTekstow.enuPrzypadek.Mianownik Then
                    strWynik &= CType(Choose(intMiejsce, "", " tysiące", " miliony", " miliardy"), String)
                ElseIf strCyfraS = "0" And strCyfraD = "0" And strCyfraJ = "0" Then
                    strWynik &= "" '' musi być, jeśli pomijamy zera
                Else
                    strWynik &= CType(Choose(intMiejsce, "", " tysięcy", " milionów", " miliardów"), String)
                End If

            End If

        ElseIf eTyp = enuElement.MIANOWNIK_ULAMKA Then

            ' Denominators: only the lowest non-zero group gets the ordinal form.
            ' aafSlowniePrzetworzona sends higher groups here only while every lower group is
            ' zero.
            If intMiejsce = 1 Then ' oznacza pierwszą trójkę mianownika

                ' Round hundreds take the hundreds ordinal (" setna", " dwusetne"); otherwise the
                ' hundreds stay cardinal and the last two digits become the ordinal.
                If strCyfraD = "0" And strCyfraJ = "0" Then ''setne, dwusetne itd.
                    strWynik = aafMianownikSetki(strCyfraS, strLicznik, Przypadek)
                Else
                    strWynik = aafSetki(strCyfraS, 0)
                End If

                If strCyfraD = "1" Then ''dziesiątki
                    strWynik &= aafMianownikDJednosci(strCyfraJ, strLicznik, Przypadek)
                Else
                    strWynik &= aafMianownikDziesiatki(strCyfraD, strLicznik, Przypadek)
                    strWynik &= aafMianownikJednosci(strCyfraJ, strLicznik, Przypadek)
                End If

            ElseIf intMiejsce = 2 Or intMiejsce = 3 Then ' oznacza tysiace, miliony

                ' For thousands and millions denominators, the hundreds are joined in genitive
                ' ("stu" in "stutysięczna") when the tens digit is 0 and the units digit is 0 or
                ' 1; otherwise they stay nominative.
                If strCyfraD = "0" And (strCyfraJ = "0" Or strCyfraJ = "1") Then
                    strWynik = aafSetki(strCyfraS, 1) ''Plus koncowka dla miliony, miliardy itd
                Else
                    strWynik = aafSetki(strCyfraS, 0)
                End If

                If strCyfraD = "1" Then
                    strWynik &= aafMianownikDMilionTys(strCyfraJ, 0)
                ElseIf strCyfraS = "" And strCyfraD = "" And strCyfraJ = "1" Then
                    strWynik = ""
                Else
                    strWynik &= aafMianownikDziesiatkiMilionTys(strCyfraD, 0)
                    strWynik &= aafMianownikMilionTys(strCyfraJ, 0)
                End If

                ' An empty digit counts as non-zero here, so a short top group such as the "2" in
                ' 2000 still gets the suffix.
                If strCyfraS <> "0" Or strCyfraD <> "0" Or strCyfraJ <> "0" Then
                    ' The suffix agrees with the numerator: exactly 1 gives "tysięczna" or
                    ' "tysięcznej", a last digit of 2-4 in nominative gives "tysięczne", and
                    ' anything else gives "tysięcznych".
                    If strLicznik.Length = 1 And strLicznik = "1" Then
                        strWynik &= CType(Choose(intMiejsce, "", "tysięczn", "milionow"), String)
                        strWynik &= CType(Choose(CInt(Przypadek) + 1, "a", "ej"), String)
                    ElseIf (licznikJednostki = "2" Or licznikJednostki = "3" Or licznikJednostki = "4") And Przypadek = modEdytorTekstow.enuPrzypadek.Mianownik Then
                        strWynik &= CType(Choose(intMiejsce, "", "tysięczne", "milionowe"), String)
                    Else
                        strWynik &= CType(Choose(intMiejsce, "", "tysięcznych", "milionowych"), String)
                    End If

                End If

            End If

        End If

        Return strWynik

    End Function

    ''' Przetwornik liczb na słowa. Poza liczbami zwykłymi obsługuje też ułamki
    ''' Wejście jest trójką * 123 => sto dwadziescia trzy
    ''' 
    ''' Parametry:
    ''' Typy liczb rozkładane na słowa. 
    ''' enuElement.CALKOWITA - wszystkie inne liczby oprócz ułamków
    ''' enuElement.MIANOWNIK_ULAMKA - ułamki
    '''
    ''' Przypadek rozkładania słów: enuPrzypadek.
    Private Function aafSlowniePrzetworzona(ByVal strLiczba As String, ByVal eTyp As clsRejentRozwiniecieSlowne.enuElement, ByVal Przypadek As modEdytorTekstow.enuPrzypadek, ByVal strLicznik As String) As String

        ' aafSlowniePrzetworzona splits a digit string into groups from the right and joins the
        ' words from aafTrojkaSlownie, highest group first. Each word starts with a space, so
        ' callers trim the result. For example, "1234567" gives " jeden milion dwieście
        ' trzydzieści cztery tysiące pięćset sześćdziesiąt siedem".
        Dim strWynik As String = ""
        Dim intLiczbaZnakow As Integer
        Dim intTemp As Integer
        Dim intPozycja As Integer
        Dim strZnakSetki, strZnakDziesiatki, strZnakJedn, strTrojkaSlownie As String
        Dim strZnakRok As String

        strTrojkaSlownie = ""
        intLiczbaZnakow = 0
        intTemp = 0
        strZnakJedn = ""
        strZnakDziesiatki = ""
        strZnakSetki = ""
        strZnakRok = ""
        intPozycja = 0

        ' Fraction digits lose zeros at both ends ("050" becomes "5"); whole numbers and
        ' numerators lose only leading zeros. Day, month and year keep theirs, which the date
        ' wording relies on ("05" must keep a tens digit of "0").
        If eTyp = enuElement.DZIESIETNA Then  ''Obsluga liczb po przecinku usuwane sa zera z poczatku i konca liczby
            strLiczba = aafKasowanieZer(strLiczba, "poczatek")
            strLiczba = aafKasowanieZer(strLiczba, "koniec")

        ElseIf eTyp = enuElement.CALKOWITA Or eTyp = enuElement.LICZNIK_ULAMKA Then ''Obsługa liczb całkowitych usuwane sa zera na początku liczby
            strLiczba = aafKasowanieZer(strLiczba, "poczatek")
        End If

        intLiczbaZnakow = strLiczba.Length ''Pobranie całkowitej liczby znaków w liczbie

        ' Positions before the start of the string give "", which aafTrojkaSlownie treats as "no
        ' digit" rather than as zero.
        While intLiczbaZnakow > 0
            intPozycja += 1
            intLiczbaZnakow -= 1
            strZnakJedn = If(intLiczbaZnakow >= 0, strLiczba.Substring(intLiczbaZnakow, 1), "") ''Pobieranie liczby jednosci
            intLiczbaZnakow -= 1
            strZnakDziesiatki = If(intLiczbaZnakow >= 0, strLiczba.Substring(intLiczbaZnakow, 1), "") ''Pobieranie liczby dziesiatek
            intLiczbaZnakow -= 1
            strZnakSetki = If(intLiczbaZnakow >= 0, strLiczba.Substring(intLiczbaZnakow, 1), "") ''Pobieranie liczby setek

            ' Years read a fourth digit in the same pass, so a four-digit year is handled as one
            ' group.
            If eTyp = enuElement.ROK Then
                intLiczbaZnakow -= 1
                strZnakRok = If(intLiczbaZnakow >= 0, strLiczba.Substring(intLiczbaZnakow, 1), "") ''Pobieranie liczby tysiecy - rok
            End If

            ' A numerator of exactly 1 or 2 is worded directly in the fraction form.
            If eTyp = enuElement.LICZNIK_ULAMKA And (strLiczba = "1" Or strLiczba = "2") Then ''Liczniki ułamków mają inną odmianę

                strWynik = aafJednosciUlamek(strLiczba, Przypadek)

            ElseIf eTyp = enuElement.CALKOWITA Or eTyp = enuElement.DZIEN Or eTyp = enuElement.MIESIAC Or eTyp = enuElement.ROK Or eTyp = enuElement.DZIESIETNA Or eTyp = enuElement.LICZNIK_ULAMKA Then

                strTrojkaSlownie = aafTrojkaSlownie(strZnakRok, _
                    strZnakSetki, _
                    strZnakDziesiatki, _
                    strZnakJedn, _
                    intPozycja, _
                    eTyp, _
                    Przypadek, _
                    intTemp, _
                    strLicznik)
                strWynik = strTrojkaSlownie & strWynik

            ElseIf eTyp = enuElement.MIANOWNIK_ULAMKA Then

                ' intTemp becomes 1 once a group with a non-zero digit has been worded. Until then
                ' each higher group is worded as the ordinal part of the denominator; after that,
                ' higher groups become cardinal prefixes.
                If intPozycja = 1 Or (intPozycja > 1 And intTemp = 0) Then

                    strTrojkaSlownie = aafTrojkaSlownie(strZnakRok, _
                        strZnakSetki, _
                        strZnakDziesiatki, _
                        strZnakJedn, _
                        intPozycja, _
                        eTyp, _
                        Przypadek, _
                        intTemp, _
                        strLicznik)

                    strWynik = strTrojkaSlownie & strWynik

                ElseIf intPozycja = 2 And strZnakSetki = "" And strZnakDziesiatki = "" And strZnakJedn = "1" Then

                    ' After a non-zero lower group, a top group of exactly "1" reads " tysiąc" or
                    ' " milion" with no "jeden", so "1/1125" gives "jedna tysiąc sto dwudziesta
                    ' piąta".
                    strWynik = " tysiąc" & strWynik
                ElseIf intPozycja = 3 And strZnakSetki = "" And strZnakDziesiatki = "" And strZnakJedn = "1" Then
                    strWynik = " milion" & strWynik
                Else
                    ' Other higher groups are plain nominative cardinals with their scale word, so
                    ' a denominator of 2125 gives " dwa tysiące sto dwudziesta piąta".
                    strTrojkaSlownie = aafTrojkaSlownie(strZnakRok, _
                    strZnakSetki, _
                    strZnakDziesiatki, _
                    strZnakJedn, _
                    intPozycja, _
                    enuElement.CALKOWITA, _
                    modEdytorTekstow.enuPrzypadek.Mianownik, _
                      intTemp, _
                      strLicznik)
                    strWynik = strTrojkaSlownie & strWynik
                End If

                ' An empty digit also counts as non-zero here.
                If strZnakSetki <> "0" Or strZnakDziesiatki <> "0" Or strZnakJedn <> "0" Then
                    intTemp = 1
                End If

            End If

        End While

        aafSlowniePrzetworzona = strWynik

    End Function

    ''' <summary>
    ''' Hundreds word for one digit: case 0 is nominative ("dwieście") and case 1 genitive
    ''' ("dwustu"). "0", "" or any other case value gives "".
    ''' </summary>
    Private Function aafSetki(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Funkcja obsluguje setki
        Dim strWynikSetki As String = ""

        If Przypadek = 0 Then '' Okresla jaki przypadek (0 - Mianownik, 1 - Dopełniacz)
            Select Case strZnak
                Case "1" : strWynikSetki = " sto"
                Case "2" : strWynikSetki = " dwieście"
                Case "3" : strWynikSetki = " trzysta"
                Case "4" : strWynikSetki = " czterysta"
                Case "5" : strWynikSetki = " pięćset"
                Case "6" : strWynikSetki = " sześćset"
                Case "7" : strWynikSetki = " siedemset"
                Case "8" : strWynikSetki = " osiemset"
                Case "9" : strWynikSetki = " dziewięćset"
                Case Else : strWynikSetki = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikSetki = ""
                Case "1" : strWynikSetki = " stu"
                Case "2" : strWynikSetki = " dwustu"
                Case "3" : strWynikSetki = " trzystu"
                Case "4" : strWynikSetki = " czterystu"
                Case "5" : strWynikSetki = " pięciuset"
                Case "6" : strWynikSetki = " sześciuset"
                Case "7" : strWynikSetki = " siedmiuset"
                Case "8" : strWynikSetki = " ośmiuset"
                Case "9" : strWynikSetki = " dziewięciuset"
                Case Else : strWynikSetki = ""
            End Select
        End If
        aafSetki = strWynikSetki
    End Function

    ''' <summary>
    ''' Teen words 10-19 chosen by the units digit, in nominative or genitive.
    ''' </summary>
    Private Function aafDJednosci(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Funkcja obsluguje liczby od dziesięciu do dziewiętnastu
        Dim strWynikDJedn As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "0" : strWynikDJedn = " dziesięć"
                Case "1" : strWynikDJedn = " jedenaście"
                Case "2" : strWynikDJedn = " dwanaście"
                Case "3" : strWynikDJedn = " trzynaście"
                Case "4" : strWynikDJedn = " czternaście"
                Case "5" : strWynikDJedn = " piętnaście"
                Case "6" : strWynikDJedn = " szesnaście"
                Case "7" : strWynikDJedn = " siedemnaście"
                Case "8" : strWynikDJedn = " osiemnaście"
                Case "9" : strWynikDJedn = " dziewiętnaście"
                Case Else : strWynikDJedn = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikDJedn = " dziesięciu"
                Case "1" : strWynikDJedn = " jedenastu"
                Case "2" : strWynikDJedn = " dwunastu"
                Case "3" : strWynikDJedn = " trzynastu"
                Case "4" : strWynikDJedn = " czternastu"
                Case "5" : strWynikDJedn = " piętnastu"
                Case "6" : strWynikDJedn = " szesnastu"
                Case "7" : strWynikDJedn = " siedemnastu"
                Case "8" : strWynikDJedn = " osiemnastu"
                Case "9" : strWynikDJedn = " dziewiętnastu"
                Case Else : strWynikDJedn = ""
            End Select
        End If
        aafDJednosci = strWynikDJedn
    End Function

    ''' <summary>
    ''' Tens words for 20-90. The digit 1 is absent because teens come from aafDJednosci, and 0
    ''' gives "".
    ''' </summary>
    Private Function aafDziesiatki(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Dziesiatki we wszystkich przypadkach
        Dim strWynikDziesiatki As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "0" : strWynikDziesiatki = ""
                Case "2" : strWynikDziesiatki = " dwadzieścia"
                Case "3" : strWynikDziesiatki = " trzydzieści"
                Case "4" : strWynikDziesiatki = " czterdzieści"
                Case "5" : strWynikDziesiatki = " pięćdziesiąt"
                Case "6" : strWynikDziesiatki = " sześćdziesiąt"
                Case "7" : strWynikDziesiatki = " siedemdziesiąt"
                Case "8" : strWynikDziesiatki = " osiemdziesiąt"
                Case "9" : strWynikDziesiatki = " dziewięćdziesiąt"
                Case Else : strWynikDziesiatki = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikDziesiatki = ""
                Case "2" : strWynikDziesiatki = " dwudziestu"
                Case "3" : strWynikDziesiatki = " trzydziestu"
                Case "4" : strWynikDziesiatki = " czterdziestu"
                Case "5" : strWynikDziesiatki = " pięćdziesięciu"
                Case "6" : strWynikDziesiatki = " sześćdziesięciu"
                Case "7" : strWynikDziesiatki = " siedemdziesięciu"
                Case "8" : strWynikDziesiatki = " osiemdziesięciu"
                Case "9" : strWynikDziesiatki = " dziewięćdziesięciu"
                Case Else : strWynikDziesiatki = ""
            End Select
        End If
        aafDziesiatki = strWynikDziesiatki
    End Function

    ''' <summary>
    ''' Units in masculine form; the genitive of 1 stays " jeden".
    ''' </summary>
    Private Function aafJednosci(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Jednosci jak znak pojedynczy w liczbie wielocyfrowej
        Dim strWynikJednostki As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "0" : strWynikJednostki = ""
                Case "1" : strWynikJednostki = " jeden"
                Case "2" : strWynikJednostki = " dwa"
                Case "3" : strWynikJednostki = " trzy"
                Case "4" : strWynikJednostki = " cztery"
                Case "5" : strWynikJednostki = " pięć"
                Case "6" : strWynikJednostki = " sześć"
                Case "7" : strWynikJednostki = " siedem"
                Case "8" : strWynikJednostki = " osiem"
                Case "9" : strWynikJednostki = " dziewięć"
                Case Else : strWynikJednostki = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikJednostki = ""
                Case "1" : strWynikJednostki = " jeden"
                Case "2" : strWynikJednostki = " dwóch"
                Case "3" : strWynikJednostki = " trzech"
                Case "4" : strWynikJednostki = " czterech"
                Case "5" : strWynikJednostki = " pięciu"
                Case "6" : strWynikJednostki = " sześciu"
                Case "7" : strWynikJednostki = " siedmiu"
                Case "8" : strWynikJednostki = " ośmiu"
                Case "9" : strWynikJednostki = " dziewięciu"
                Case Else : strWynikJednostki = ""
            End Select
        End If
        aafJednosci = strWynikJednostki
    End Function

    ''' <summary>
    ''' Units in feminine form for fractions: "jedna", "dwie", and in genitive "jednej", "dwóch".
    ''' </summary>
    Private Function aafJednosciUlamek(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Jednosci w ułamkach (rodzaj żeński)
        Dim strWynikJednostki As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "0" : strWynikJednostki = ""
                Case "1" : strWynikJednostki = " jedna"
                Case "2" : strWynikJednostki = " dwie"
                Case "3" : strWynikJednostki = " trzy"
                Case "4" : strWynikJednostki = " cztery"
                Case "5" : strWynikJednostki = " pięć"
                Case "6" : strWynikJednostki = " sześć"
                Case "7" : strWynikJednostki = " siedem"
                Case "8" : strWynikJednostki = " osiem"
                Case "9" : strWynikJednostki = " dziewięć"
                Case Else : strWynikJednostki = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikJednostki = ""
                Case "1" : strWynikJednostki = " jednej"
                Case "2" : strWynikJednostki = " dwóch"
                Case "3" : strWynikJednostki = " trzech"
                Case "4" : strWynikJednostki = " czterech"
                Case "5" : strWynikJednostki = " pięciu"
                Case "6" : strWynikJednostki = " sześciu"
                Case "7" : strWynikJednostki = " siedmiu"
                Case "8" : strWynikJednostki = " ośmiu"
                Case "9" : strWynikJednostki = " dziewięciu"
                Case Else : strWynikJednostki = ""
            End Select
        End If
        aafJednosciUlamek = strWynikJednostki
    End Function

    ''' <summary>
    ''' Ordinal day names for the 10th to the 19th.
    ''' </summary>
    Private Function aafDzienDJednosci(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Dni od dziesiątego do dziewiętnastego
        Dim strWynikDDzien As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "0" : strWynikDDzien = " dziesiąty"
                Case "1" : strWynikDDzien = " jedenasty"
                Case "2" : strWynikDDzien = " dwunasty"
                Case "3" : strWynikDDzien = " trzynasty"
                Case "4" : strWynikDDzien = " czternasty"
                Case "5" : strWynikDDzien = " piętnasty"
                Case "6" : strWynikDDzien = " szesnasty"
                Case "7" : strWynikDDzien = " siedemnasty"
                Case "8" : strWynikDDzien = " osiemnasty"
                Case "9" : strWynikDDzien = " dziewiętnasty"
                Case Else : strWynikDDzien = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikDDzien = " dziesiątego"
                Case "1" : strWynikDDzien = " jedenastego"
                Case "2" : strWynikDDzien = " dwunastego"
                Case "3" : strWynikDDzien = " trzynastego"
                Case "4" : strWynikDDzien = " czternastego"
                Case "5" : strWynikDDzien = " piętnastego"
                Case "6" : strWynikDDzien = " szesnastego"
                Case "7" : strWynikDDzien = " siedemnastego"
                Case "8" : strWynikDDzien = " osiemnastego"
                Case "9" : strWynikDDzien = " dziewiętnastego"
                Case Else : strWynikDDzien = ""
            End Select
        End If
        aafDzienDJednosci = strWynikDDzien
    End Function

    ''' <summary>
    ''' Ordinal units for days. 0 gives "", so round days (10, 20, 30) end with their tens word.
    ''' </summary>
    Private Function aafDzienJednosci(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Dni jako znaki pojedyncze z pominieciem zera
        Dim strWynikDzien As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "1" : strWynikDzien = " pierwszy"
                Case "2" : strWynikDzien = " drugi"
                Case "3" : strWynikDzien = " trzeci"
                Case "4" : strWynikDzien = " czwarty"
                Case "5" : strWynikDzien = " piąty"
                Case "6" : strWynikDzien = " szósty"
                Case "7" : strWynikDzien = " siódmy"
                Case "8" : strWynikDzien = " ósmy"
                Case "9" : strWynikDzien = " dziewiąty"
                Case Else : strWynikDzien = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "1" : strWynikDzien = " pierwszego"
                Case "2" : strWynikDzien = " drugiego"
                Case "3" : strWynikDzien = " trzeciego"
                Case "4" : strWynikDzien = " czwartego"
                Case "5" : strWynikDzien = " piątego"
                Case "6" : strWynikDzien = " szóstego"
                Case "7" : strWynikDzien = " siódmego"
                Case "8" : strWynikDzien = " ósmego"
                Case "9" : strWynikDzien = " dziewiątego"
                Case Else : strWynikDzien = ""
            End Select
        End If
        aafDzienJednosci = strWynikDzien
    End Function

    ''' <summary>
    ''' Month name in genitive for "01" to "12"; other values give "". Przypadek is not read, so the
    ''' form is the same for both cases.
    ''' </summary>
    Private Function aafMiesiac(ByVal strDziesiatki As String, _
    ByVal strJednostki As String, _
    ByVal Przypadek As Integer) As String
        Dim strWynikMiesiac As String = ""
        Dim intMiesiac As Integer
        Dim strMiesiac As String = ""

        intMiesiac = CType(strDziesiatki & strJednostki, Integer)

        If intMiesiac > 0 AndAlso intMiesiac <= 12 Then
            strMiesiac = CType(Choose(intMiesiac, _
                " stycznia", _
                " lutego", _
                " marca", _
                " kwietnia", _
                " maja", _
                " czerwca", _
                " lipca", _
                " sierpnia", _
                " września", _
                " października", _
                " listopada", _
                " grudnia"), String)

        End If
        strWynikMiesiac = strMiesiac

        aafMiesiac = strWynikMiesiac
    End Function

    ''' <summary>
    ''' Ordinal for a year that is a whole number of thousands.
    ''' </summary>
    Private Function aafRokTysiaceRowne(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Obsluga tysiacy dwutysieczny trzytysieczny itd.
        Dim strWynikRok As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "1" : strWynikRok = " tysięczny"
                Case "2" : strWynikRok = " dwutysięczny"
                Case "3" : strWynikRok = " trzytysięczny"
                Case "4" : strWynikRok = " czterotysięczny"
                Case "5" : strWynikRok = " pięciotysięczny"
                Case "6" : strWynikRok = " sześciotysięczny"
                Case "7" : strWynikRok = " siedmiotysięczny"
                Case "8" : strWynikRok = " ośmiotysięczny"
                Case "9" : strWynikRok = " dziewięciotysięczny"
                Case Else : strWynikRok = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "1" : strWynikRok = " tysięcznego"
                Case "2" : strWynikRok = " dwutysięcznego"
                Case "3" : strWynikRok = " trzytysięcznego"
                Case "4" : strWynikRok = " czterotysięcznego"
                Case "5" : strWynikRok = " pięciotysięcznego"
                Case "6" : strWynikRok = " sześciotysięcznego"
                Case "7" : strWynikRok = " siedmiotysięcznego"
                Case "8" : strWynikRok = " ośmiotysięcznego"
                Case "9" : strWynikRok = " dziewięciotysięcznego"
                Case Else : strWynikRok = ""
            End Select
        End If
        aafRokTysiaceRowne = strWynikRok
    End Function

    ''' <summary>
    ''' Cardinal thousands at the start of a year that continues; the words are the same for both
    ''' cases.
    ''' </summary>
    Private Function aafRokTysiaceNieRowne(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Tysiące w roku z dalszą częścią, np. dwa tysiące dwudziesty
        Dim strWynikRok As String = ""

        If Przypadek = 0 Or Przypadek = 1 Then
            Select Case strZnak
                Case "1" : strWynikRok = " tysiąc"
                Case "2" : strWynikRok = " dwa tysiące"
                Case "3" : strWynikRok = " trzy tysiące"
                Case "4" : strWynikRok = " cztery tysiące"
                Case "5" : strWynikRok = " pięć tysięcy"
                Case "6" : strWynikRok = " sześć tysięcy"
                Case "7" : strWynikRok = " siedem tysięcy"
                Case "8" : strWynikRok = " osiem tysięcy"
                Case "9" : strWynikRok = " dziewięć tysięcy"
                Case Else : strWynikRok = ""
            End Select
        End If
        aafRokTysiaceNieRowne = strWynikRok
    End Function

    ''' <summary>
    ''' Ordinal for round hundreds within a year.
    ''' </summary>
    Private Function aafRokSetkiRowne(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        'Setki w roku: setny, dwusetny, trzechsetny...
        Dim strWynikRok As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "1" : strWynikRok = " setny"
                Case "2" : strWynikRok = " dwusetny"
                Case "3" : strWynikRok = " trzechsetny"
                Case "4" : strWynikRok = " czterechsetny"
                Case "5" : strWynikRok = " pięćsetny"
                Case "6" : strWynikRok = " sześćsetny"
                Case "7" : strWynikRok = " siedemsetny"
                Case "8" : strWynikRok = " osiemsetny"
                Case "9" : strWynikRok = " dziewięćsetny"
                Case Else : strWynikRok = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "1" : strWynikRok = " setnego"
                Case "2" : strWynikRok = " dwusetnego"
                Case "3" : strWynikRok = " trzechsetnego"
                Case "4" : strWynikRok = " czterechsetnego"
                Case "5" : strWynikRok = " pięćsetnego"
                Case "6" : strWynikRok = " sześćsetnego"
                Case "7" : strWynikRok = " siedemsetnego"
                Case "8" : strWynikRok = " osiemsetnego"
                Case "9" : strWynikRok = " dziewięćsetnego"
                Case Else : strWynikRok = ""
            End Select
        End If
        aafRokSetkiRowne = strWynikRok
    End Function

    ''' <summary>
    ''' Ordinals from 10th to 19th for the last two digits of a year.
    ''' </summary>
    Private Function aafRokDJednosci(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        '' Lata od dziesiątego do dziewiętnastego
        Dim strWynikDRok As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "0" : strWynikDRok = " dziesiąty"
                Case "1" : strWynikDRok = " jedenasty"
                Case "2" : strWynikDRok = " dwunasty"
                Case "3" : strWynikDRok = " trzynasty"
                Case "4" : strWynikDRok = " czternasty"
                Case "5" : strWynikDRok = " piętnasty"
                Case "6" : strWynikDRok = " szesnasty"
                Case "7" : strWynikDRok = " siedemnasty"
                Case "8" : strWynikDRok = " osiemnasty"
                Case "9" : strWynikDRok = " dziewiętnasty"
                Case Else : strWynikDRok = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "0" : strWynikDRok = " dziesiątego"
                Case "1" : strWynikDRok = " jedenastego"
                Case "2" : strWynikDRok = " dwunastego"
                Case "3" : strWynikDRok = " trzynastego"
                Case "4" : strWynikDRok = " czternastego"
                Case "5" : strWynikDRok = " piętnastego"
                Case "6" : strWynikDRok = " szesnastego"
                Case "7" : strWynikDRok = " siedemnastego"
                Case "8" : strWynikDRok = " osiemnastego"
                Case "9" : strWynikDRok = " dziewiętnastego"
                Case Else : strWynikDRok = ""
            End Select
        End If
        aafRokDJednosci = strWynikDRok
    End Function

    ''' <summary>
    ''' Ordinal units of a year; 0 gives "".
    ''' </summary>
    Private Function aafRokJednosci(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' Jedności w roku
        Dim strWynikRok As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "1" : strWynikRok = " pierwszy"
                Case "2" : strWynikRok = " drugi"
                Case "3" : strWynikRok = " trzeci"
                Case "4" : strWynikRok = " czwarty"
                Case "5" : strWynikRok = " piąty"
                Case "6" : strWynikRok = " szósty"
                Case "7" : strWynikRok = " siódmy"
                Case "8" : strWynikRok = " ósmy"
                Case "9" : strWynikRok = " dziewiąty"
                Case Else : strWynikRok = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "1" : strWynikRok &= " pierwszego"
                Case "2" : strWynikRok &= " drugiego"
                Case "3" : strWynikRok &= " trzeciego"
                Case "4" : strWynikRok &= " czwartego"
                Case "5" : strWynikRok &= " piątego"
                Case "6" : strWynikRok &= " szóstego"
                Case "7" : strWynikRok &= " siódmego"
                Case "8" : strWynikRok &= " ósmego"
                Case "9" : strWynikRok &= " dziewiątego"
                Case Else : strWynikRok &= ""
            End Select
        End If
        aafRokJednosci = strWynikRok
    End Function

    ''' <summary>
    ''' Ordinal tens of a year for 20 to 90.
    ''' </summary>
    Private Function aafRokDziesiatki(ByVal strZnak As String, ByVal Przypadek As Integer) As String
        ' dwudziesty trzydziesty itd. we wszystkich przypadkach
        Dim strWynikRok As String = ""

        If Przypadek = 0 Then
            Select Case strZnak
                Case "2" : strWynikRok = " dwudziesty"
                Case "3" : strWynikRok = " trzydziesty"
                Case "4" : strWynikRok = " czterdziesty"
                Case "5" : strWynikRok = " pięćdziesiąty"
                Case "6" : strWynikRok = " sześćdziesiąty"
                Case "7" : strWynikRok = " siedemdziesiąty"
                Case "8" : strWynikRok = " osiemdziesiąty"
                Case "9" : strWynikRok = " dziewięćdziesiąty"
                Case Else : strWynikRok = ""
            End Select
        ElseIf Przypadek = 1 Then
            Select Case strZnak
                Case "2" : strWynikRok = " dwudziestego"
                Case "3" : strWynikRok = " trzydziestego"
                Case "4" : strWynikRok = " czterdziestego"
                Case "5" : strWynikRok = " pięćdziesiątego"
                Case "6" : strWynikRok = " sześćdziesiątego"
                Case "7" : strWynikRok = " siedemdziesiątego"
                Case "8" : strWynikRok = " osiemdziesiątego"
                Case "9" : strWynikRok = " dziewięćdziesiątego"
                Case Else : strWynikRok = ""
            End Select
        End If
        aafRokDziesiatki = strWynikRok
    End Function

    ''' <summary>
    ''' aafMianownikSetki gives the ordinal of a round-hundreds denominator agreeing with the
    ''' numerator: exactly 1 gives "-a" or "-ej", a last digit of 2-4 outside the teens in
    ''' nominative gives "-e", and anything else "-ych". So 1/100 gives "setna", 3/100 "setne" and
    ''' 12/100 "setnych".
    ''' </summary>
    Private Function aafMianownikSetki(ByVal strCyfraS As String, ByVal strLicznik As String, ByVal Przypadek As Integer) As String
        'setki w mianowniku ułamka
        Dim strWynikSetki As String = ""
        Dim licznikJednostki As String
        Dim licznikDziesiatki As String

        ' strLicznik must not be empty. Its only source is the numerator after aafKasowanieZer,
        ' which returns at least "0".
        licznikJednostki = strLicznik.Substring(strLicznik.Length - 1)
        If (strLicznik.Length > 1) Then
            licznikDziesiatki = strLicznik.Substring(strLicznik.Length - 2, 1)
        Else
            licznikDziesiatki = "0"
        End If

        Dim strSetkaMianownikaSkladnik As String

        Select Case strCyfraS
            Case "1" : strSetkaMianownikaSkladnik = " setn"
            Case "2" : strSetkaMianownikaSkladnik = " dwusetn"
            Case "3" : strSetkaMianownikaSkladnik = " trzechsetn"
            Case "4" : strSetkaMianownikaSkladnik = " czterechsetn"
            Case "5" : strSetkaMianownikaSkladnik = " pięćsetn"
            Case "6" : strSetkaMianownikaSkladnik = " sześćsetn"
            Case "7" : strSetkaMianownikaSkladnik = " siedemsetn"
            Case "8" : strSetkaMianownikaSkladnik = " osiemsetn"
            Case "9" : strSetkaMianownikaSkladnik = " dziewięćsetn"
            Case Else : strSetkaMianownikaSkladnik = ""
        End Select

        If Przypadek = 0 Then
            If strSetkaMianownikaSkladnik <> "" And _
            strLicznik.Length = 1 And strLicznik = "1" Then

                strSetkaMianownikaSkladnik &= "a"

            ElseIf strSetkaMianownikaSkladnik <> "" And _
            licznikDziesiatki <> "1" And _
            (licznikJednostki = "2" Or licznikJednostki = "3" Or licznikJednostki = "4") Then

                strSetkaMianownikaSkladnik &= "e"

            ElseIf strSetkaMianownikaSkladnik <> "" Then

                strSetkaMianownikaSkladnik &= "ych"

            End If
        Else
            If strSetkaMianownikaSkladnik <> "" And strLicznik.Length = 1 And strLicznik = "1" Then
                strSetkaMianownikaSkladnik &= "ej"
            ElseIf strSetkaMianownikaSkladnik <> "" Then
                strSetkaMianownikaSkladnik &= "ych"
            End If
        End If

        strWynikSetki = strSetkaMianownikaSkladnik

        aafMianownikSetki = strWynikSetki
    End Function

    ''' <summary>
    ''' Ordinal units of a denominator with the same agreement rules. "drug" takes "-ie", "-ich" or
    ''' "-iej", and "trzeci" takes "-ch": 1/2 gives "druga", 3/2 "drugie", 5/3 "trzecich", and 1/3
    ''' in genitive "trzeciej".
    ''' </summary>
    Private Function aafMianownikJednosci(ByVal strCyfraJ As String, ByVal strLicznik As String, ByVal Przypadek As Integer) As String
        ' Jednosci jako znaki pojedyncze
        Dim strWynikJedn As String = ""

        Dim licznikJednostki As String
        Dim licznikDziesiatki As String

        licznikJednostki = strLicznik.Substring(strLicznik.Length - 1)
        If (strLicznik.Length > 1) Then
            licznikDziesiatki = strLicznik.Substring(strLicznik.Length - 2, 1)
        Else
            licznikDziesiatki = "0"
        End If

        Dim strJednostkaMianownikaSkladnik As String

        Select Case strCyfraJ
            Case "1" : strJednostkaMianownikaSkladnik = " pierwsz"
            Case "2" : strJednostkaMianownikaSkladnik = " drug"
            Case "3" : strJednostkaMianownikaSkladnik = " trzeci"
            Case "4" : strJednostkaMianownikaSkladnik = " czwart"
            Case "5" : strJednostkaMianownikaSkladnik = " piąt"
            Case "6" : strJednostkaMianownikaSkladnik = " szóst"
            Case "7" : strJednostkaMianownikaSkladnik = " siódm"
            Case "8" : strJednostkaMianownikaSkladnik = " ósm"
            Case "9" : strJednostkaMianownikaSkladnik = " dziewiąt"
            Case Else : strJednostkaMianownikaSkladnik = ""
        End Select

        If Przypadek = 0 Then
            If strJednostkaMianownikaSkladnik <> "" And strLicznik.Length = 1 And strLicznik = "1" Then
                strJednostkaMianownikaSkladnik &= "a"
            ElseIf strJednostkaMianownikaSkladnik <> "" And licznikDziesiatki <> "1" And (licznikJednostki = "2" Or licznikJednostki = "3" Or licznikJednostki = "4") Then
                If strJednostkaMianownikaSkladnik = " drug" Then
                    strJednostkaMianownikaSkladnik &= "ie"
                Else
                    strJednostkaMianownikaSkladnik &= "e"
                End If
            ElseIf strJednostkaMianownikaSkladnik <> "" Then
                If strJednostkaMianownikaSkladnik = " drug" Then
                    strJednostkaMianownikaSkladnik &= "ich"
                ElseIf strJednostkaMianownikaSkladnik = " trzeci" Then
                    strJednostkaMianownikaSkladnik &= "ch"
                Else
                    strJednostkaMianownikaSkladnik &= "ych"
                End If
            End If
        Else
            If strJednostkaMianownikaSkladnik <> "" And strLicznik.Length = 1 And strLicznik = "1" Then
                If strJednostkaMianownikaSkladnik = " drug" Then
                    strJednostkaMianownikaSkladnik &= "i"
                End If
                strJednostkaMianownikaSkladnik &= "ej"
            ElseIf strJednostkaMianownikaSkladnik <> "" Then
                If strJednostkaMianownikaSkladnik = " drug" Then
                    strJednostkaMianownikaSkladnik &= "ich"
                ElseIf strJednostkaMianownikaSkladnik = " trzeci" Then
                    strJednostkaMianownikaSkladnik &= "ch"
                Else
                    strJednostkaMianownikaSkladnik &= "ych"
                End If
            End If
        End If

        strWynikJedn = strJednostkaMianownikaSkladnik

        aafMianownikJednosci = strWynikJedn
    End Function

    ''' <summary>
    ''' Ordinals 10th to 19th for denominators, with the same agreement: 1/12 gives "dwunasta" and
    ''' 3/12 "dwunaste".
    ''' </summary>
    Private Function aafMianownikDJednosci(ByVal strCyfraJ As String, ByVal strLicznik As String, ByVal Przypadek As Integer) As String
        '  liczby od dziesięciu do dziewiętnastu w mianowniku ułamka
        Dim strWynikDJedn As String = ""

        Dim licznikJednostki As String
        Dim licznikDziesiatki As String

        licznikJednostki = strLicznik.Substring(strLicznik.Length - 1)
        If (strLicznik.Length > 1) Then
            licznikDziesiatki = strLicznik.Substring(strLicznik.Length - 2, 1)
        Else
            licznikDziesiatki = "0"
        End If

        Dim strDJednostkaMianownikaSkladnik As String

        Select Case strCyfraJ
            Case "0" : strDJednostkaMianownikaSkladnik = " dziesiąt"
            Case "1" : strDJednostkaMianownikaSkladnik = " jedenast"
            Case "2" : strDJednostkaMianownikaSkladnik = " dwunast"
            Case "3" : strDJednostkaMianownikaSkladnik = " trzynast"
            Case "4" : strDJednostkaMianownikaSkladnik = " czternast"
            Case "5" : strDJednostkaMianownikaSkladnik = " piętnast"
            Case "6" : strDJednostkaMianownikaSkladnik = " szesnast"
            Case "7" : strDJednostkaMianownikaSkladnik = " siedemnast"
            Case "8" : strDJednostkaMianownikaSkladnik = " osiemnast"
            Case "9" : strDJednostkaMianownikaSkladnik = " dziewiętnast"
            Case Else : strDJednostkaMianownikaSkladnik = ""
        End Select

        If Przypadek = 0 Then
            If strDJednostkaMianownikaSkladnik <> "" And _
            (strLicznik.Length = 1 And strLicznik = "1") Then

                strDJednostkaMianownikaSkladnik &= "a"

            ElseIf strDJednostkaMianownikaSkladnik <> "" And _
            (licznikDziesiatki <> "1") And _
            (licznikJednostki = "2" Or licznikJednostki = "3" Or licznikJednostki = "4") Then

                strDJednostkaMianownikaSkladnik &= "e"

            ElseIf strDJednostkaMianownikaSkladnik <> "" Then

                strDJednostkaMianownikaSkladnik &= "ych"

            End If
        Else

            If strDJednostkaMianownikaSkladnik <> "" And (strLicznik.Length = 1 And strLicznik = "1") Then
                strDJednostkaMianownikaSkladnik &= "ej"
            ElseIf strDJednostkaMianownikaSkladnik <> "" Then
                strDJednostkaMianownikaSkladnik &= "ych"
            End If

        End If

        strWynikDJedn = strDJednostkaMianownikaSkladnik

        aafMianownikDJednosci = strWynikDJedn
    End Function

    ''' <summary>
    ''' Ordinal tens for denominators: 1/20 gives "dwudziesta" and 5/20 "dwudziestych".
    ''' </summary>
    Private Function aafMianownikDziesiatki(ByVal strCyfraD As String, ByVal strLicznik As String, ByVal Przypadek As Integer) As String
        '  Dziesiatki w mianowniku ułamka
        Dim strWynikDziesiatki As String = ""

        Dim licznikJednostki As String
        Dim licznikDziesiatki As String

        licznikJednostki = strLicznik.Substring(strLicznik.Length - 1)
        If (strLicznik.Length > 1) Then
            licznikDziesiatki = strLicznik.Substring(strLicznik.Length - 2, 1)
        Else
            licznikDziesiatki = "0"
        End If


        Dim strDziesMianSkladnik As String

        Select Case strCyfraD
            Case "2" : strDziesMianSkladnik = " dwudziest"
            Case "3" : strDziesMianSkladnik = " trzydziest"
            Case "4" : strDziesMianSkladnik = " czterdziest"
            Case "5" : strDziesMianSkladnik = " pięćdziesiąt"
            Case "6" : strDziesMianSkladnik = " sześćdziesiąt"
            Case "7" : strDziesMianSkladnik = " siedemdziesiąt"
            Case "8" : strDziesMianSkladnik = " osiemdziesiąt"
            Case "9" : strDziesMianSkladnik = " dziewięćdziesiąt"
            Case Else : strDziesMianSkladnik = ""
        End Select

        If Przypadek = 0 Then
            If strDziesMianSkladnik <> "" And strLicznik.Length = 1 And strLicznik = "1" Then

                strDziesMianSkladnik &= "a"

            ElseIf strDziesMianSkladnik <> "" And _
            licznikDziesiatki <> "1" And _
            (licznikJednostki = "2" Or licznikJednostki = "3" Or licznikJednostki = "4") Then

                strDziesMianSkladnik &= "e"

            ElseIf strDziesMianSkladnik <> "" Then

                strDziesMianSkladnik &= "ych"

            End If
        Else

            If strDziesMianSkladnik <> "" And strLicznik.Length = 1 And strLicznik = "1" Then
                strDziesMianSkladnik &= "ej"
            ElseIf strDziesMianSkladnik <> "" Then
                strDziesMianSkladnik &= "ych"
            End If

        End If

        strWynikDziesiatki = strDziesMianSkladnik
        aafMianownikDziesiatki = strWynikDziesiatki
    End Function

    ''' <summary>
    ''' Prefix for a thousands or millions denominator from its units digit ("dwu" in
    ''' "dwutysięczna"). 1 gives "", and only case 0 produces text; every call in this class passes
    ''' 0.
    ''' </summary>
    Private Function aafMianownikMilionTys(ByVal strCyfraT As String, ByVal Przypadek As Integer) As String
        ' Tysiace i miliony w mianowniku nie dziesietnym     
        Dim strMiliony As String = ""
        Dim strWynikMilionTys As String = ""

        If Przypadek = 0 Then
            Select Case strCyfraT
                Case "1" : strMiliony = ""
                Case "2" : strMiliony = " dwu"
                Case "3" : strMiliony = " trzy"
                Case "4" : strMiliony = " cztero"
                Case "5" : strMiliony = " pięcio"
                Case "6" : strMiliony = " sześcio"
                Case "7" : strMiliony = " siedmio"
                Case "8" : strMiliony = " ośmio"
                Case "9" : strMiliony = " dziewięcio"
                Case Else : strMiliony = ""
            End Select
        End If

        strWynikMilionTys = strMiliony

        aafMianownikMilionTys = strWynikMilionTys
    End Function

    ''' <summary>
    ''' Tens prefixes for thousands and millions denominators, such as "dwudziesto" in
    ''' "dwudziestotysięczna".
    ''' </summary>
    Private Function aafMianownikDziesiatkiMilionTys(ByVal strCyfraDT As String, ByVal Przypadek As Integer) As String
        ' Dziesiątki przy tysiącach i milionach w mianowniku
        Dim dziesiatkiMlnTys As String = ""
        Dim strWynikDziesiatki As String = ""

        If Przypadek = 0 Then
            Select Case strCyfraDT
                Case "2" : dziesiatkiMlnTys = " dwudziesto"
                Case "3" : dziesiatkiMlnTys = " trzydziesto"
                Case "4" : dziesiatkiMlnTys = " czterdziesto"
                Case "5" : dziesiatkiMlnTys = " pięćdziesięcio"
                Case "6" : dziesiatkiMlnTys = " sześćdziesięcio"
                Case "7" : dziesiatkiMlnTys = " siedemdziesięcio"
                Case "8" : dziesiatkiMlnTys = " osiemdziesięcio"
                Case "9" : dziesiatkiMlnTys = " dziewięćdziesięcio"
                Case Else : dziesiatkiMlnTys = ""
            End Select
        End If
        strWynikDziesiatki = dziesiatkiMlnTys
        aafMianownikDziesiatkiMilionTys = strWynikDziesiatki
    End Function

    ''' <summary>
    ''' Teen prefixes for thousands and millions denominators, such as "jedenasto" in
    ''' "jedenastotysięczna".
    ''' </summary>
    Private Function aafMianownikDMilionTys(ByVal strCyfraDT As String, ByVal Przypadek As Integer) As String
        ' Liczby od dziesięciu do dziewiętnastu przy tysiącach i milionach w mianowniku
        Dim strWyniki As String = ""
        Dim strDziesMiliony As String = ""

        If Przypadek = 0 Then
            Select Case strCyfraDT
                Case "0" : strDziesMiliony = " dziesięcio"
                Case "1" : strDziesMiliony = " jedenasto"
                Case "2" : strDziesMiliony = " dwunasto"
                Case "3" : strDziesMiliony = " trzynasto"
                Case "4" : strDziesMiliony = " czternasto"
                Case "5" : strDziesMiliony = " piętnasto"
                Case "6" : strDziesMiliony = " szesnasto"
                Case "7" : strDziesMiliony = " siedemnasto"
                Case "8" : strDziesMiliony = " osiemnasto"
                Case "9" : strDziesMiliony = " dziewiętnasto"
                Case Else : strDziesMiliony = ""
            End Select
        End If
        strWyniki = strDziesMiliony
        aafMianownikDMilionTys = strWyniki
    End Function

    ''' <summary>
    ''' aafKoncowka returns the unit word that follows a number, inflected by the number's last two
    ''' digits and the case. It covers the integer part (CALKOWITA) and the fractional part
    ''' (DZIESIETNA); other elements give "".
    ''' </summary>
    Private Function aafKoncowka(ByVal strLiczba As String, ByVal eElementLiczby As enuElement, ByVal Przypadek As modEdytorTekstow.enuPrzypadek, ByVal eTypLiczby As modEdytorTekstow.enuUslugaEdytorTyp) As String

        ' funkcja obsługuje odmianę końcówek w zależności od elementu i typu liczby
        Dim strWynik As String = ""
        Dim intLiczbaZnakow As Integer = 0
        Dim strZnaki As String = ""
        Dim strDwa_dwa As String = ""

        ' Money drops leading zeros, so "05" groszy compares as 5. Areas, volumes, fractions and
        ' percents keep the digits as given, so the digit count below still names the fraction
        ' order. Other types trim trailing zeros of fractions and leading zeros of integers.
        Select Case eTypLiczby
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                strLiczba = aafKasowanieZer(strLiczba, "poczatek")
            Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, modEdytorTekstow.enuUslugaEdytorTyp.Obszar, modEdytorTekstow.enuUslugaEdytorTyp.Kubatura, modEdytorTekstow.enuUslugaEdytorTyp.Ulamek, modEdytorTekstow.enuUslugaEdytorTyp.Procenty
            Case Else
                If eElementLiczby = enuElement.DZIESIETNA Then
                    strLiczba = aafKasowanieZer(strLiczba, "koniec")
                Else
                    strLiczba = aafKasowanieZer(strLiczba, "poczatek")
                End If
        End Select

        intLiczbaZnakow = strLiczba.Length ''Pobranie całkowitej liczby znaków w liczbie

        ' pobranie ostatniej i przedostatniej cyfry
        If intLiczbaZnakow > 0 Then
            ' The last digit (strZnaki) and the one before it (strDwa_dwa) drive the choice; a
            ' missing digit is "".
            strZnaki = strLiczba.Substring(intLiczbaZnakow - 1, 1)
        Else
            strZnaki = ""
        End If

        If intLiczbaZnakow > 1 Then
            strDwa_dwa = strLiczba.Substring(intLiczbaZnakow - 2, 1)
        Else
            strDwa_dwa = ""
        End If

        ' Obsługa wyjątków
        If eElementLiczby = enuElement.CALKOWITA Then
            ' Exactly 1 takes the singular ("złoty", genitive "złotego"); "euro" never changes.
            If strLiczba = "1" Then ''wyjątek jeden
                Select Case eTypLiczby
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : strWynik = CType(Choose(CInt(Przypadek) + 1, " złoty", " złotego"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd : strWynik = CType(Choose(CInt(Przypadek) + 1, " dolar amerykański", " dolara amerykańskiego"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : strWynik = " euro"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : strWynik = CType(Choose(CInt(Przypadek) + 1, " frank szwajcarski", " franka szwajcarskiego"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia : strWynik = CType(Choose(CInt(Przypadek) + 1, " metr kwadratowy", " metra kwadratowego"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura : strWynik = CType(Choose(CInt(Przypadek) + 1, " metr sześcienny", " metra sześciennego"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar : strWynik = CType(Choose(CInt(Przypadek) + 1, " hektar", " hektara"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty : strWynik = CType(Choose(CInt(Przypadek) + 1, " procent", " procenta"), String)
                    Case Else : strWynik = ""
                End Select
            ElseIf strDwa_dwa <> "1" And (strZnaki = "2" Or strZnaki = "3" Or strZnaki = "4") And Przypadek = modEdytorTekstow.enuPrzypadek.Mianownik Then
                ' A last digit of 2-4 outside the teens, in nominative, takes the plural ("złote",
                ' "metry kwadratowe"). Everything else takes the genitive plural, so 12 and 25
                ' give "złotych" while 22 gives "złote"; "procent" stays the same.
                Select Case eTypLiczby
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : strWynik = " złote"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd : strWynik = " dolary amerykańskie"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : strWynik = " euro"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : strWynik = " franki szwajcarskie"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia : strWynik = " metry kwadratowe"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura : strWynik = " metry sześcienne"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar : strWynik = " hektary"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty : strWynik = " procent"
                    Case Else : strWynik = ""
                End Select
            Else
                Select Case eTypLiczby
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : strWynik = " złotych"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd : strWynik = " dolarów amerykańskich"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : strWynik = " euro"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : strWynik = " franków szwajcarskich"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia : strWynik = " metrów kwadratowych"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura : strWynik = " metrów sześciennych"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar : strWynik = " hektarów"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty : strWynik = " procent"
                    Case Else : strWynik = ""
                End Select
            End If
        ElseIf eElementLiczby = enuElement.DZIESIETNA Then

            ' Leading zeros are dropped only now, after the digit count was taken, so an area
            ' fraction "05" still counts as two digits (hundredths) while comparing as 5.
            strLiczba = aafKasowanieZer(strLiczba, "poczatek")

            If strLiczba = "1" Then

                Select Case eTypLiczby
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : strWynik = CType(Choose(CInt(Przypadek) + 1, " grosz", " grosza"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : strWynik = CType(Choose(CInt(Przypadek) + 1, " cent", " centa"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : strWynik = CType(Choose(CInt(Przypadek) + 1, " centym", " centyma"), String)
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar : strWynik = CType(Choose(CInt(Przypadek) + 1, " ar", " ara"), String)
                    Case Else
                        ' Fractions other than money take the feminine ordinal of the digit count:
                        ' 1 digit gives "dziesiąt", 2 "setn", up to 8 "stumilionow". So "01" m²
                        ' gives " setna".
                        strWynik = CType(Choose(intLiczbaZnakow, " dziesiąt", " setn", " tysięczn", " dziesięciotysięczn", " stutysięczn", " milionow", " dziesięciomilionow", " stumilionow"), String)
                        strWynik &= CType(Choose(CInt(Przypadek) + 1, "a", "ej"), String)
                End Select

            ElseIf strDwa_dwa <> "1" And (strZnaki = "2" Or strZnaki = "3" Or strZnaki = "4") And Przypadek = modEdytorTekstow.enuPrzypadek.Mianownik Then
                Select Case eTypLiczby
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : strWynik = " grosze"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : strWynik = " centy"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : strWynik = " centymy"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar : strWynik = " ary"
                    Case Else
                        strWynik = CType(Choose(intLiczbaZnakow, " dziesiąte", " setne", " tysięczne", " dziesięciotysięczne", " stutysięczne", " milionowe", " dziesięciomilionowe", " stumilionowe"), String)
                End Select
            Else
                Select Case eTypLiczby
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl : strWynik = " groszy"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                    modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro : strWynik = " centów"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf : strWynik = " centymów"
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar : strWynik = " arów"
                    Case Else
                        strWynik = CType(Choose(intLiczbaZnakow, " dziesiątych", " setnych", " tysięcznych", " dziesięciotysięcznych", " stutysięcznych", " milionowych", " dziesięciomilionowych", " stumilionowych"), String)
                End Select
            End If
        End If

        ' Areas, volumes and percents add the unit in genitive after the fraction ending, so
        ' "0,05" m² reads "zero i pięć setnych metra kwadratowego". Other currencies get nothing
        ' here because their subunit word already names them.
        If eElementLiczby = enuElement.DZIESIETNA And Not eTypLiczby = modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl And strWynik <> "" Then
            Select Case eTypLiczby
                Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia : strWynik &= " metra kwadratowego"
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura : strWynik &= " metra sześciennego"
                Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty : strWynik &= " procenta"
                Case Else : strWynik &= ""
            End Select
        End If

        aafKoncowka = strWynik

    End Function

End Class
