' Holds the formatting parameters for one kind of inserted value, chosen by a
' modEdytorTekstow.enuUslugaEdytorTyp, as ten attribute objects. The constructor uses the service
' type twice: first to pick the XML element name, then to give each attribute starting values,
' which it then copies into the attributes' defaults. aafXMLLoad and aafXMLSave pass the whole
' object and that element name to clsXml, so they depend on the element name the constructor
' chose. aafGetParametr exposes the ten attributes as text by position 0 to 9, and aafClear clears
' every attribute.
Option Explicit On


''' Parametry do inicjalizacji funkcji wstawiania i formatowania dat
Friend Class clsEdytorTekstowParametryRozwiniecia
#Region " Tablica identyfikatorow elementow baz danych "

    ''' <summary>
    ''' XML element names, one per service type. The constructor copies exactly one of them into
    ''' _mstrXMLElement, and it also uses the PKD name as the starting Prefix2 text for the Pkd
    ''' type.
    ''' </summary>
    Friend Const _mIDS_XMLElementKwotaPLN As String = "KWOTA_PLN"
    Friend Const _mIDS_XMLElementKwotaUSD As String = "KWOTA_USD"
    Friend Const _mIDS_XMLElementKwotaEUR As String = "KWOTA_EUR"
    Friend Const _mIDS_XMLElementKwotaCHF As String = "KWOTA_CHF"
    Friend Const _mIDS_XMLElementLiczba As String = "LICZBA"
    Friend Const _mIDS_XMLElementPowierzchnia As String = "POWIERZCHNIA"
    Friend Const _mIDS_XMLElementObszar As String = "OBSZAR"
    Friend Const _mIDS_XMLElementKubatura As String = "KUBATURA"
    Friend Const _mIDS_XMLElementNrDzialki As String = "NR_DZIALKI"
    Friend Const _mIDS_XMLElementUlamek As String = "ULAMEK"
    Friend Const _mIDS_XMLElementProcent As String = "PROCENT"
    Friend Const _mIDS_XMLElementData As String = "DATA"
    Friend Const _mIDS_XMLElementPkd As String = "PKD"
    Friend Const _mIDS_XMLElementKodyPoczt As String = "KODY_POCZT"
    Friend Const _mIDS_XMLElementKsiegaWieczysta As String = "KSIEGA_WIECZYSTA"
