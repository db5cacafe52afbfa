''' -----------------------------------------------------------------------------
''' Project	 : Kalkulator wyrażeń w ONP
''' Class	 : clsONP.vb
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Rozwiązanie problemu przetwarzania wyrażeń algebraicznych można oprzeć o 
''' operację na stosie. Wyrażenia w ONP nie trzeba nawiasować, ponieważ kolejność
''' wykonywania rachunków wynika z samej notacji (od lewej do prawej), dlatego 
''' można ograniczyć się do cyfr i operatorów arytmetycznych.
''' </summary>
''' -----------------------------------------------------------------------------
Friend Class clsONP
    ''' <summary>
    ''' Selects how expressions are evaluated and printed. Ulamkowy is the only mode that accepts
    ''' "/" in the input. In that mode fFormatujWynik leaves results as reduced a/b fractions.
    ''' Walutowy prints results with IDS_WALUTA and Matematyczny prints plain Decimal.ToString. The
    ''' mode also sets the length limits for ZAOKR arguments and decides whether ":" reduces its
    ''' fraction.
    ''' </summary>
    Friend Enum enuTrybPracy
        Ulamkowy = 1
        Matematyczny
        Walutowy
    End Enum

    ''' <summary>
    ''' Rounding kinds used by aafZaokraglenie: Brak keeps the value, Walutowe rounds half to even,
    ''' Gora takes the ceiling and Dol the floor, at the requested number of places. The third
    ''' argument of the ZAOKR expression function is cast straight to this enum. So 0 to 3 select
    ''' these kinds, and any other integer falls into Case Else and leaves the number unchanged.
    ''' </summary>
    Friend Enum enuTypZaokr
        Brak = 0
        Walutowe = 1
        Gora
        Dol
    End Enum

#Region " Declarations "

    ''' <summary>
    ''' Custom numeric format for Walutowy results: digit grouping, at least one integer digit and
    ''' exactly two decimals, so 1234.5 prints as 1,234.50 in a culture with comma grouping and a
    ''' point decimal. Because of this, every intermediate result in Walutowy mode is cut to two
    ''' decimals.
    ''' </summary>
    Private Const IDS_WALUTA As String = "#,###,###,##0.00"

#End Region

#Region " Private variables "

    ''' <summary>Tryb pracy kalkulatora</summary>
    Private eTrybPracy As enuTrybPracy = clsONP.enuTrybPracy.Walutowy
    ''' <summary>
    ''' Error text shared by every step of one evaluation. aafObliczWyrazenie clears it at the
    ''' start, and helpers mostly write only while it is still empty, so Blad reports the first
    ''' message of a run. Once it is non-empty, aafObliczWyrazenie skips its remaining steps and
    ''' returns "". Nested argument evaluation calls aafObliczWyrazenie again, which clears it too,
    ''' so fZamianaInfix saves and restores it around that call.
    ''' </summary>
    Private strError As String = ""

#End Region

#Region " Properties "
    ''' <summary>
    ''' Mode read by fZamianaInfix, fWyliczONP, fDzialanie and fFormatujWynik. Changing it also
    ''' changes the text that aafSiD gets back from its internal aafObliczWyrazenie calls, since
    ''' those results are formatted according to this mode.
    ''' </summary>
    Friend Property TrybPracy() As enuTrybPracy
        Get
            Return eTrybPracy
        End Get
        Set(ByVal intTrybPracy As enuTrybPracy)
            eTrybPracy = intTrybPracy
        End Set
    End Property

    ''' <summary>
    ''' Komunikat ostatniego błędu
    ''' </summary>
    Friend ReadOnly Property Blad() As String
        Get
            ' An empty string means the last aafObliczWyrazenie run finished without error; the
            ' SiD calculation also copies this text into the clsException it raises.
            Return strError
        End Get
    End Property

#End Region

#Region " Methods "
    ''' <summary>
    ''' Obliczanie wyrażenia matematycznego
    ''' </summary>
    ''' <param name="strWyrazenie">Wyrażenie matematyczne</param>
    ''' <returns>Wynik po obliczeniu wyrażenia</returns>
    Friend Function aafObliczWyrazenie(ByVal strWyrazenie As String) As String
        ' The result stays "" unless every step succeeds; callers must check Blad, because an
        ' evaluation error yields "" rather than an exception.
        Dim strWynik As String = ""

        ' Exceptions raised below are rethrown as a plain Exception with the same message and the
        ' original as InnerException; the private helpers follow the same pattern.
        Try
            ' ONP text produced by fZamianaInfix: tokens separated by single spaces, e.g. 2*(3+4)
            ' becomes 2 3 4 + *.
            Dim strWyrazenieONP As String = ""
            ' Wynik obliczeń
            ' Wynik procesu zamiany notacji
            strError = "" ' Ostatni komunikat błędu

            '1. Formatowanie wejściowego wyrażenia
            strWyrazenie = fFormatujWyrazenie(strWyrazenie)

            ' Sprawdzanie poprawności wyrażenia: ułamki tylko w trybie ułamkowym
            If (strWyrazenie.IndexOf("/") <> -1) And (eTrybPracy <> clsONP.enuTrybPracy.Ulamkowy) And (strError = "") Then
                ' Any "/" left after whitespace removal is refused outside Ulamkowy mode, and the
                ' conversion and evaluation steps below are then skipped.
                strError = "Aby obliczyć ułamki zmień tryb pracy kalkulatora na ułamkowy"
            End If

            ' Every "/" becomes the division operator ":", so a typed fraction such as 3/4 is
            ' parsed as 3:4. In Ulamkowy mode fDzialanie reduces that division back to the
            ' fraction 3/4; in the other modes the check above has already set an error.
            strWyrazenie = strWyrazenie.Replace("/", ":")

            '2. Zamiana z notacji infix (tradycyjnej) na notację ONP
            If strError = "" Then strWyrazenieONP = fZamianaInfix(strWyrazenie)

            '3. Wyliczenie wyniku wyrażenia ONP
            If strError = "" Then strWynik = fWyliczONP(strWyrazenieONP)
            'Czyszczenie wyniku w razie wystąpienia błędu
            If strError <> "" Then strWynik = ""

            '4. Zwracanie wyniku
            aafObliczWyrazenie = strWynik
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Obliczanie wartości usług notarialnych (stawka netto)
    ''' </summary>
    ''' <param name="intIloscSztuk">Ilość kserokopii</param>
    ''' <param name="intIloscStron">Ilość stron</param>
    ''' <returns>Kwota netto kserokopii</returns>
    Friend Function aafWypisyNetto(ByVal intIloscSztuk As Integer, ByVal intIloscStron As Integer) As Decimal
        Dim decSuma As Decimal = 0
        ' A parameter object is created and filled by aafSqlLoad on every call before
        ' aapWypisKwota is read; the same load-then-read order appears in each method below that
        ' creates one.
        Dim oParametryKalkulatorRej As New clsParametryKalkulatorRej

        oParametryKalkulatorRej.aafSqlLoad()

        'Koszt wypisów netto
        decSuma = clsMath.aafMulCurrency(oParametryKalkulatorRej.aapWypisKwota.atrWartosc, intIloscStron, 2)
        ' The per-page amount is first combined with the page count, then that subtotal with the
        ' number of copies, each time through aafMulCurrency with 2 as its last argument.
        decSuma = clsMath.aafMulCurrency(decSuma, intIloscSztuk, 2)

        Return decSuma
    End Function

    ''' <summary>
    ''' Obliczanie wartości taksy notarialnej
    ''' </summary>
    ''' <param name="decPodstawa">Podstawa naliczania taksy</param>
    ''' <param name="decCzesc">Część taksy</param>
    ''' <param name="bln1GrupaPodatkowa">1 grupa podatkowa z SiD otrzymuje obniżenie taksy</param>
    ''' <returns>Wartość taksy notarialnej</returns>
    ''' <remarks>Dane w tabeli mogą być aktualizowanie przez administratora</remarks>
    Friend Function aafTaksa(ByVal decPodstawa As Decimal, ByVal decCzesc As String, ByVal bln1GrupaPodatkowa As Boolean) As Decimal
        ' The result stays 0 when no bracket matches decPodstawa. Otherwise the amount is built in
        ' stages: the bracket formula, then the cap (last bracket only), then multiplication by
        ' decCzesc, and finally the configured rounding.
        Dim decWartosc As Decimal
        Dim decKwotaTaksy As Decimal = 0
        Dim oStawki As New clsStawkiTaksyNotarialnej
        Dim oPodstawa As Decimal
        Dim decTaksaNadwyzka As Decimal
        Dim oStawka As clsStawkaTaksyNotarialnej

        decWartosc = 0

        'Wyszukanie wartości procentowej dla podanej sumy kapitalizacji
        oStawka = oStawki.aapItemByKwota(decPodstawa)

        ' aapItemByKwota can return Nothing when no bracket covers the base; everything below is
        ' then skipped and 0 is returned.
        If Not IsNothing(oStawka) Then
            If oStawka.aapDolnaGranica <= 0 Then
                'Dolna granica 0 lub mniej oznacza stawkę stałą
                decKwotaTaksy = oStawka.aapStawkaMax
            Else
                ' The last bracket is recognised by an upper bound at or above this fixed literal;
                ' only that bracket receives the group-dependent cap below.
                If oStawka.aapGornaGranica >= 79228162514264337593543950334D Then
                    'Ostatni przedział oznacza stawkę procentową
                    decKwotaTaksy = oStawka.aapStawkaMax
                    ' Worked example: lower bound 10000, aapStawkaMax 500, aapProcOdNadwyzki 0.01
                    ' and base 30000 give 500 + 20000 × 0.01 = 700.
                    oPodstawa = decPodstawa - oStawka.aapDolnaGranica
                    decTaksaNadwyzka = oPodstawa * oStawka.aapProcOdNadwyzki
                    decKwotaTaksy += decTaksaNadwyzka

                    ' The cap is applied before decCzesc and before rounding. With the flag set, a
                    ' computed 9000 becomes 7500, and a part of 0.5 then gives 3750.
                    If bln1GrupaPodatkowa = True Then
                        'Dla I grupy podatkowej górna granica to 7.500 zł
                        If decKwotaTaksy > 7500 Then decKwotaTaksy = 7500
                    Else
                        'Górna granica podstawa dla II i III grupy podatkowej to  16.770zł
                        If decKwotaTaksy > 16770 Then decKwotaTaksy = 16770
                    End If
                Else
                    'Stawka stała na poziomie stawki stałej oraz stawki procentowej od nadwyżki ponad dolną
                    'granicę przedziału
                    decKwotaTaksy = oStawka.aapStawkaMax
                    ' Middle brackets use the same fixed-plus-percentage formula as the last one
                    ' but without any cap.
                    oPodstawa = decPodstawa - oStawka.aapDolnaGranica
                    decTaksaNadwyzka = oPodstawa * oStawka.aapProcOdNadwyzki
                    decKwotaTaksy += decTaksaNadwyzka
                End If
            End If
            'Zastosowanie części taksy
            decKwotaTaksy *= decCzesc
            ' Parameters are loaded only after the amount is computed; only the rounding setting
            ' aapZaokrTaksa is read from them.
            Dim oParametryKalkulatorRej As New clsParametryKalkulatorRej
            oParametryKalkulatorRej.aafSqlLoad()

            ' GROSZE_* round to two places and ZLOTE_* to whole units; WALUTOWE rounds half to
            ' even, GORA up and DOL down. Any other stored value leaves the amount unrounded.
            ' Example: 1930.456 with GROSZE_GORA gives 1930.46, and with ZLOTE_DOL gives 1930.
            Select Case oParametryKalkulatorRej.aapZaokrTaksa.atrWartosc
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_WALUTOWE
                    decKwotaTaksy = aafZaokraglenie(decKwotaTaksy, 2, clsONP.enuTypZaokr.Walutowe)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_GORA
                    decKwotaTaksy = aafZaokraglenie(decKwotaTaksy, 2, clsONP.enuTypZaokr.Gora)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_DOL
                    decKwotaTaksy = aafZaokraglenie(decKwotaTaksy, 2, clsONP.enuTypZaokr.Dol)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_WALUTOWE
                    decKwotaTaksy = aafZaokraglenie(decKwotaTaksy, 0, clsONP.enuTypZaokr.Walutowe)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_GORA
                    decKwotaTaksy = aafZaokraglenie(decKwotaTaksy, 0, clsONP.enuTypZaokr.Gora)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_DOL
                    decKwotaTaksy = aafZaokraglenie(decKwotaTaksy, 0, clsONP.enuTypZaokr.Dol)
            End Select
        End If
        decWartosc = decKwotaTaksy
        Return decWartosc
    End Function

    ''' <summary>
    ''' Obliczanie wysokości kwoty hipotetycznego protestu weksla
    ''' </summary>
    ''' <param name="decWartosc">Wartość weksla</param>
    ''' <returns>Kalkulowanie wartości hipotetycznego protestu weksla</returns>
    ''' <remarks>Dane w tabeli mogą być aktualizowane przez administratora 
    ''' za wyjątkiem stałych.</remarks>
    Friend Function aafKwotaProtestu(ByVal decWartosc As Decimal) As Decimal
        Dim decDodatek As Decimal = 0
        Dim decWartoscProcent As Decimal = 0

        'Koszt ogłoszenia
        'Stała kwota do 1000 zl. Dla kwot powyżej 1000 zł.
        '5 zł oraz 0,5% od nadwyżki powyżej 1.000 zł.

        If decWartosc > 0 Then
            ' Values in the range above 0 up to 1000 cost a flat 5; zero and negative values fall
            ' through to the final Return 0.
            If decWartosc <= 1000 Then
                Return 5
            Else
                'Kwota 5 zl plus 0,5% od nadwyzki.
                decWartoscProcent = CDec((decWartosc - 1000) * 0.005)
                ' The 0.005 literal above is a Double, so the percentage is computed in Double and
                ' brought back with CDec before it goes through aafMulCurrency with 2 as its last
                ' argument.
                decWartoscProcent = clsMath.aafMulCurrency(decWartoscProcent, 1, 2)
                ' The total is capped at 2500. For example, 11000 gives 5 + 10000 × 0.005 = 55.
                ' The cap is reached from 500000 upward, where 5 + 499000 × 0.005 = 2500.
                Return Math.Min(5 + decWartoscProcent, 2500)
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Obliczanie wartości podatku VAT
    ''' </summary>
    ''' <param name="decKwotaNetto">Kwota netto</param>
    ''' <returns>Wartość podatku VAT</returns>
    Friend Function aafVat(ByVal decKwotaNetto As Decimal) As Decimal
        Dim oStawki As New clsStawkiVat
        ' The highest rate from clsStawkiVat is a percentage, so a rate of 23 is passed to
        ' aafMulCurrency as 0.23 together with the net amount.
        Return clsMath.aafMulCurrency(decKwotaNetto, oStawki.aafGetMaxStawka() / 100, 2)
    End Function

    ''' <summary>
    ''' Obliczanie wartości usług notarialnych (stawka brutto)
    ''' </summary>
    ''' <param name="decKwotaNetto">Wartość usługi</param>
    ''' <returns>Kwota brutto</returns>
    Friend Function aafBrutto(ByVal decKwotaNetto As Decimal) As Decimal
        Dim decWartosc As Decimal
        Dim oStawki As New clsStawkiVat

        decWartosc = 0

        ' Same rate source as aafVat, but passed as 1 + rate/100 (e.g. 1.23 for 23), so the result
        ' is the gross amount rather than the tax alone.
        decWartosc = clsMath.aafMulCurrency(decKwotaNetto, 1 + (oStawki.aafGetMaxStawka() / 100), 2)
        Return decWartosc
    End Function

    ''' <summary>
    ''' Obliczanie kwoty podatku od czynności cywilno-prawnych
    ''' </summary>
    ''' <param name="decPodstawa">Podstawa naliczania</param>
    ''' <param name="decStawka">Stawka PCC</param>
    ''' <param name="decDodatek">Dodatek do PCC</param>
    ''' <returns>W przypadku błędu zwraca kod błędu. W przypadku poprawnego obliczenia
    ''' podatku zwraca wyliczoną kwotę</returns>
    Friend Function aafPCC(ByVal decPodstawa As Decimal, ByVal decStawka As Decimal, ByVal decDodatek As Decimal) As Object
        ' Base times rate, e.g. 150000 × 0.02 = 3000, which is then rounded by the aapZaokrPcc
        ' setting.
        Dim decWartosc As Decimal = decPodstawa * decStawka
        Dim oParametryKalkulatorRej As New clsParametryKalkulatorRej
        oParametryKalkulatorRej.aafSqlLoad()

        ' Same mapping from rounding settings to places and kinds as in aafTaksa, read here from
        ' aapZaokrPcc.
        Select Case oParametryKalkulatorRej.aapZaokrPcc.atrWartosc
            Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_WALUTOWE
                decWartosc = aafZaokraglenie(decWartosc, 2, clsONP.enuTypZaokr.Walutowe)
            Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_GORA
                decWartosc = aafZaokraglenie(decWartosc, 2, clsONP.enuTypZaokr.Gora)
            Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_DOL
                decWartosc = aafZaokraglenie(decWartosc, 2, clsONP.enuTypZaokr.Dol)
            Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_WALUTOWE
                decWartosc = aafZaokraglenie(decWartosc, 0, clsONP.enuTypZaokr.Walutowe)
            Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_GORA
                decWartosc = aafZaokraglenie(decWartosc, 0, clsONP.enuTypZaokr.Gora)
            Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_DOL
                decWartosc = aafZaokraglenie(decWartosc, 0, clsONP.enuTypZaokr.Dol)
        End Select

        ' decDodatek is added after rounding, so it reaches the result exactly as passed.
        decWartosc += decDodatek

        ' Although the function is declared As Object, every path shown returns this Decimal.
        Return decWartosc
    End Function

    ''' <summary>
    ''' Obliczanie kwoty podatku od spadków i darowizn
    ''' </summary>
    ''' <param name="decPodstawa">Podstawa naliczania</param>
    ''' <param name="intGrupaPodatkowa">Grupa podatkowa osoby darującej</param>
    ''' <param name="dec9k">Kwota monetarna stała z grupy pierwszej</param>
    ''' <param name="dec9p">Kwota monetarna procentowa z pierwszej grupy</param>
    ''' <param name="dec16w">Wartość powyżej, które odejmowana jest ulga z 16u.</param>
    ''' <param name="dec16pu">Procent z 16u.</param>
    ''' <param name="dec16pd">Górna wartość podstawy z której można skorzystać z 16u.</param>
    ''' <param name="intIloscDarujacych">Ilość osób darujących. (od 1 do 10).</param>
    ''' <param name="intIloscObdarowanych">Ilość osób obdarowanych. (od 1 do 10).</param>
    ''' <param name="decSluzebnosc">Kwota służebności</param>
    ''' <param name="decUzytkowanie">Kwota użytkowania</param>
    ''' <returns>Wyliczona kwota podatku</returns>
    Friend Function aafSiD(ByVal decPodstawa As Decimal, ByVal intGrupaPodatkowa As Integer, ByVal dec9k As Decimal, ByVal dec9p As Decimal, ByVal dec16w As Decimal, ByVal dec16pu As Decimal, ByVal dec16pd As Decimal, ByVal intIloscDarujacych As Integer, ByVal intIloscObdarowanych As Integer, ByVal decSluzebnosc As Decimal, ByVal decUzytkowanie As Decimal) As Decimal
        ' Each arithmetic step below is sent through aafObliczWyrazenie as text, so the current
        ' TrybPracy affects it. In Walutowy mode every intermediate result comes back formatted to
        ' two decimals. Any result that IsNumeric rejects, such as an a/b fraction or the "" of a
        ' failed evaluation, raises clsException carrying strError.
        Dim decGrupaIIIWartoscNadwyzki As Decimal
        Dim decGrupaWartoscNadwyzki As Decimal
        Dim strWynik As String = ""
        Dim oGrupyPodatkowe As New clsSidGrupyPodatkoweDane
        Dim oGrupaPodatkowa As clsSidStawkaSid
        ' The allowed upper bound comes from the number of groups held by oGrupyPodatkowe, not
        ' from a fixed 3.
        If (intGrupaPodatkowa < 1) OrElse (intGrupaPodatkowa > oGrupyPodatkowe.Count) Then
            Throw New clsException("Nieprawidłowa grupa podatkowa. Dopuszalna wartość jest z zakresu 1-3.")
        End If
        ' Easement and usufruct amounts are deducted before any other step, so they also reduce
        ' the per-person share computed later.
        decPodstawa -= decSluzebnosc
        decPodstawa -= decUzytkowanie
        'Wartość sumy deklarowanej
        decPodstawa = clsMath.aafMulCurrency(decPodstawa, 1, 2)

        'a) dodanie do sumy deklarowanej wartości nieruchomości kwoty 9000
        strWynik = aafObliczWyrazenie(decPodstawa.ToString & "+" & dec9k.ToString())
        ' decPodstawa.ToString uses the current culture's decimal separator, and fFormatujLiczbe
        ' inside the evaluator reads the rightmost non-digit as that separator. The sum therefore
        ' comes back as text, which CDec reads only after IsNumeric accepts it.
        If (IsNumeric(strWynik)) Then
            decPodstawa = CDec(strWynik)
        Else
            Throw New clsException(0, clsException.enuErrorLevel.INFO, strError)
        End If
        ' Step b runs only when dec16pu is positive, which also keeps its division from having a
        ' zero divisor. Example: base 200000, dec16w 1000, dec16pu 10 and dec16pd 50 give 200000 −
        ' (1000:10) × MIN[110; 50] = 200000 − 100 × 50 = 195000.
        If dec16pu > 0 Then
            'b) odjęcie od sumy z pkt. a) kwoty 7500 (kwota kwalifikująca do obniżki podatku)
            'oraz 9% jej nadwyżki powyżej 72100 w wieku obdarowanego (lub osób obdarowanych)
            'nie przekraczającej 110000
            strWynik = aafObliczWyrazenie(decPodstawa.ToString & " - (" & dec16w.ToString & ":" & dec16pu.ToString & ") * MIN[110; " & dec16pd.ToString & "]")
            If (IsNumeric(strWynik)) Then
                decPodstawa = CDec(strWynik)
            Else
                Throw New clsException(0, clsException.enuErrorLevel.INFO, strError)
            End If
        End If
        'c) podzielenie wartości uzyskanej w pkt. b) przez ilość osób obdarowywanych w danej
        'grupie podatkowej
        strWynik = aafObliczWyrazenie(decPodstawa.ToString & ":(" & intIloscDarujacych.ToString & "*" & intIloscObdarowanych.ToString & ")")
        ' Step c divides by donors × recipients, e.g. 195000 : (2 × 3) = 32500. A zero count makes
        ' the evaluator report division by zero, which surfaces here as clsException. In Ulamkowy
        ' mode an inexact quotient stays an a/b fraction and is refused by IsNumeric.
        If (IsNumeric(strWynik)) Then
            decPodstawa = CDec(strWynik)
        Else
            Throw New clsException(0, clsException.enuErrorLevel.INFO, strError)
        End If

        ' Only the part of the per-person share above the group's aapKwotaWolna is taxed; a share
        ' at or below it gives 0 before rounding.
        If decPodstawa > oGrupyPodatkowe.aapItemByGrupa(intGrupaPodatkowa).aapKwotaWolna Then
            'z otrzymanego wyniku odjęta kwota 9.000 zł. Na kwotę powstałej nadwyżki obliczany
            'jest zwykły 18% podatek od darowizn zgodnie z treścią art. 14 ustawy o podatku
            'od spadków i darowizn

            decGrupaIIIWartoscNadwyzki = decPodstawa - oGrupyPodatkowe.aapItemByGrupa(intGrupaPodatkowa).aapKwotaWolna
            ' The tax bracket is chosen by the excess amount itself, not by the full share.
            oGrupaPodatkowa = oGrupyPodatkowe.aapItemByGrupa(intGrupaPodatkowa).aapStawkaByKwotaNadwyzki(decGrupaIIIWartoscNadwyzki)
            ' Bracket tax is the fixed aapKwotaPodatku plus aapProcentNadwyzki of the part above
            ' the bracket's lower bound. For example, fixed 1000, lower bound 10000, percent 0.1
            ' and excess 15000 give 1000 + 5000 × 0.1 = 1500.
            strWynik = aafObliczWyrazenie(oGrupaPodatkowa.aapKwotaPodatku.ToString & " + (" & decGrupaIIIWartoscNadwyzki.ToString & "-" & oGrupaPodatkowa.aapDolnaGranica.ToString & ")*" & oGrupaPodatkowa.aapProcentNadwyzki.ToString)
            If (IsNumeric(strWynik)) Then
                decGrupaWartoscNadwyzki = CDec(strWynik)
            Else
                Throw New clsException(0, clsException.enuErrorLevel.INFO, strError)
            End If
            ' dec9p is subtracted from the per-person tax before it is multiplied back; a negative
            ' value here is clamped to 0 at the end.
            decGrupaWartoscNadwyzki -= dec9p

            'Obliczenie ostatecznego podatku
            strWynik = aafObliczWyrazenie(decGrupaWartoscNadwyzki.ToString & "*" & intIloscDarujacych.ToString & "*" & intIloscObdarowanych.ToString)
            ' The per-person tax is multiplied back by both counts, e.g. 1400 × 2 × 3 = 8400.
            If (IsNumeric(strWynik)) Then
                decGrupaWartoscNadwyzki = CDec(strWynik)
            Else
                Throw New clsException(0, clsException.enuErrorLevel.INFO, strError)
            End If

        Else
            decGrupaWartoscNadwyzki = 0
        End If

        'Wyliczanie zaokraglenie
        Dim oParametrKalkulatorRej As New clsParametryKalkulatorRej
        ' Rounding is chosen by aapZaokrSiD; here the cases are written as the numbers 2 to 7
        ' instead of enum names.
        oParametrKalkulatorRej.aafSqlLoad()

        ' 2, 3 and 4 round to two places half-to-even, up and down; 5, 6 and 7 do the same at zero
        ' places; any other value leaves the tax unrounded.
        Select Case oParametrKalkulatorRej.aapZaokrSiD.atrWartosc
            Case 2
                decGrupaWartoscNadwyzki = aafZaokraglenie(decGrupaWartoscNadwyzki, 2, clsONP.enuTypZaokr.Walutowe)
            Case 3
                decGrupaWartoscNadwyzki = aafZaokraglenie(decGrupaWartoscNadwyzki, 2, clsONP.enuTypZaokr.Gora)
            Case 4
                decGrupaWartoscNadwyzki = aafZaokraglenie(decGrupaWartoscNadwyzki, 2, clsONP.enuTypZaokr.Dol)
            Case 5
                decGrupaWartoscNadwyzki = aafZaokraglenie(decGrupaWartoscNadwyzki, 0, clsONP.enuTypZaokr.Walutowe)
            Case 6
                decGrupaWartoscNadwyzki = aafZaokraglenie(decGrupaWartoscNadwyzki, 0, clsONP.enuTypZaokr.Gora)
            Case 7
                decGrupaWartoscNadwyzki = aafZaokraglenie(decGrupaWartoscNadwyzki, 0, clsONP.enuTypZaokr.Dol)
        End Select

        ' Clamping after rounding gives a result of 0 or more, e.g. when dec9p exceeds the bracket
        ' tax.
        decGrupaWartoscNadwyzki = System.Math.Max(0, decGrupaWartoscNadwyzki)

        'Zwrócenie ostatecznego wyniku
        aafSiD = decGrupaWartoscNadwyzki
    End Function

    ''' <summary>
    ''' Naliczanie służebności
    ''' </summary>
    ''' <param name="decWartSwiadczenia">Roczna wartość świadczenia</param>
    ''' <param name="intWiekGrupa">Wiek użytkownika</param>
    ''' <param name="decMax">Maksymalna kwota</param>
    ''' <returns>Wyliczoną kwota służebności</returns>
    Friend Function aafSluzebnosc(ByVal decWartSwiadczenia As Decimal, ByVal intWiekGrupa As clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa, ByVal decMax As Decimal) As Decimal
        'Tabela grupy wiekowej służebności
        Dim lstGrupSwiadczenia As New clsKalkulatorSiDSwiadczeniaGrupy
        Dim decMnoznik As Decimal = 0
        Dim lstGrupa As clsKalkulatorSiDSwiadczeniaGrupa
        Dim decWynik As Decimal = 0
        Dim oParametryKalkulatorRej As New clsParametryKalkulatorRej
        'Wyszukaj grupę wiekową zgodnie z parametrem
        lstGrupa = lstGrupSwiadczenia.ItemByID(intWiekGrupa)

        ' ItemByID can return Nothing for an age group missing from the table; that case raises
        ' clsException instead of returning 0.
        If Not IsNothing(lstGrupa) Then
            ' The annual benefit is multiplied by the group's decMnoznik, e.g. 6000 × 12 = 72000,
            ' before the cap and rounding.
            decWynik = decWartSwiadczenia * lstGrupa.decMnoznik

            ' A nonzero decMax acts as a cap through Math.Min: a computed 1200 with decMax 1000
            ' gives 1000, while 800 stays 800. A decMax of 0 turns the cap off. The cap is
            ' applied before rounding.
            If decMax <> 0 Then
                decWynik = Math.Min(decWynik, decMax)
            End If
            ' Rounding follows aapZaokrSluzUzytk, the setting shared with aafUzytkowanie, with the
            ' same mode mapping as aafTaksa.
            oParametryKalkulatorRej.aafSqlLoad()

            Select Case oParametryKalkulatorRej.aapZaokrSluzUzytk.atrWartosc
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_WALUTOWE
                    decWynik = aafZaokraglenie(decWynik, 2, clsONP.enuTypZaokr.Walutowe)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_GORA
                    decWynik = aafZaokraglenie(decWynik, 2, clsONP.enuTypZaokr.Gora)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_DOL
                    decWynik = aafZaokraglenie(decWynik, 2, clsONP.enuTypZaokr.Dol)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_WALUTOWE
                    decWynik = aafZaokraglenie(decWynik, 0, clsONP.enuTypZaokr.Walutowe)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_GORA
                    decWynik = aafZaokraglenie(decWynik, 0, clsONP.enuTypZaokr.Gora)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_DOL
                    decWynik = aafZaokraglenie(decWynik, 0, clsONP.enuTypZaokr.Dol)
            End Select
        Else
            Throw New clsException("Niepoprawna grupa wiekowa.")
        End If

        Return decWynik
    End Function

    ''' <summary>
    ''' Naliczanie użytkowania i zamieszkiwania
    ''' </summary>
    ''' <param name="decWartSwiadczenia">Roczna wartość świadczenia</param>
    ''' <param name="intWiekGrupa">Wiek użytkownika</param>
    ''' <param name="decMax">Wartość maksymalna</param>
    ''' <returns>Wyliczona kwota użytkowania i zamieszkiwania</returns>
    Friend Function aafUzytkowanie(ByVal decWartSwiadczenia As Decimal, ByVal intWiekGrupa As clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa, ByVal decMax As Decimal) As Decimal
        'Tabela grupy wiekowej służebności
        Dim lstGrupSwiadczenia As New clsKalkulatorSiDSwiadczeniaGrupy
        Dim decMnoznik As Decimal = 0
        Dim lstGrupa As clsKalkulatorSiDSwiadczeniaGrupa
        Dim decWynik As Decimal = 0
        Dim oParametryKalkulatorRej As New clsParametryKalkulatorRej

        'Wyszukaj grupę wiekową zgodnie z parametrem
        lstGrupa = lstGrupSwiadczenia.ItemByID(intWiekGrupa)
        ' An unknown age group raises clsException, as in aafSluzebnosc.
        If Not IsNothing(lstGrupa) Then
            ' Unlike aafSluzebnosc, a fixed factor of 0.04 is applied as well: 12000 × 0.04 × 10 =
            ' 4800.
            decWynik = decWartSwiadczenia * 0.04D * lstGrupa.decMnoznik

            ' Same cap rule as in aafSluzebnosc: Math.Min with a nonzero decMax, applied before
            ' rounding.
            If decMax <> 0 Then
                decWynik = Math.Min(decWynik, decMax)
            End If
            ' Uses the same rounding setting as aafSluzebnosc, so changing it affects both
            ' calculations.
            oParametryKalkulatorRej.aafSqlLoad()

            Select Case oParametryKalkulatorRej.aapZaokrSluzUzytk.atrWartosc
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_WALUTOWE
                    decWynik = aafZaokraglenie(decWynik, 2, clsONP.enuTypZaokr.Walutowe)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_GORA
                    decWynik = aafZaokraglenie(decWynik, 2, clsONP.enuTypZaokr.Gora)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.GROSZE_DOL
                    decWynik = aafZaokraglenie(decWynik, 2, clsONP.enuTypZaokr.Dol)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_WALUTOWE
                    decWynik = aafZaokraglenie(decWynik, 0, clsONP.enuTypZaokr.Walutowe)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_GORA
                    decWynik = aafZaokraglenie(decWynik, 0, clsONP.enuTypZaokr.Gora)
                Case clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp.ZLOTE_DOL
                    decWynik = aafZaokraglenie(decWynik, 0, clsONP.enuTypZaokr.Dol)
            End Select

        Else
            Throw New clsException("Niepoprawna grupa wiekowa.")
        End If

        Return decWynik
    End Function

    ''' <summary>
    ''' Dokonywanie zaokrągleń określoną przez użytkownika
    ''' </summary>
    ''' <param name="decLiczba">Wartość do zaokrąglenia</param>
    ''' <param name="intTyp">Rodzaj zaokrąglenia</param>
    ''' <returns>Wynik obliczenia</returns>
    Friend Function aafZaokraglenie(ByVal decLiczba As Decimal, ByVal intIloscPoPrzecinku As Integer, ByVal intTyp As enuTypZaokr) As Decimal
        Dim decLiczbaZaokr As Decimal

        aafZaokraglenie = decLiczba

        Select Case intTyp
            Case enuTypZaokr.Brak
                decLiczbaZaokr = decLiczba
            Case enuTypZaokr.Walutowe
                ' ToEven sends exact halves to the even neighbour. At 2 places, 2.345 becomes 2.34
                ' and 2.355 becomes 2.36; at 0 places, 2.5 becomes 2 and 3.5 becomes 4. Math.Round
                ' accepts only 0 to 28 places and throws otherwise.
                decLiczbaZaokr = Math.Round(decLiczba, intIloscPoPrzecinku, MidpointRounding.ToEven)
            Case enuTypZaokr.Gora
                ' 10 ^ n is converted with CDec, so Gora and Dol are computed in Decimal.
                ' At 2 places, 1.231 gives 1.24 up and 1.23 down. Ceiling and Floor
                ' move toward ±infinity, so -1.231 gives -1.24 down and -1.23 up.
                decLiczbaZaokr = Math.Ceiling(decLiczba * CDec(10 ^ intIloscPoPrzecinku)) / CDec(10 ^ intIloscPoPrzecinku)
            Case enuTypZaokr.Dol
                ' Negative place counts make 10 ^ n a fraction, so -1 works in tens: 1234 rounded
                ' down becomes 1230.
                decLiczbaZaokr = Math.Floor(decLiczba * CDec(10 ^ intIloscPoPrzecinku)) / CDec(10 ^ intIloscPoPrzecinku)
            Case Else
                ' Values outside the enum, which the ZAOKR cast can produce, return the number
                ' unchanged.
                decLiczbaZaokr = decLiczba
        End Select

        aafZaokraglenie = decLiczbaZaokr
    End Function
#End Region

#Region " Private methods "
    ''' <summary>
    ''' Formatowanie wyrażenia wejściowego - usuwanie niedozwolonych znaków
    ''' </summary>
    ''' <param name="strWyrazenie">Wyrażenie wejściowe</param>
    ''' <returns>Wyrażenie po sformatowaniu</returns>
    Private Function fFormatujWyrazenie(ByVal strWyrazenie As String) As String
        Try
            Dim strWynik As String = ""
            'Kursor
            Dim intKursor As Integer = 0
            ' Aktualny znak w wyrażeniu
            Dim strZnak As String = ""

            fFormatujWyrazenie = strWynik

            'Usuwanie wszystkich znaków białych (łącznie ze znakiem powrotu karetki)
            For intKursor = 0 To strWyrazenie.Length - 1
                ' Each character is taken as a one-character string so Asc can read its code.
                strZnak = strWyrazenie.Substring(intKursor, 1)
                Select Case Asc(strZnak)
                    ' Removed codes are space 32, tab 9, line feed 10, carriage return 13,
                    ' no-break space 160 and code 30. Every other character, letters included, is
                    ' kept for fZamianaInfix to judge. Removing spaces also joins digits, so 1 2
                    ' becomes 12.
                    Case 160, 32, 13, 10, 30, 9 'White spaces
                    Case Else
                        strWynik &= strZnak
                End Select
            Next

            fFormatujWyrazenie = strWynik
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Converts infix text to space-separated ONP by the stack method. Operands gather character by
    ''' character in strLiczba and are flushed when an operator arrives. Operators wait on oStos,
    ''' ordered by fPriorytet. Calls written NAME[a;b] are handled in place by evaluating each
    ''' argument and emitting the name after them. Errors are recorded in strError and conversion
    ''' continues.
    ''' </summary>
    Private Function fZamianaInfix(ByVal strWyrazenie As String) As String
        Try
            Dim strWynik As String = ""
            ' Stos
            Dim oStos As New Stack
            Dim strZnak As String = ""
            Dim strZnakNastepny As String = ""
            ' Last operator handled; it drives the unary-minus test and, after "/", gluing the
            ' next number to the previous token.
            Dim strZnakPoprzedni As String = ""
            ' Characters of the current operand or function name; it is emptied after every
            ' operator.
            Dim strLiczba As String = ""
            Dim strPolozenieLiczby As String = ""
            Dim intKursor As Integer = 0
            Dim blnNowyElement As Boolean = False
            Dim arrArgumenty As New ArrayList
            Dim strArgument As String = ""
            Dim strArgumentONP As String = ""

            fZamianaInfix = strWynik