#End Region

    ''' <summary>
    ''' Element name used by aafXMLLoad and aafXMLSave. It is set only in the constructor and stays
    ''' empty when intFunkcja matches none of the fifteen cases.
    ''' </summary>
    Private _mstrXMLElement As String = ""

    ''' <summary>
    ''' Starts True, and nothing in this class changes it.
    ''' </summary>
    Friend Property aapInitOK As Boolean = True

    ''' <summary>
    ''' Each parameter is a WithEvents attribute object so that its aaeBeforeChange event can be
    ''' handled here. The read-only property hands out that same object, so callers change values
    ''' through it and cannot replace it.
    ''' </summary>
    Friend WithEvents _aapPrzypadek As clsAtrybutInt16
    Friend ReadOnly Property aapPrzypadek As clsAtrybutInt16
        Get
            Return (_aapPrzypadek)
        End Get
    End Property
    ''' <summary>
    ''' Empty handler: it leaves intNowaWartosc, blnOK and strKomunikatBlad as the raising attribute
    ''' passed them, so nothing here blocks or alters a change. The other BeforeChange handlers in
    ''' this class are empty in the same way.
    ''' </summary>
    Private Sub aafPrzypadekBeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapPrzypadek.aaeBeforeChange
    End Sub

    Friend WithEvents _aapFormat As clsAtrybutInt16
    Friend ReadOnly Property aapFormat As clsAtrybutInt16
        Get
            Return (_aapFormat)
        End Get
    End Property
    Private Sub aafFormatBeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapFormat.aaeBeforeChange
    End Sub

    Friend WithEvents _aapPrefix1 As clsAtrybutInt16
    Friend ReadOnly Property aapPrefix1 As clsAtrybutInt16
        Get
            Return (_aapPrefix1)
        End Get
    End Property
    Private Sub aafPrefix1BeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapPrefix1.aaeBeforeChange
    End Sub

    ''' <summary>
    ''' Prefix2 and Suffix1 are string attributes (VarChar, 100), while the other eight are Int16.
    ''' This is why the constructor assigns them text rather than numbers.
    ''' </summary>
    Friend WithEvents _aapPrefix2 As clsAtrybutString
    Friend ReadOnly Property aapPrefix2 As clsAtrybutString
        Get
            Return (_aapPrefix2)
        End Get
    End Property
    Private Sub aafPrefix2BeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapPrefix2.aaeBeforeChange
    End Sub

    Friend WithEvents _aapSeparator1 As clsAtrybutInt16
    Friend ReadOnly Property aapSeparator1 As clsAtrybutInt16
        Get
            Return (_aapSeparator1)
        End Get
    End Property
    Private Sub aafSeparator1BeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSeparator1.aaeBeforeChange
    End Sub

    Friend WithEvents _aapPar1 As clsAtrybutInt16
    Friend ReadOnly Property aapPar1 As clsAtrybutInt16
        Get
            Return (_aapPar1)
        End Get
    End Property
    Private Sub aafPar1BeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapPar1.aaeBeforeChange
    End Sub

    Friend WithEvents _aapSeparator2 As clsAtrybutInt16
    Friend ReadOnly Property aapSeparator2 As clsAtrybutInt16
        Get
            Return (_aapSeparator2)
        End Get
    End Property
    Private Sub aafSeparator2BeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSeparator2.aaeBeforeChange
    End Sub

    Friend WithEvents _aapPar2 As clsAtrybutInt16
    Friend ReadOnly Property aapPar2 As clsAtrybutInt16
        Get
            Return (_aapPar2)
        End Get
    End Property
    Private Sub aafPar2BeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapPar2.aaeBeforeChange
    End Sub

    Friend WithEvents _aapSuffix1 As clsAtrybutString
    Friend ReadOnly Property aapSuffix1 As clsAtrybutString
        Get
            Return (_aapSuffix1)
        End Get
    End Property
    Private Sub aafSuffix1BeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSuffix1.aaeBeforeChange
    End Sub

    Friend WithEvents _aapSuffix2 As clsAtrybutInt16
    Friend ReadOnly Property aapSuffix2 As clsAtrybutInt16
        Get
            Return (_aapSuffix2)
        End Get
    End Property
    Private Sub aafSuffix2BeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSuffix2.aaeBeforeChange
    End Sub

    ''' <summary>
    ''' Builds all ten attributes before either Select. The second Select writes through the
    ''' properties, so it would fail on an attribute that had not been created yet.
    ''' </summary>
    Friend Sub New(ByVal intFunkcja As modEdytorTekstow.enuUslugaEdytorTyp)

        ' Every Int16 attribute gets the same constructor arguments except this one, whose third
        ' argument is 1 instead of 0.
        _aapPrzypadek = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "PRZYPADEK", _
            1, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapFormat = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "FORMAT", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapPrefix1 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "PREFIX1", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapPrefix2 = New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "PREFIX2", clsAtrybutString.enuTyp.VarChar, 100, _
            "", True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapSeparator1 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SEP1", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapPar1 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "PAR1", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapSeparator2 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SEP2", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapPar2 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "PAR2", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapSuffix1 = New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "SUFFIX1", clsAtrybutString.enuTyp.VarChar, 100, _
            "", True, "", clsAtrybutBase.enuKlucz.Brak)

        _aapSuffix2 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SUFFIX2", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)

        ' Maps the service type to its XML element name. A type not listed here leaves the name
        ' empty.
        Select Case intFunkcja
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
                Me._mstrXMLElement = _mIDS_XMLElementKwotaPLN
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
                Me._mstrXMLElement = _mIDS_XMLElementKwotaUSD
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
                Me._mstrXMLElement = _mIDS_XMLElementKwotaEUR
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                Me._mstrXMLElement = _mIDS_XMLElementKwotaCHF
            Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                Me._mstrXMLElement = _mIDS_XMLElementLiczba
            Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
                Me._mstrXMLElement = _mIDS_XMLElementPowierzchnia
            Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                Me._mstrXMLElement = _mIDS_XMLElementObszar
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
                Me._mstrXMLElement = _mIDS_XMLElementKubatura
            Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                Me._mstrXMLElement = _mIDS_XMLElementNrDzialki
            Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                Me._mstrXMLElement = _mIDS_XMLElementUlamek
            Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                Me._mstrXMLElement = _mIDS_XMLElementProcent
            Case modEdytorTekstow.enuUslugaEdytorTyp.Data
                Me._mstrXMLElement = _mIDS_XMLElementData
            Case modEdytorTekstow.enuUslugaEdytorTyp.Pkd
                Me._mstrXMLElement = _mIDS_XMLElementPkd
            Case modEdytorTekstow.enuUslugaEdytorTyp.KodPocztowy
                Me._mstrXMLElement = _mIDS_XMLElementKodyPoczt
            Case modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta
                Me._mstrXMLElement = _mIDS_XMLElementKsiegaWieczysta
        End Select

        'Ustawienie wartosci domyslnych pol dla poszczegolnych marek

        Select Case intFunkcja
            ' Only the Data case starts Przypadek at 1. The numeric types and PKD use 0, and
            ' postal codes and land registers use -1.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Data
                'Data
                Me.aapPrzypadek.atrWartosc = 1
                Me.aapFormat.atrWartosc = 0
                Me.aapPrefix1.atrWartosc = 0
                Me.aapPrefix2.atrWartosc = ""
                ' Both separators are 1 for dates and for the numeric types, and 2 for PKD, postal
                ' codes and land registers.
                Me.aapSeparator1.atrWartosc = 1
                Me.aapPar1.atrWartosc = 16
                Me.aapSeparator2.atrWartosc = 1
                Me.aapPar2.atrWartosc = 4
                Me.aapSuffix1.atrWartosc = ""
                Me.aapSuffix2.atrWartosc = 1

            ' Eleven numeric types share this block. The only value that differs between them is
            ' Format, which the nested Select decides.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf, _
                modEdytorTekstow.enuUslugaEdytorTyp.Liczba, modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, modEdytorTekstow.enuUslugaEdytorTyp.Obszar, modEdytorTekstow.enuUslugaEdytorTyp.Kubatura, _
                modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki, modEdytorTekstow.enuUslugaEdytorTyp.Ulamek, modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                'Liczby
                Me.aapPrzypadek.atrWartosc = 0

                ' Example: Kwota_usd is not in this list, so it falls to Case Else and gets Format
                ' 1, while Obszar is listed and gets 0. The types that get 1 are the four currency
                ' amounts, Powierzchnia and Kubatura.
                Select Case intFunkcja
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba, modEdytorTekstow.enuUslugaEdytorTyp.Obszar, modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki, modEdytorTekstow.enuUslugaEdytorTyp.Ulamek, modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                        Me.aapFormat.atrWartosc = 0
                    Case Else
                        Me.aapFormat.atrWartosc = 1
                End Select

                Me.aapPrefix1.atrWartosc = 0
                Me.aapPrefix2.atrWartosc = ""
                Me.aapSeparator1.atrWartosc = 1
                Me.aapPar1.atrWartosc = 0
                Me.aapSeparator2.atrWartosc = 1
                ' Par2 is 20 here. It is 4 for dates and 16 for PKD, postal codes and land
                ' registers.
                Me.aapPar2.atrWartosc = 20
                Me.aapSuffix1.atrWartosc = ""
                Me.aapSuffix2.atrWartosc = 1

            ' PKD is the only type with a comma as Suffix1 text and with Suffix2 set to 3.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Pkd
                'PKD
                Me.aapPrzypadek.atrWartosc = 0
                Me.aapFormat.atrWartosc = 0
                Me.aapPrefix1.atrWartosc = 0
                Me.aapPrefix2.atrWartosc = _mIDS_XMLElementPkd
                Me.aapSeparator1.atrWartosc = 2
                Me.aapPar1.atrWartosc = 0
                Me.aapSeparator2.atrWartosc = 2
                Me.aapPar2.atrWartosc = 16
                Me.aapSuffix1.atrWartosc = ","
                Me.aapSuffix2.atrWartosc = 3

            ' Postal codes and land registers get identical values: Przypadek -1, a single space
            ' as both prefix and suffix text, and Suffix2 0.
            Case modEdytorTekstow.enuUslugaEdytorTyp.KodPocztowy
                'Kod pocztowy
                Me.aapPrzypadek.atrWartosc = -1
                Me.aapFormat.atrWartosc = 0
                Me.aapPrefix1.atrWartosc = 0
                Me.aapPrefix2.atrWartosc = " "
                Me.aapSeparator1.atrWartosc = 2
                Me.aapPar1.atrWartosc = 0
                Me.aapSeparator2.atrWartosc = 2
                Me.aapPar2.atrWartosc = 16
                Me.aapSuffix1.atrWartosc = " "
                Me.aapSuffix2.atrWartosc = 0

            ' Same values as the KodPocztowy case. Changing one block does not change the other.
            Case modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta
                'Ksiega wieczysta
                Me.aapPrzypadek.atrWartosc = -1
                Me.aapFormat.atrWartosc = 0
                Me.aapPrefix1.atrWartosc = 0
                Me.aapPrefix2.atrWartosc = " "
                Me.aapSeparator1.atrWartosc = 2
                Me.aapPar1.atrWartosc = 0
                Me.aapSeparator2.atrWartosc = 2
                Me.aapPar2.atrWartosc = 16
                Me.aapSuffix1.atrWartosc = " "
                Me.aapSuffix2.atrWartosc = 0

        End Select

        ' The values set for the type are its defaults: aafClear restores them and
        ' aafGetParametr returns them for blnDomyslne.
        Me.aapPrzypadek.atrWartoscDomyslna = Me.aapPrzypadek.atrWartosc
        Me.aapFormat.atrWartoscDomyslna = Me.aapFormat.atrWartosc
        Me.aapPrefix1.atrWartoscDomyslna = Me.aapPrefix1.atrWartosc
        Me.aapPrefix2.atrWartoscDomyslna = Me.aapPrefix2.atrWartosc
        Me.aapSeparator1.atrWartoscDomyslna = Me.aapSeparator1.atrWartosc
        Me.aapPar1.atrWartoscDomyslna = Me.aapPar1.atrWartosc
        Me.aapSeparator2.atrWartoscDomyslna = Me.aapSeparator2.atrWartosc
        Me.aapPar2.atrWartoscDomyslna = Me.aapPar2.atrWartosc
        Me.aapSuffix1.atrWartoscDomyslna = Me.aapSuffix1.atrWartosc
        Me.aapSuffix2.atrWartoscDomyslna = Me.aapSuffix2.atrWartosc

    End Sub
    ''' <summary>
    ''' Passes this object, its element name and index to clsXml.aafXmlRead. It returns True once
    ''' that call returns, and any exception from the read reaches the caller.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As System.Xml.XmlNode, _
                                ByVal index As Integer) As Boolean
        x.aafXmlRead(xmlParent, Me, Me._mstrXMLElement, index)
        aafXMLLoad = True
    End Function
    ''' <summary>
    ''' Writes this object under the element name the constructor chose. True is returned once
    ''' aafXmlWrite returns, and an exception from it reaches the caller instead.
    ''' </summary>
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As System.Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, Me._mstrXMLElement)

        aafXMLSave = True
    End Function

    'Usluga wyszukiwania/podmiany potrzebuje tego aby zrzucic wartosci parametrow z dialog boxa w odpowiednie pola
    Friend Function aafGetParametr(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        ' Starts as an empty string, so an index outside 0 to 9 returns "" rather than Nothing.
        aafGetParametr = ""

        ' Index order is Przypadek, Format, Prefix1, Prefix2, Separator1, Par1, Separator2, Par2,
        ' Suffix1, Suffix2. Callers that fill dialog fields by position rely on this order.
        Select Case intParamIndex
            Case 0
                ' IIf evaluates both the current and the default value before choosing one and
                ' returns Object, so CType turns the chosen Short or String into text. Example:
                ' for a Data object whose values are unchanged, index 5 gives "16" whether
                ' blnDomyslne is True or False.
                aafGetParametr = CType(IIf(blnDomyslne = False, aapPrzypadek.atrWartosc, aapPrzypadek.atrWartoscDomyslna), String)
            Case 1
                aafGetParametr = CType(IIf(blnDomyslne = False, aapFormat.atrWartosc, aapFormat.atrWartoscDomyslna), String)
            Case 2
                aafGetParametr = CType(IIf(blnDomyslne = False, aapPrefix1.atrWartosc, aapPrefix1.atrWartoscDomyslna), String)
            Case 3
                aafGetParametr = CType(IIf(blnDomyslne = False, aapPrefix2.atrWartosc, aapPrefix2.atrWartoscDomyslna), String)
            Case 4
                aafGetParametr = CType(IIf(blnDomyslne = False, aapSeparator1.atrWartosc, aapSeparator1.atrWartoscDomyslna), String)
            Case 5
                aafGetParametr = CType(IIf(blnDomyslne = False, aapPar1.atrWartosc, aapPar1.atrWartoscDomyslna), String)
            Case 6
                aafGetParametr = CType(IIf(blnDomyslne = False, aapSeparator2.atrWartosc, aapSeparator2.atrWartoscDomyslna), String)
            Case 7
                aafGetParametr = CType(IIf(blnDomyslne = False, aapPar2.atrWartosc, aapPar2.atrWartoscDomyslna), String)
            Case 8
                aafGetParametr = CType(IIf(blnDomyslne = False, aapSuffix1.atrWartosc, aapSuffix1.atrWartoscDomyslna), String)
            Case 9
                aafGetParametr = CType(IIf(blnDomyslne = False, aapSuffix2.atrWartosc, aapSuffix2.atrWartoscDomyslna), String)
        End Select
    End Function
    ''' <summary>
    ''' Calls aafClear on each of the ten attributes. The first two calls go through the backing
    ''' fields and the rest through the properties, which return the same objects.
    ''' </summary>
    Friend Function aafClear() As Boolean
        'Wyczyszczenie atrybutow obiektu
        aafClear = False

        Me._aapPrzypadek.aafClear()
        Me._aapFormat.aafClear()
        Me.aapPrefix1.aafClear()
        Me.aapPrefix2.aafClear()
        Me.aapSeparator1.aafClear()
        Me.aapPar1.aafClear()
        Me.aapSeparator2.aafClear()
        Me.aapPar2.aafClear()
        Me.aapSuffix1.aafClear()
        Me.aapSuffix2.aafClear()

        aafClear = True
    End Function


End Class