#Region " Algorytm zamiany wyrażeń ''infix'' na notację ONP "
            'PETLA GLOWNA ITERUJACA PO WSZYSTKICH ELEMENTACH WYRAZENIA
            'dla kazdego elementu
            For intKursor = 0 To strWyrazenie.Length - 1
                strZnak = strWyrazenie.Substring(intKursor, 1)
                Select Case strZnak
                    ' Each character in this list ends the pending operand; digits, separators,
                    ' letters and anything else fall to Case Else and extend it.
                    Case "+", "-", "*", ":", "(", ")", "<", "=", "!", ">"

                        ' A minus starts a negative number when no operand is pending and either
                        ' nothing has been output yet or the previous operator was not ")". So
                        ' -3+2 and 2*-3 give the operand -3, while 5-3 and (1)-3 subtract.
                        If strZnak = "-" And strLiczba = "" And ((strWynik = "") Or (strZnakPoprzedni <> "" And strZnakPoprzedni <> ")")) Then
                            strLiczba = strZnak
                            Continue For
                        End If

                        ' The pending operand is normalized first, and a numeric result is output
                        ' as its own token.
                        strPolozenieLiczby = fFormatujLiczbe(strLiczba)
                        If IsNumeric(strPolozenieLiczby) Then
                            Select Case strZnakPoprzedni
                                Case "/"
                                    strWynik &= strPolozenieLiczby
                                Case Else
                                    strWynik = strWynik & " " & strPolozenieLiczby
                            End Select
                        Else
                            ' Non-numeric text is judged by name. An empty operand (two operators
                            ' in a row, or an operator after ")") is ignored. A function name is
                            ' output after its arguments, so in Matematyczny mode MIN[1;2]+3
                            ' becomes 1 2 MIN 3 +. Anything else sets an error.
                            Select Case strLiczba.ToUpper
                                Case "+", "-", "*", ":", "(", ")", "<", "=", "!", ">", ""
                                Case "IF", "ZAOKR", "MIN", "MAX"
                                    strWynik = strWynik & " " & strLiczba.ToUpper
                                Case Else
                                    If strError = "" Then strError = "Nieprawidłowy znak w wyrażeniu albo zbyt duża liczba"
                            End Select
                        End If

                        ' A comparison operator may take a second "=": <=, >=, == and != are
                        ' merged and the cursor skips the extra character. A lone = or ! is an
                        ' error, while a lone < or > stays valid.
                        Select Case strZnak
                            Case "<", "=", "!", ">"
                                strZnakNastepny = ""
                                If intKursor + 1 < strWyrazenie.Length Then
                                    strZnakNastepny = strWyrazenie.Substring(intKursor + 1, 1)
                                End If
                                If strZnakNastepny = "=" Then
                                    strZnak &= strZnakNastepny
                                    intKursor += 1
                                Else
                                    If (strZnak = "=" Or strZnak = "!") AndAlso (strError = "") Then
                                        strError = "Nieprawidłowy znak w wyrażeniu"
                                    End If
                                End If
                        End Select

                        'zdejmij ze stosu wszystkie elementy o priorytecie wiekszym lub rownym
                        'priorytetowi elementu, a nastepowie element umiesc na stosie
                        If oStos.Count = 0 Then 'stos jest pusty
                            ' With nothing on the stack, the symbol is pushed without any
                            ' comparison.
                            oStos.Push(strZnak)
                        Else
                            Select Case strZnak
                                ' Binary operators follow the priority rule. "(" has priority -1
                                ' in fPriorytet, so it never outranks an incoming operator and
                                ' stays on the stack until its ")".
                                Case "+", "-", "*", ":", "<", "<=", "==", "!=", ">", ">="
                                    If (strZnak = "/" And eTrybPracy <> enuTrybPracy.Ulamkowy) And (strError = "") Then
                                        strError = "Aby obliczyć ułamki zmień tryb pracy kalkulatora na ułamkowy"
                                    End If

                                    'jesli priorytet jest większy od szczytu stosu wtedy element umieszczany jest na szczycie stosu
                                    If fPriorytet(strZnak) > fPriorytet(CStr(oStos.Peek)) Then
                                        ' A strictly higher priority waits on top: in 2+3*4 the *
                                        ' goes above the + and the output is 2 3 4 * +.
                                        oStos.Push(strZnak)
                                    Else
                                        'sciagnij znaki ze stosu az do pierwszego niższego od strZNak
                                        blnNowyElement = False
                                        ' Otherwise operators of equal or higher priority move to
                                        ' the output first, which makes same-level operators
                                        ' left-associative: 8-3-2 gives 8 3 - 2 -, and 2*3+4 gives
                                        ' 2 3 * 4 +.
                                        Do
                                            'wypisz sciagniety element ze stosu do wyniku
                                            strWynik = strWynik & " " & CStr(oStos.Pop)
                                            If oStos.Count = 0 Then  'jesli stos jest pusty
                                                blnNowyElement = True
                                            Else
                                                'jesli priorytet jest wiekszy lub rowny od szczytu stosu, to umieszcz go na stosie
                                                If fPriorytet(CStr(oStos.Peek)) < fPriorytet(strZnak) Then
                                                    ' Popping stops at the first lower-priority item,
                                                    ' which includes any "(", and the new operator is
                                                    ' then pushed.
                                                    blnNowyElement = True
                                                End If
                                            End If
                                        Loop Until blnNowyElement
                                        oStos.Push(strZnak)
                                    End If
                                Case "("
                                    ' An opening parenthesis is pushed to mark where the matching
                                    ' ")" must stop popping.
                                    oStos.Push(strZnak)
                                Case ")"
                                    ' Operators move to the output until the matching "(" is found
                                    ' and discarded; a ")" with no "(" below it simply empties the
                                    ' stack.
                                    blnNowyElement = False
                                    Do
                                        If oStos.Count = 0 Then
                                            blnNowyElement = True
                                        ElseIf CStr(oStos.Peek) = "(" Then
                                            'zwolnienie lewego nawiasu
                                            oStos.Pop()
                                            blnNowyElement = True
                                        Else
                                            strWynik = strWynik & " " & CStr(oStos.Pop)
                                        End If
                                    Loop Until blnNowyElement
                            End Select
                        End If
                        ' Recorded for the unary-minus test at the next operator.
                        strZnakPoprzedni = strZnak
                        strLiczba = ""
                    ' The pending operand is joined with the slash into one token such as 3/, and
                    ' the next number is appended to it without a space; outside Ulamkowy mode
                    ' this is an error.
                    Case "/"
                        strWynik = strWynik & " " & strLiczba & strZnak
                        strLiczba = ""
                        strZnakPoprzedni = strZnak
                        If eTrybPracy <> enuTrybPracy.Ulamkowy Then
                            If strError = "" Then strError = "Aby obliczyć ułamki zmień tryb pracy kalkulatora na ułamkowy"
                        End If
                    ' A square bracket opens a function call, and the name gathered in strLiczba
                    ' decides which one.
                    Case "["
                        Select Case strLiczba.ToUpper
                            Case "ZAOKR", "IF", "MIN", "MAX"
                                ' intKursor is passed ByRef and comes back on the closing "]", so
                                ' the main loop continues after the call.
                                arrArgumenty = fArgumentyFunkcji(strWyrazenie, intKursor)

                                Select Case strLiczba.ToUpper
                                    Case "ZAOKR", "IF"
                                        ' Argument counts are checked but conversion continues:
                                        ' ZAOKR and IF need 3 arguments, MIN and MAX need 2.
                                        If arrArgumenty.Count <> 3 Then
                                            If strError = "" Then strError = "Nieprawidłowa ilość argumentów funkcji. Oczekiwana ilość argumentów to 3."
                                        End If
                                    Case "MIN", "MAX"
                                        If arrArgumenty.Count <> 2 Then
                                            If strError = "" Then strError = "Nieprawidłowa liczba argumentów funkcji. Oczekiwana ilość argumentów to 2."
                                        End If
                                End Select

                                ' Each argument is turned into a value by a recursive
                                ' aafObliczWyrazenie, and that value, formatted for the current
                                ' mode, is output as one token. strLiczba still holds the name, so
                                ' the name is output later, when the next operator or the end
                                ' flushes it.
                                For Each strArgument In arrArgumenty
                                    ' The recursive call clears strError, so an earlier error is
                                    ' restored afterwards; an error raised inside the argument
                                    ' itself stays when none existed before.
                                    Dim strBladPrzed As String = strError
                                    strArgumentONP = aafObliczWyrazenie(strArgument)
                                    If strBladPrzed <> "" Then strError = strBladPrzed
                                    strWynik = strWynik & " " & strArgumentONP
                                Next
                            Case Else
                                ' Any other text in front of "[" is an error.
                                If strError = "" Then strError = "Nieprawidłowy znak w wyrażeniu"
                        End Select
                    Case Else
                        'element stanowi liczbe, identyfikator lub nazwe funkcji
                        strLiczba &= strZnak
                End Select
            Next
            '------------------Koniec algorytmu dla znaków składowych------------------------

            If strLiczba.Length > 0 Then
                ' The operand left at the end is flushed by the same rules used before an
                ' operator.
                strPolozenieLiczby = fFormatujLiczbe(strLiczba)
                If IsNumeric(strPolozenieLiczby) Then
                    Select Case strZnakPoprzedni
                        Case "/"
                            strWynik &= strPolozenieLiczby
                        Case Else
                            strWynik = strWynik & " " & strPolozenieLiczby
                    End Select
                Else
                    Select Case strLiczba.ToUpper
                        Case "+", "-", "*", ":", "(", ")", "<", "=", "!", ">", ""
                        Case "IF", "ZAOKR", "MIN", "MAX"
                            strWynik = strWynik & " " & strLiczba.ToUpper
                        Case Else
                            If strError = "" Then strError = "Nieprawidłowy znak w wyrażeniu albo zbyt duża liczba"
                    End Select
                End If
            End If

            ' Przepisywanie elementow ze stosu do wyniku
            Do While oStos.Count > 0
                ' Leftover operators are output from the top of the stack; an unmatched "(" is
                ' dropped, so 2*(3+4 converts like 2*(3+4).
                If CStr(oStos.Peek) = "(" Then
                    '-------------Usuwanie niewłaściwych nawiasów-----------------
                    oStos.Pop()
                Else
                    strWynik = strWynik & " " & CStr(oStos.Pop)
                End If
            Loop

            ' Usuwanie podwójnych spacji
            strWynik = strWynik.Trim
            ' Empty argument results and leading separators can leave double spaces; they are
            ' collapsed so fWyliczONP sees exactly one space between tokens.
            Do While strWynik.IndexOf("  ") <> -1
                strWynik = strWynik.Replace("  ", " ")
            Loop
#End Region

            ' Zwrócenie wyniku
            fZamianaInfix = strWynik
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Formatowanie liczby
    ''' </summary>
    ''' <param name="strLiczba">Liczba</param>
    ''' <returns>Liczba po przetworzeniu</returns>
    Private Function fFormatujLiczbe(ByVal strLiczba As String) As String
        ' Rebuilds an operand from right to left. Digits are kept, a "-" is prepended, the
        ' rightmost other character becomes the current culture's decimal separator, and further
        ' non-digits are dropped where they sit after a group of three digits.
        Try
            'Miejsce przecinka
            'Licznik
            Dim intLicznik As Integer = 0
            ' Element, który zostanie sprawdzony
            Dim strElement As String = ""
            'Separator
            Dim strSeparator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim strWynik As String = ""

            ' Liczba jeszcze nie jest znormalizowana
            Dim blnPrzecinek As Boolean = False
            ' Counts characters from the decimal separator leftward, the separator itself
            ' included, to locate grouping separators.
            Dim intIloscMiejsc As Integer = 0

            'Domyślna wartość
            fFormatujLiczbe = strLiczba

            'Rozpoczynanie przeszukiwania od ostatniego elementu
            For intLicznik = strLiczba.Length - 1 To 0 Step -1
                ' Pobieranie elementu tablicy
                strElement = strLiczba.Substring(intLicznik, 1)

                ' Znajdowanie cyfr
                If Char.IsDigit(strElement, 0) Then
                    strWynik = strElement & strWynik
                ElseIf strElement = "-" Then
                    strWynik = "-" & strWynik
                Else
                    'Jeżeli element nie jest cyfrą to jest przecinkiem
                    If Not blnPrzecinek Then
                        ' Pierwszy przecinkiem w liczbie oznaczany kropką
                        strWynik = strSeparator & strWynik
                        ' Whatever it is, the first non-digit found from the right is taken as the
                        ' decimal point. So 1.5 and 1,5 both parse, but a lone 1,234 is read as 1
                        ' with decimals 234.
                        blnPrzecinek = True
                    Else
                        'Gdy tylko występowanie kropki, usuwanie grup po 3 cyfry
                        If (intIloscMiejsc Mod 4) <> 0 Then
                            ' Later non-digits are kept unless the count is a multiple of 4. The
                            ' separator counts 1 and each digit after it adds 1, so grouping marks
                            ' after 3, 6 and so on integer digits sit at counts 4, 8 and so on.
                            ' Thus 1,234,567.89 becomes 1234567.89. A character kept here makes
                            ' the result non-numeric, and the caller reports it.
                            strWynik = strElement & strWynik
                        End If
                    End If
                End If

                ' Po przecinku następuje zliczanie cyfr
                If blnPrzecinek Then
                    intIloscMiejsc += 1
                End If
            Next

            ' Normalizacja liczby
            strLiczba = strWynik

            ' Zwrócenie wyznaczonej liczby pun. flot.
            fFormatujLiczbe = strLiczba
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Priorytety arytmetyczne
    ''' </summary>
    ''' <param name="strElement">Operand, którego priorytet chcemy poznać</param>
    ''' <returns>Priorytet pobieranego elementu</returns>
    Private Function fPriorytet(ByVal strElement As String) As Integer
        ' Levels are ")" 0, + - comparisons and "/" 1, * and : 2, and -1 for anything else, which
        ' includes "(". Comparisons share the level of + and -, so 1<2+3 converts to 1 2 < 3 + and
        ' yields -1 + 3 = 2.
        Try
            Dim intPriorytet As Integer
            ' Domyślny priorytet
            intPriorytet = -1
            ' Pobieranie priorytetu
            fPriorytet = intPriorytet
            Select Case strElement
                Case ")"
                    intPriorytet = 0
                Case "+", "-", "<", "<=", "==", "!=", ">", ">=", "/"
                    intPriorytet = 1
                Case "*", ":"
                    intPriorytet = 2
            End Select
            fPriorytet = intPriorytet
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Zwracanie argumentów wywołania funkcji
    ''' </summary>
    ''' <param name="strWyrazenie">początek funkcji</param>
    ''' <param name="intLicznik">aktualne przypozycjonowanie wskaźnika na wyrażeniu</param>
    ''' <returns>Tablica ze składowymi funkcji</returns>
    Private Function fArgumentyFunkcji(ByVal strWyrazenie As String, ByRef intLicznik As Integer) As ArrayList
        ' Scans from the character after "[" to its matching "]", splitting at ";" only while no
        ' nested "[" is open. So MIN[1;MAX[2;3]] yields the arguments 1 and MAX[2;3]. intLicznik
        ' is ByRef and ends on the closing bracket.
        Try
            Dim arrArgumenty As New ArrayList
            Dim strArgument As String = ""
            Dim strZnak As String = ""
            Dim oNawiasy As New Stack
            Dim blnWyjscie As Boolean = False

            fArgumentyFunkcji = arrArgumenty
            Do While intLicznik + 1 < strWyrazenie.Length And blnWyjscie = False
                intLicznik += 1
                strZnak = strWyrazenie.Substring(intLicznik, 1)
                Select Case strZnak
                    Case ";"
                        ' A ";" with nothing collected yet is kept as text rather than starting a
                        ' new argument, so MIN[;2] has the single argument ;2.
                        If strArgument <> "" And oNawiasy.Count = 0 Then
                            arrArgumenty.Add(strArgument)
                            strArgument = ""
                        Else
                            strArgument &= strZnak
                        End If
                    Case "]"
                        ' An argument is stored only on ";" or the closing "]". Text left when the
                        ' input ends without "]" is not added, so MIN[1;2 gives one argument and
                        ' fails the count check.
                        If strArgument <> "" And oNawiasy.Count = 0 Then
                            arrArgumenty.Add(strArgument)
                            blnWyjscie = True
                        Else
                            strArgument &= strZnak
                        End If
                        ' A "]" that closes a nested call stays in the argument text and lowers
                        ' the depth.
                        If oNawiasy.Count > 0 Then
                            oNawiasy.Pop()
                        End If
                    Case "["
                        oNawiasy.Push("[")
                        strArgument &= strZnak
                    Case Else
                        strArgument &= strZnak
                End Select
            Loop

            ' A nested "[" still open at the end of the input is an error.
            If oNawiasy.Count > 0 Then
                If strError = "" Then strError = "Niepoprawne wyrażenie"
            End If

            fArgumentyFunkcji = arrArgumenty
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Obliczanie wyrażenia
    ''' </summary>
    ''' <param name="strWyrazenieONP">Wyrażenie matematyczne w ONP</param>
    ''' <returns>Wynik obliczenia</returns>
    Private Function fWyliczONP(ByVal strWyrazenieONP As String) As String
        ' Evaluates the ONP text with a stack of strings. Characters gather in strPlaceholder
        ' until a space, then the token is applied: operators pop their operands and push a
        ' result, and anything else is pushed as a value. Binary results pass through
        ' fFormatujWynik in fDzialanie, so in Walutowy mode each step carries two decimals.
        Dim intLicznik As Integer
        Dim oStos As New Stack
        Dim strZnak As String = ""
        Dim strWynik As String = ""
        Dim strOperator As String = ""
        Dim strArgument1 As String = ""
        Dim strArgument2 As String = ""
        Dim strArgument3 As String = ""
        Dim strPlaceholder As String = ""

        Try
            fWyliczONP = strWynik
#Region " Algorytm liczenia wyrażeń ONP "
            'PĘTLA GŁÓWNA ITERUJĄCA PO WSZYSTKICH ELEMENTACH WYRAŻENIA
            'dla kolejnego elementu
            'na poczatku wyrazenie zawsze konczy się spacją, ta spacja uruchamia 
            'procedure liczenia elementu (rozwiązuje warunek - punkt 2a)

            '------------- DODAWANIE SPACJI NA ZAKOŃCZENIU LICZONEGO WYRAŻENIA
            strWyrazenieONP = strWyrazenieONP & " "

            ' The space appended above means the last token is also processed by the space branch.
            For intLicznik = 0 To strWyrazenieONP.Length - 1
                strZnak = strWyrazenieONP.Substring(intLicznik, 1)
                Select Case strZnak
                    Case " " 'PUNKT 1
                        'JESLI ELEMENT STANOWI ZNAK ARYTMETYCZNY
                        'a) zdejmij z górnej części liczby i uzyskaj wyniki
                        'b) dodaj wyniki pkt. a) i umieść je na szczycie stosu
                        'JESLI ELEMENT NIE JEST ZNAKIEM ARYTMETYCZNYM
                        'zdejmij ze stosu jedną lub dwie cyfry i umieść je na stosie
                        Select Case strPlaceholder.ToUpper
                            Case "+", "-", "*", ":", "<", "<=", "==", "!=", ">", ">="
                                'Sciągnięcie działań ze stosu
                                If oStos.Count > 0 Then
                                    ' The right operand is on top and comes off first. A missing
                                    ' operand leaves its variable empty and trips the check below,
                                    ' so the ONP text 5 + reports too few arguments.
                                    strArgument2 = CStr(oStos.Pop)
                                End If
                                If oStos.Count > 0 Then
                                    strArgument1 = CStr(oStos.Pop)
                                End If
                                'warunek - punkt 2a
                                If strArgument1.Replace("/", "") <> "" And strArgument2.Replace("/", "") <> "" Then
                                    ' Fraction pieces are glued instead of computed: a plain
                                    ' number followed by a token starting with "/", or a token
                                    ' ending with "/" followed by a plain number, become one
                                    ' token, e.g. 3/ and 4 give 3/4.
                                    If (strArgument1.IndexOf("/") = -1 And strArgument2.IndexOf("/") = 0) Or (strArgument1.IndexOf("/") = strArgument1.Length - 1 And strArgument2.IndexOf("/") = -1) Then
                                        strWynik = strArgument1 & strArgument2
                                    Else
                                        'liczba ułamkowa
                                        strWynik = fDzialanie(strArgument1, strArgument2, strPlaceholder)
                                    End If
                                Else
                                    If strError = "" Then strError = "Zbyt mała liczba argumentów"
                                End If

                                'Wynik po obliczeniu danego elementu
                                If strWynik.Trim <> "" Then oStos.Push(strWynik)
                            Case "ZAOKR"
                                '---------------- Wyciąganie 3 parametrów: 1 liczba + 2 ilość miejsc + 3 rodz zaokr
                                If oStos.Count > 0 Then
                                    ' ZAOKR[x;n;t] pops in reverse order: t is on top, then n,
                                    ' then x.
                                    strArgument3 = CStr(oStos.Pop)
                                End If
                                If oStos.Count > 0 Then
                                    strArgument2 = CStr(oStos.Pop)
                                End If
                                If oStos.Count > 0 Then
                                    strArgument1 = CStr(oStos.Pop)
                                End If
                                If strArgument1.Replace("/", "") <> "" And strArgument2.Replace("/", "") <> "" And strArgument3.Replace("/", "") <> "" Then
                                    ' Limits apply to the text length of n and t, which arrive
                                    ' already formatted for the mode. In Walutowy they look like
                                    ' 2.00, so up to 5 and 4 characters are allowed. In
                                    ' Matematyczny they look like 2, so up to 2 and 1.
                                    If (strArgument2.Length > 5 Or strArgument3.Length > 4) And eTrybPracy = enuTrybPracy.Walutowy Then
                                        If strError = "" Then strError = "Nieprawidłowy parametr funkcji ZAOKR"
                                    ElseIf (strArgument2.Length > 2 Or strArgument3.Length > 1) And eTrybPracy = enuTrybPracy.Matematyczny Then
                                        If strError = "" Then strError = "Nieprawidłowy parametr funkcji ZAOKR"
                                    ElseIf strArgument1.IndexOf("/") = -1 And strArgument2.IndexOf("/") = -1 And strArgument3.IndexOf("/") = -1 Then
                                        ' n becomes the number of places, and t, cast to
                                        ' enuTypZaokr, the rounding kind. So ZAOKR[1.25;1;1] gives
                                        ' 1.2 and ZAOKR[1.21;1;2] gives 1.3.
                                        strWynik = CStr(aafZaokraglenie(CDec(strArgument1), CInt(strArgument2), CType(CInt(strArgument3), enuTypZaokr)))
                                        oStos.Push(strWynik)
                                    Else
                                        If strError = "" Then strError = "Funkcja ZAOKR nie działa na ułamkach zwykłych"
                                    End If
                                Else
                                    If strError = "" Then strError = "Zbyt mała liczba argumentów"
                                End If

                            Case "IF"
                                If oStos.Count > 0 Then
                                    strArgument3 = CStr(oStos.Pop)
                                End If
                                If oStos.Count > 0 Then
                                    strArgument2 = CStr(oStos.Pop)
                                End If
                                If oStos.Count > 0 Then
                                    strArgument1 = CStr(oStos.Pop)
                                End If

                                If strArgument1.Replace("/", "") <> "" And strArgument2.Replace("/", "") <> "" And strArgument3.Replace("/", "") <> "" Then
                                    ' Comparisons produce -1 for true and 0 for false (or -1.00
                                    ' and 0.00 in Walutowy), and CBool turns any nonzero number
                                    ' into True, so IF[2>1;10;20] gives 10.
                                    strWynik = CStr(IIf(CBool(strArgument1), strArgument2, strArgument3))
                                    oStos.Push(strWynik)
                                Else
                                    If strError = "" Then strError = "Zbyt mała liczba argumentów"
                                End If
                            Case "MIN"
                                If oStos.Count > 0 Then
                                    ' MIN and MAX pop the right argument first; their results are
                                    ' pushed through CStr, not through fFormatujWynik.
                                    strArgument2 = oStos.Pop.ToString
                                End If
                                If oStos.Count > 0 Then
                                    strArgument1 = oStos.Pop.ToString
                                End If

                                If IsNumeric(strArgument1) AndAlso IsNumeric(strArgument2) Then
                                    strWynik = CStr(Math.Min(CDec(strArgument1), CDec(strArgument2)))
                                    oStos.Push(strWynik)
                                Else
                                    ' Unlike most error branches, this one replaces any earlier
                                    ' message.
                                    strError = "Nieprawidłowy argument wywołania funkcji MIN"
                                End If
                            Case "MAX"
                                If oStos.Count > 0 Then
                                    strArgument2 = oStos.Pop.ToString
                                End If
                                If oStos.Count > 0 Then
                                    strArgument1 = oStos.Pop.ToString
                                End If

                                If IsNumeric(strArgument1) AndAlso IsNumeric(strArgument2) Then
                                    strWynik = CStr(Math.Max(CDec(strArgument1), CDec(strArgument2)))
                                    oStos.Push(strWynik)
                                Else
                                    strError = "Nieprawidłowy argument wywołania funkcji MAX"
                                End If
                            Case Else
                                ' A value token starting with "/" completes the fraction whose
                                ' numerator is on top of the stack: 3 followed by /4 becomes 3/4.
                                If strPlaceholder.IndexOf("/") = 0 And oStos.Count > 0 Then
                                    strPlaceholder = CStr(oStos.Pop) & strPlaceholder
                                End If
                                oStos.Push(strPlaceholder)
                        End Select

                        '------------------------czyszczenie zmiennych tymczasowych----------------
                        strArgument1 = ""
                        ' Scratch values are cleared per token, so an operand that is not popped
                        ' stays empty and is caught by the count check of the next operator.
                        strArgument2 = ""
                        strArgument3 = ""
                        strWynik = ""
                        strPlaceholder = ""
                    Case Else
                        ' Any non-space character, whether digit, sign, separator or letter,
                        ' extends the current token.
                        strPlaceholder &= strZnak
                End Select
            Next
            '-----------------------koniec algorytmu liczenia elementow ONP---------------

            'obecnie na szczytach stosu zostal wynik
            'Zabezpieczenie gdy na stosie zostaną liczby takie jak na początku algorytmu
            If oStos.Count > 0 Then
                ' The top of the stack is the result. Values beneath it are ignored, except
                ' fraction pieces, which are glued back as during evaluation.
                strWynik = CStr(oStos.Pop)
                If strWynik.IndexOf("/") = 0 And oStos.Count > 0 Then
                    strWynik = CStr(oStos.Pop) & strWynik
                Else
                    If oStos.Count > 0 Then
                        ' A numerator token ending in "/" directly beneath the result is joined in
                        ' front of it.
                        If CStr(oStos.Peek).IndexOf("/") = CStr(oStos.Peek).Length - 1 Then
                            strWynik = CStr(oStos.Pop) & strWynik
                        End If
                    End If
                End If
            End If

            If strWynik <> "" Then
                ' The result is formatted once more for the mode. Any plain space in it, such as a
                ' culture's group separator, becomes the no-break space 160, which
                ' fFormatujWyrazenie strips if the text is fed back in.
                strWynik = fFormatujWynik(strWynik).Replace(" ", Chr(160))
            End If
#End Region

            fWyliczONP = strWynik
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function


    ''' <summary>
    ''' Dokonuje obliczenia na obiekcie: arg3=arg1(op)arg2
    ''' </summary>
    ''' <param name="strArgument1">pierwszy argument</param>
    ''' <param name="strArgument2">drugi argument</param>
    ''' <param name="strOperator">operator</param>
    ''' <returns>Wynik obliczenia</returns>
    Private Function fDzialanie(ByVal strArgument1 As String, ByVal strArgument2 As String, ByVal strOperator As String) As String
        ' Works on exact fractions. Each argument, a or a/b, is split into numerator and
        ' denominator (a plain number gets denominator 1). The operation is done on these pairs,
        ' and the result goes through fFormatujWynik. Errors leave the result empty.
        Dim strWynik As String = ""

        Try
            ' Zmienne pomocnicze
            Dim intLancuchPozycja As Integer = 0
            Dim decLancuchZawartosc1 As Decimal = 0 ' licznik pierwszego ułamka
            Dim decLancuchZawartosc2 As Decimal = 0 ' mianownik pierwszego ułamka
            Dim decLancuchZawartosc3 As Decimal = 0 ' licznik drugiego ułamka
            Dim decLancuchZawartosc4 As Decimal = 0 ' mianownik drugiego ułamka

            Dim decUlamekLicz1 As Decimal = 0 ' licznik wyniku
            Dim decUlamekLicz2 As Decimal = 0 ' licznik lub mianownik wyniku
            Dim decMianownik1 As Decimal = 0 ' wartość pierwszego ułamka
            Dim decMianownik2 As Decimal = 0 ' wartość drugiego ułamka
            Dim decWspolnyMianownik As Decimal = 0
            Dim decMnoznik As Decimal = 0
            Dim decWspolnyDzielnik As Decimal = 0

            fDzialanie = strWynik

            intLancuchPozycja = strArgument1.IndexOf("/")
            'przypadek dla 4 lub 4/3
            If intLancuchPozycja = -1 Then
                decLancuchZawartosc1 = CDec(strArgument1)
                decLancuchZawartosc2 = 1
            Else
                decLancuchZawartosc1 = CDec(strArgument1.Substring(0, intLancuchPozycja))
                decLancuchZawartosc2 = CDec(strArgument1.Substring(intLancuchPozycja + 1))
            End If

            intLancuchPozycja = strArgument2.IndexOf("/")
            'przypadek dla 4 lub 4/3
            If intLancuchPozycja = -1 Then
                decLancuchZawartosc3 = CDec(strArgument2)
                decLancuchZawartosc4 = 1
            Else
                decLancuchZawartosc3 = CDec(strArgument2.Substring(0, intLancuchPozycja))
                decLancuchZawartosc4 = CDec(strArgument2.Substring(intLancuchPozycja + 1))
            End If

            'Obsługa błędów mianowników
            If decLancuchZawartosc2 <> 0 And decLancuchZawartosc4 <> 0 Then
                Select Case strOperator
                    Case "+", "-"
                        'Tworzenie wspólnego mianownika
                        If decLancuchZawartosc2 <> decLancuchZawartosc4 Then
                            ' Unequal denominators are both raised to their least common multiple:
                            ' 1/6 + 1/4 becomes 2/12 + 3/12 = 5/12.
                            decWspolnyMianownik = fWspolnyMianownik(decLancuchZawartosc2, decLancuchZawartosc4)
                            decMnoznik = decWspolnyMianownik / decLancuchZawartosc2
                            decLancuchZawartosc1 = decLancuchZawartosc1 * decMnoznik
                            decLancuchZawartosc2 = decWspolnyMianownik

                            decMnoznik = decWspolnyMianownik / decLancuchZawartosc4
                            decLancuchZawartosc3 = decLancuchZawartosc3 * decMnoznik

                            decLancuchZawartosc4 = decWspolnyMianownik
                        End If
                        'Sumowanie lub odejmowanie liczników
                        Select Case strOperator
                            Case "+"
                                decUlamekLicz2 = decLancuchZawartosc1 + decLancuchZawartosc3
                            Case "-"
                                decUlamekLicz2 = decLancuchZawartosc1 - decLancuchZawartosc3
                        End Select
                        'Skracanie ułamka
                        decWspolnyDzielnik = fWspolnyDzielnik(decUlamekLicz2, decLancuchZawartosc2)
                        ' The sum is reduced by the greatest common divisor. A zero numerator
                        ' gives a divisor equal to the denominator, so 1/2 - 1/2 ends as 0 with no
                        ' denominator.
                        decUlamekLicz2 = decUlamekLicz2 / decWspolnyDzielnik
                        decLancuchZawartosc2 = decLancuchZawartosc2 / decWspolnyDzielnik

                        strWynik = CStr(decUlamekLicz2)
                        If decLancuchZawartosc2 <> 1 Then
                            strWynik &= "/" & CStr(decLancuchZawartosc2)
                        End If
                    Case "*"
                        ' Products are reduced the same way: 2/3 * 3/4 = 6/12, which divided by 6
                        ' gives 1/2.
                        decUlamekLicz1 = decLancuchZawartosc1 * decLancuchZawartosc3
                        decUlamekLicz2 = 1
                        If decLancuchZawartosc2 <> 1 Or decLancuchZawartosc4 <> 1 Then
                            decUlamekLicz2 = decLancuchZawartosc2 * decLancuchZawartosc4
                        End If
                        decWspolnyDzielnik = fWspolnyDzielnik(decUlamekLicz1, decUlamekLicz2)
                        decUlamekLicz1 = decUlamekLicz1 / decWspolnyDzielnik
                        decUlamekLicz2 = decUlamekLicz2 / decWspolnyDzielnik

                        strWynik = CStr(decUlamekLicz1)
                        If decUlamekLicz2 <> 1 Then
                            strWynik &= "/" & CStr(decUlamekLicz2)
                        End If
                    Case ":"
                        ' Division multiplies by the inverse, a/b : c/d = (a·d)/(b·c); a zero
                        ' value in the divisor is an error.
                        decUlamekLicz1 = decLancuchZawartosc1 * decLancuchZawartosc4
                        decUlamekLicz2 = decLancuchZawartosc2 * decLancuchZawartosc3

                        If decUlamekLicz2 <> 0 Then
                            ' Outside Ulamkowy mode the unreduced pair is returned, e.g. 10:4 as
                            ' 10/4, and fFormatujWynik then prints it as a decimal 2.5. In
                            ' Ulamkowy mode it is reduced first, giving 5/2.
                            If eTrybPracy <> enuTrybPracy.Ulamkowy Then
                                If decUlamekLicz2 <> 1 Then
                                    strWynik = CStr(decUlamekLicz1) & "/" & CStr(decUlamekLicz2)
                                Else
                                    strWynik = CStr(decUlamekLicz1)
                                End If
                            Else
                                decWspolnyDzielnik = fWspolnyDzielnik(decUlamekLicz1, decUlamekLicz2)
                                decUlamekLicz1 = decUlamekLicz1 / decWspolnyDzielnik
                                decUlamekLicz2 = decUlamekLicz2 / decWspolnyDzielnik

                                strWynik = CStr(decUlamekLicz1)
                                If decUlamekLicz2 <> 1 Then
                                    strWynik &= "/" & CStr(decUlamekLicz2)
                                End If
                            End If
                        Else
                            If strError = "" Then strError = "Błąd dzielenia przez zero"
                        End If

                    Case "<"
                        decMianownik1 = decLancuchZawartosc1 / decLancuchZawartosc2
                        decMianownik2 = decLancuchZawartosc3 / decLancuchZawartosc4

                        ' Comparisons use the decimal values and return -1 for true and 0 for
                        ' false, the form IF and CBool expect; e.g. 1/2 < 2/3 gives -1.
                        strWynik = CStr(IIf(decMianownik1 < decMianownik2, "-1", "0"))
                    Case "<="
                        decMianownik1 = decLancuchZawartosc1 / decLancuchZawartosc2
                        decMianownik2 = decLancuchZawartosc3 / decLancuchZawartosc4

                        strWynik = CStr(IIf(decMianownik1 <= decMianownik2, "-1", "0"))
                    Case "=="
                        decMianownik1 = decLancuchZawartosc1 / decLancuchZawartosc2
                        decMianownik2 = decLancuchZawartosc3 / decLancuchZawartosc4

                        strWynik = CStr(IIf(decMianownik1 = decMianownik2, "-1", "0"))
                    Case "!="
                        decMianownik1 = decLancuchZawartosc1 / decLancuchZawartosc2
                        decMianownik2 = decLancuchZawartosc3 / decLancuchZawartosc4

                        strWynik = CStr(IIf(decMianownik1 <> decMianownik2, "-1", "0"))
                    Case ">"
                        decMianownik1 = decLancuchZawartosc1 / decLancuchZawartosc2
                        decMianownik2 = decLancuchZawartosc3 / decLancuchZawartosc4

                        strWynik = CStr(IIf(decMianownik1 > decMianownik2, "-1", "0"))
                    Case ">="
                        decMianownik1 = decLancuchZawartosc1 / decLancuchZawartosc2
                        decMianownik2 = decLancuchZawartosc3 / decLancuchZawartosc4

                        strWynik = CStr(IIf(decMianownik1 >= decMianownik2, "-1", "0"))
                End Select
            Else
                If strError = "" Then
                    strError = "Błąd dzielenia przez zero"
                End If
            End If

            If strWynik <> "" Then
                ' In Ulamkowy mode fFormatujWynik returns the fraction unchanged; in the other
                ' modes it turns it into a formatted decimal.
                strWynik = fFormatujWynik(strWynik)
            End If

            fDzialanie = strWynik
        Catch oExcO As OverflowException
            If strError = "" Then
                strError = "Zbyt duża liczba"
            End If
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Zaokrąglanie liczby
    ''' </summary>
    ''' <param name="strLiczba">Liczba, która będzie zaokrąglana</param>
    ''' <param name="strIloscMiejsc">Ilość miejsc</param>
    ''' <param name="eRodzZaokr">Rodzaj zaokrąglenia</param>
    ''' <returns>Zaokrąglona liczba. Gdy wystąpi błąd, zwracana jest wartość początkowa</returns>
    Private Function fZaokraglenie(ByVal strLiczba As String, ByVal strIloscMiejsc As String, ByVal eRodzZaokr As enuTypZaokr) As String
        Try
            Dim strCzesc1 As String = ""
            Dim strCzesc2 As String = ""
            Dim strZnak As String = ""
            Dim intLicznik As Integer = 0
            Dim decLiczba As Decimal = 0
            Dim intIloscMiejsc As Integer = 0
            Dim strCzesc3 As String = ""
            Dim strNowaLiczba As String = ""
            Dim strSeparator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim intPierwszaCyfraPoPrzecinku As Integer = 0
            Dim decDodatek As Decimal = 1

            fZaokraglenie = strLiczba
            '---------------------------wyciąganie części całkowitej i dziesietnej------------
            For intLicznik = strLiczba.Length - 1 To 0 Step -1
                strZnak = strLiczba.Substring(intLicznik, 1)
                If Char.IsDigit(strZnak, 0) Then
                    strCzesc2 = strZnak & strCzesc2
                Else
                    strCzesc1 = strLiczba.Substring(0, intLicznik)
                    intLicznik = 0
                End If
            Next
            If strCzesc1 = "" Then
                strCzesc1 = strCzesc2
                strCzesc2 = "00"
            End If
            intIloscMiejsc = CInt(strIloscMiejsc)

            '-------------------ZAOKRĄGLENIE WŁAŚCIWE-----------------------------
            If intIloscMiejsc < strCzesc2.Length And eRodzZaokr <> enuTypZaokr.Brak Then
                'wyodrebnienie czesci dzisietnej
                strCzesc3 = strCzesc2.Substring(intIloscMiejsc)
                strCzesc2 = strCzesc2.Substring(0, intIloscMiejsc)
                strNowaLiczba = strCzesc1 & strSeparator & strCzesc2
                'konwertowanie na liczbe dziesiętną
                decLiczba = CDec(strNowaLiczba)
                'PĘTLA OBLICZAJĄCA WARTOŚĆ STAŁEGO DODATKU W ZALEŻNOŚCI OD ZAOKRĄGLENIA
                'i umieszczanie wyniku w zmiennej
                For intLicznik = 1 To intIloscMiejsc
                    decDodatek = decDodatek * 0.1
                Next

                Select Case eRodzZaokr
                    Case enuTypZaokr.Walutowe
                        intPierwszaCyfraPoPrzecinku = CInt(strCzesc3.Substring(0, 1))
                        If intPierwszaCyfraPoPrzecinku > 5 Then
                            decLiczba = decLiczba + decDodatek
                        End If
                    Case enuTypZaokr.Gora
                        decLiczba = decLiczba + decDodatek
                    Case enuTypZaokr.Dol
                    Case enuTypZaokr.Brak
                    Case Else
                        If strError = "" Then strError = "Nieprawidłowy parametr funkcji ZAOKR"
                End Select

                'konwertowanie do stringa
                strLiczba = CStr(decLiczba)
            End If
            'Zwrócenie wyniku
            fZaokraglenie = strLiczba
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Formatowanie zwracanego wyniki w określony sposób
    ''' </summary>
    ''' <param name="strWynik">Ciąg znaków do sformatowania.</param>
    ''' <returns>Sformatowany wynik obliczenia wyrażenia</returns>
    Private Function fFormatujWynik(ByVal strWynik As String) As String
        ' The input is the default return value, which is what comes back on overflow and in
        ' Ulamkowy mode, where no Case matches.
        fFormatujWynik = strWynik

        Try
            Dim decMnoznik As Decimal = 0
            Dim decLicznik As Decimal = 0
            Dim decMianownik As Decimal = 1
            Dim decWynik As Decimal = 0

            ' Text of the form a/b is split at the first "/"; a plain number gets denominator 1.
            If strWynik.IndexOf("/") <> -1 Then
                decLicznik = CDec(strWynik.Substring(0, strWynik.IndexOf("/")))
                decMianownik = CDec(strWynik.Substring(strWynik.IndexOf("/") + 1))
            Else
                decLicznik = CDec(strWynik)
                decMianownik = 1
            End If

            ' The value is computed in every mode, so an overflowing fraction is reported even in
            ' Ulamkowy mode. For example, 5/2 gives 2.5, printed as 2.50 in Walutowy and 2.5 in
            ' Matematyczny.
            decWynik = decLicznik / decMianownik

            Select Case eTrybPracy
                Case enuTrybPracy.Walutowy
                    strWynik = Format(decWynik, IDS_WALUTA)
                Case enuTrybPracy.Matematyczny
                    strWynik = decWynik.ToString
            End Select

            'Zwrócenie wyniku
            fFormatujWynik = strWynik
        Catch oExcO As OverflowException
            If strError = "" Then
                strError = "Zbyt duża liczba"
            End If
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

    ''' <summary>
    ''' Obliczanie wspólnego mianownika
    ''' </summary>
    ''' <param name="decMianownik1">Mianownik pierwszej liczby</param>
    ''' <param name="decMianownik2">Mianownik drugiej liczby</param>
    ''' <returns>Wartość mianownika wspólnego</returns>
    Private Function fWspolnyMianownik(ByVal decMianownik1 As Decimal, ByVal decMianownik2 As Decimal) As Decimal
        Dim decWspolnyMianownik As Decimal = 1

        Try
            Dim decNWW As Decimal = 1
            Dim decNWD As Decimal = 0
            Dim decIloczynMian As Decimal = 0

            ' Least common multiple is the product divided by the greatest common divisor: 6 and 4
            ' give 24 / 2 = 12. An overflowing product sets the error, and 1 is returned.
            decIloczynMian = decMianownik1 * decMianownik2
            decNWD = fWspolnyDzielnik(decMianownik1, decMianownik2)
            decNWW = decIloczynMian / decNWD

            decWspolnyMianownik = decNWW
        Catch oExcO As OverflowException
            If strError = "" Then
                strError = "Zbyt duża liczba"
            End If
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try

        Return decWspolnyMianownik
    End Function

    ''' <summary>
    ''' Obliczanie największego wspólnego dzielnika
    ''' </summary>
    ''' <param name="decLiczba1">Pierwsza liczba</param>
    ''' <param name="decLiczba2">Druga liczba</param>
    ''' <returns>Największy wspólny dzielnik</returns>
    Private Function fWspolnyDzielnik(ByVal decLiczba1 As Decimal, ByVal decLiczba2 As Decimal) As Decimal
        Dim decWynik As Decimal
        Dim decTymczasowa As Decimal
        decTymczasowa = 0
        decWynik = 1

        Try
            ' The value 1 is what is returned if an overflow is caught before the loop finishes.
            fWspolnyDzielnik = decWynik
            decLiczba1 = Math.Abs(decLiczba1)
            decLiczba2 = Math.Abs(decLiczba2)
            'pętla, w której wyliczane wartości są podstawiane do siebie w celu skrócenia ułamka
            Do While decLiczba2 <> 0
                ' Euclid's algorithm on absolute values: 12 and 18 go (12,18) → (18,12) → (12,6) →
                ' (6,0), giving 6. A pair (x, 0) gives |x|, and (0, 0) gives 0.
                decTymczasowa = decLiczba1 Mod decLiczba2
                decLiczba1 = decLiczba2
                decLiczba2 = decTymczasowa
            Loop
            'natrafiając na zero, oznacza koniec petli - zmienna jest przypisywana po koncu skracania 
            decWynik = decLiczba1

            fWspolnyDzielnik = decWynik
        Catch oExcO As OverflowException
            If strError = "" Then
                strError = "Zbyt duża liczba"
            End If
        Catch oExc As Exception
            Throw New Exception(oExc.Message, oExc)
        End Try
    End Function

#End Region
End Class
