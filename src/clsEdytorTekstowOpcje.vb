''' <summary>
''' zawiera opcje paragrafów
''' </summary>
Friend Class clsEdytorTekstowParametryParagrafy
    ''' <summary>
    ''' Element name shared by aafXMLLoad and aafXMLSave, so a saved block of paragraph options is
    ''' found again under the same tag when read back.
    ''' </summary>
    Friend Const _mIDS_XMLElement As String = "PARAGRAFY"

    Friend Property aapInitOK As Boolean = True

    Friend ReadOnly Property aapSymbol As clsAtrybutInt16
        Get
            Return _aapSymbol
        End Get
    End Property
    ''' <summary>
    ''' WithEvents wires the attribute's aaeBeforeChange event to aafSymbolBeforeChange; the four
    ''' attributes below are built the same way and differ only in their name and third constructor
    ''' argument.
    ''' </summary>
    Friend WithEvents _aapSymbol As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SYMBOL", 2S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    ''' <summary>
    ''' Subscribes to the change event but leaves the new value, blnOK and the message as the raiser
    ''' passed them, so it vetoes no change.
    ''' </summary>
    Private Sub aafSymbolBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSymbol.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapFormat As clsAtrybutInt16
        Get
            Return _aapFormat
        End Get
    End Property
    Friend WithEvents _aapFormat As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "FORMAT", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafFormatBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapFormat.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapSuffix As clsAtrybutInt16
        Get
            Return _aapSuffix
        End Get
    End Property
    Friend WithEvents _aapSuffix As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SUFFIX", 2S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafSuffixBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSuffix.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapWyrownanie As clsAtrybutInt16
        Get
            Return _aapWyrownanie
        End Get
    End Property
    Friend WithEvents _aapWyrownanie As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "WYROWNANIE", 1S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafWyrownanieBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapWyrownanie.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapCzcionka As clsAtrybutInt16
        Get
            Return _aapCzcionka
        End Get
    End Property
    Friend WithEvents _aapCzcionka As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "CZCIONKA", 1S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafCzcionkaBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapCzcionka.aaeBeforeChange

    End Sub

    ''' <summary>
    ''' Reads one option as text by position: 0 symbol, 1 format, 2 suffix, 3 alignment, 4 font;
    ''' blnDomyslne True returns the attribute's default instead of its current value.
    ''' </summary>
    Friend Function aafGetParametr(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        aafGetParametr = ""

        ' Any index outside 0 to 4 matches no Case and leaves the empty string set above.
        Select Case intParamIndex
            Case 0
                ' IIf evaluates both the current and the default value before choosing, and its
                ' Object result is converted to String on assignment.
                aafGetParametr = IIf(Not blnDomyslne, aapSymbol.atrWartosc, aapSymbol.atrWartoscDomyslna)
            Case 1
                aafGetParametr = IIf(Not blnDomyslne, aapFormat.atrWartosc, aapFormat.atrWartoscDomyslna)
            Case 2
                aafGetParametr = IIf(Not blnDomyslne, aapSuffix.atrWartosc, aapSuffix.atrWartoscDomyslna)
            Case 3
                aafGetParametr = IIf(Not blnDomyslne, aapWyrownanie.atrWartosc, aapWyrownanie.atrWartoscDomyslna)
            Case 4
                aafGetParametr = IIf(Not blnDomyslne, aapCzcionka.atrWartosc, aapCzcionka.atrWartoscDomyslna)
        End Select

    End Function

    ''' <summary>
    ''' Calls aafClear on each of the five attributes in turn; the result becomes True once all
    ''' calls return, so a False result is only left if one of them throws.
    ''' </summary>
    Friend Function aafClear() As Boolean
        aafClear = False

        'czyszczenie zmiennych
        aapSymbol.aafClear()
        aapFormat.aafClear()
        aapSuffix.aafClear()
        aapWyrownanie.aafClear()
        aapCzcionka.aafClear()

        aafClear = True
    End Function

    ''' <summary>
    ''' Hands this object, the PARAGRAFY tag and the position among same-named siblings to clsXml,
    ''' which does the reading; True is returned whatever aafXmlRead finds.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As Xml.XmlNode, ByVal index As Integer) As Boolean
        x.aafXmlRead(xmlParent, Me, _mIDS_XMLElement, index)
        aafXMLLoad = True
    End Function

    ''' <summary>
    ''' Writes this object under the PARAGRAFY tag below xmlParent through clsXml; True is returned
    ''' unless aafXmlWrite throws.
    ''' </summary>
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, _mIDS_XMLElement)

        aafXMLSave = True
    End Function

End Class

''' <summary>
''' zawiera pozostałe opcje
''' </summary>
Friend Class clsEdytorTekstowParametryInne
    ''' <summary>
    ''' Tag used for both reading and writing the remaining options, kept distinct from PARAGRAFY so
    ''' both blocks can sit under one parent.
    ''' </summary>
    Friend Const _mIDS_XMLElement As String = "INNE"

    Friend Property aapInitOK As Boolean = True

    Friend ReadOnly Property aapTab As clsAtrybutInt16
        Get
            Return _aapTab
        End Get
    End Property
    Friend WithEvents _aapTab As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "TAB", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafTabBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapTab.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapLiczbaCalkowita As clsAtrybutInt16
        Get
            Return _aapLiczbaCalkowita
        End Get
    End Property
    Friend WithEvents _aapLiczbaCalkowita As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "LICZBA_CALKOWITA", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafLiczbaCalkowitaBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapLiczbaCalkowita.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapLiczbaRzeczywista As clsAtrybutInt16
        Get
            Return _aapLiczbaRzeczywista
        End Get
    End Property
    Friend WithEvents _aapLiczbaRzeczywista As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "LICZBA_RZECZYWISTA", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafLiczbaRzeczywistaBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapLiczbaRzeczywista.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapTaksaBrutto As clsAtrybutInt16
        Get
            Return _aapTaksaBrutto
        End Get
    End Property
    Friend WithEvents _aapTaksaBrutto As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "TAKSA_BRUTTO", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafTaksaBruttoBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapTaksaBrutto.aaeBeforeChange

    End Sub

    ''' <summary>
    ''' Same lookup scheme as for paragraphs: 0 tab, 1 integer, 2 real number, 3 gross fee; any
    ''' other index returns an empty string.
    ''' </summary>
    Friend Function aafGetParametr(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        aafGetParametr = ""

        Select Case intParamIndex
            Case 0
                aafGetParametr = IIf(Not blnDomyslne, aapTab.atrWartosc, aapTab.atrWartoscDomyslna)
            Case 1
                aafGetParametr = IIf(Not blnDomyslne, aapLiczbaCalkowita.atrWartosc, aapLiczbaCalkowita.atrWartoscDomyslna)
            Case 2
                aafGetParametr = IIf(Not blnDomyslne, aapLiczbaRzeczywista.atrWartosc, aapLiczbaRzeczywista.atrWartoscDomyslna)
            Case 3
                aafGetParametr = IIf(Not blnDomyslne, aapTaksaBrutto.atrWartosc, aapTaksaBrutto.atrWartoscDomyslna)
        End Select

    End Function

    ''' <summary>
    ''' Resets the four attributes one after another and then reports True.
    ''' </summary>
    Friend Function aafClear() As Boolean
        aafClear = False

        'czyszczenie zmiennych
        aapTab.aafClear()
        aapLiczbaCalkowita.aafClear()
        aapLiczbaRzeczywista.aafClear()
        aapTaksaBrutto.aafClear()

        aafClear = True
    End Function

    ''' <summary>
    ''' Reads the INNE element at the given position through clsXml into this object.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As Xml.XmlNode, ByVal index As Integer) As Boolean
        x.aafXmlRead(xmlParent, Me, _mIDS_XMLElement, index)
        aafXMLLoad = True
    End Function

    ''' <summary>
    ''' Saves the four attributes as an INNE element through clsXml.
    ''' </summary>
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, _mIDS_XMLElement)

        aafXMLSave = True
    End Function

End Class

''' <summary>
''' zawiera opcje repertorium
''' </summary>
Friend Class clsEdytorTekstowParametryRepertorium
    ''' <summary>
    ''' Tag for the register options block, used by both load and save.
    ''' </summary>
    Friend Const _mIDS_XMLElement As String = "REPERTORIUM"

    Friend Property aapInitOK As Boolean = True

    Friend ReadOnly Property aapPisowniaNazwisk As clsAtrybutInt16
        Get
            Return _aapPisowniaNazwisk
        End Get
    End Property
    Friend WithEvents _aapPisowniaNazwisk As PelbeTor.clsAtrybutInt16 = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "PISOWNIA_NAZWISK", 1S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

    Private Sub aafPisowniaNazwiskBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapPisowniaNazwisk.aaeBeforeChange

    End Sub

    ''' <summary>
    ''' Only index 0 maps to a value here, the surname spelling option; every other index gives an
    ''' empty string.
    ''' </summary>
    Friend Function aafGetParametr(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        aafGetParametr = ""

        Select Case intParamIndex
            Case 0
                aafGetParametr = IIf(Not blnDomyslne, aapPisowniaNazwisk.atrWartosc, aapPisowniaNazwisk.atrWartoscDomyslna)
        End Select

    End Function

    ''' <summary>
    ''' Clears the single attribute and returns True.
    ''' </summary>
    Friend Function aafClear() As Boolean
        aafClear = False

        'czyszczenie zmiennych
        aapPisowniaNazwisk.aafClear()

        aafClear = True
    End Function

    ''' <summary>
    ''' Loads the REPERTORIUM element at the given position into this object via clsXml.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As Xml.XmlNode, ByVal index As Integer) As Boolean
        x.aafXmlRead(xmlParent, Me, _mIDS_XMLElement, index)
        aafXMLLoad = True
    End Function

    ''' <summary>
    ''' Writes this object as a REPERTORIUM element via clsXml.
    ''' </summary>
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, _mIDS_XMLElement)

        aafXMLSave = True
    End Function

End Class

''' <summary>
''' Ordered list of keyboard shortcuts, each pairing an action name with a numeric key code; the
''' list starts with built-in defaults that aafClear later looks up by name.
''' </summary>
Public Class clsEdytorTekstowParametrySkrotyKlaw
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Tag of the collection's block; the single entries are stored under their own ELEMENT tag.
    ''' </summary>
    Friend Const _mIDS_XMLElement As String = "SKROTY_KLAWIATUROWE"

    ''' <summary>
    ''' Fills the fifteen default shortcuts; these names are the keys aafClear matches against, so
    ''' renaming one here makes stored entries with the old name reset to 0.
    ''' </summary>
    Public Sub New()
        'wypełnienie kolekcji domyślnymi wartościami
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Data", 1068))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Rozwiń", 1082))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Paragraf numerowany", 1080))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Paragraf nienumerowany", 1078))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Szukaj", 1083))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Wykreśl", 1087))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Wykreśl wiersz", 1120))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Usuń wykreślenie", 1121))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Klienci", 1075))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("PKD", 1081))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Kalkulator - opłaty", 1079))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Kalkulator - NIP, REGON, PESEL, IBAN", 1076))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Repertorium A", 1065))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Litery", 1084))
        aafAdd(New clsEdytorTekstowParametrySkrotKlaw("Nietypowe litery", 1122))
    End Sub

    ''' <summary>
    ''' Appends without checking for duplicate names and returns the new item's position.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametrySkrotKlaw) As Integer
        aafAdd = List.Add(Item)
    End Function

    ''' <summary>
    ''' Casts the stored object back to the entry type; an index outside the list throws from the
    ''' underlying list.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametrySkrotKlaw
        Get
            Return CType(List(Index), clsEdytorTekstowParametrySkrotKlaw)
        End Get
    End Property

    Friend Function aafGetKlawisz(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        aafGetKlawisz = ""

        ' Only an index past the end is turned into an empty string. intParamIndex must not be
        ' negative. A shortcut is four digits (0112 for a plain F1); an unassigned 0 stays "0".
        If intParamIndex < List.Count Then
            If Not blnDomyslne Then
                aafGetKlawisz = Me.aapItem(intParamIndex).aapSkrot.atrWartosc.ToString("0000;;0")
            Else
                aafGetKlawisz = Me.aapItem(intParamIndex).aapSkrot.atrWartoscDomyslna.ToString("0000;;0")
            End If
        End If

    End Function

    ''' <summary>
    ''' Restores shortcuts to their defaults by name, not by position: a fresh default collection is
    ''' built and each entry takes the key code of the same-named default, or 0 if no name matches.
    ''' </summary>
    Friend Function aafClear() As Boolean
        aafClear = False

        ' A new instance carries only the constructor defaults, so it serves as the reference
        ' table for this reset.
        Dim o As New clsEdytorTekstowParametrySkrotyKlaw
        Dim i As Integer
        Dim j As Integer
        Dim skrot As Int16

        j = 0 : skrot = 0
        ' Only the key code of each entry is changed; names, order and the number of entries stay
        ' as loaded.
        For i = 0 To List.Count - 1
            skrot = 0 : j = 0
            ' The loop ends after the first name match with a positive code; for "Szukaj" it stops
            ' after position 4 with skrot 1083, while an unknown name scans all fifteen defaults
            ' and leaves 0.
            While j < o.Count AndAlso skrot <= 0 'szukanie wartości domyślnej
                If o.aapItem(j).aapNazwa.atrWartosc = Me.aapItem(i).aapNazwa.atrWartosc Then
                    skrot = o.aapItem(j).aapSkrot.atrWartosc
                End If
                j += 1
            End While
            ' Reset values are written into the current value; the entry's own default is left as
            ' it was.
            Me.aapItem(i).aapSkrot.atrWartosc = skrot
        Next

        aafClear = True
    End Function

    ''' <summary>
    ''' Odczyt z pliku XML.
    ''' </summary>
    ''' <param name="x">Obiekt klasy XML.</param>
    ''' <param name="xmlParent">Element nadrzędny wczytywanego elementu.</param>
    Friend Function aafXMLLoad(ByRef x As clsXml, ByVal xmlParent As Xml.XmlNode) As Boolean
        ' The result stays False only if an exception leaves the loop early.
        aafXMLLoad = False

        ' CollectionBase.Clear drops the constructor defaults, so after loading the list holds
        ' only what the file contains; a file without ELEMENT children leaves it empty.
        Me.Clear()

        Dim i As Integer
        Dim sk As clsEdytorTekstowParametrySkrotKlaw
        ' The count of direct ELEMENT children under xmlParent fixes how many entries are created;
        ' entry i is read from the i-th such child.
        For i = 0 To x.aafGet1LevelElementCount(clsEdytorTekstowParametrySkrotKlaw._mIDS_XMLElement, xmlParent) - 1
            'wczytanie elementu
            sk = New clsEdytorTekstowParametrySkrotKlaw
            ' The parameterless constructor gives an entry with blank attributes, which the XML
            ' read then fills.
            sk.aafXMLLoad(x, xmlParent, i)
            'dodanie elementu
            Me.aafAdd(sk)
        Next

        aafXMLLoad = True
    End Function

End Class

''' <summary>
''' One shortcut entry: a name of up to 255 characters and a numeric key code, both kept as
''' attributes so clsXml can read and write them.
''' </summary>
Friend Class clsEdytorTekstowParametrySkrotKlaw
    Friend Const _mIDS_XMLElement As String = "ELEMENT"

    Friend Property aapInitOK As Boolean = True

    Friend ReadOnly Property aapNazwa As clsAtrybutString
        Get
            Return _aapNazwa
        End Get
    End Property
    ''' <summary>
    ''' Private, unlike the option classes' fields, so outside code reaches the attribute only
    ''' through the read-only aapNazwa.
    ''' </summary>
    Private WithEvents _aapNazwa As PelbeTor.clsAtrybutString

    Private Sub aafNazwaBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapNazwa.aaeBeforeChange

    End Sub

    Friend ReadOnly Property aapSkrot As clsAtrybutInt16
        Get
            Return _aapSkrot
        End Get
    End Property
    Private WithEvents _aapSkrot As PelbeTor.clsAtrybutInt16

    Private Sub aafSkrotBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapSkrot.aaeBeforeChange

    End Sub

    ''' <summary>
    ''' Used when loading from XML; value and default are not set here and come from the file or the
    ''' attributes' own construction.
    ''' </summary>
    Friend Sub New()
        _aapNazwa = New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "NAZWA", clsAtrybutString.enuTyp.VarChar, 255I, "", True, "", clsAtrybutBase.enuKlucz.Brak)
        _aapSkrot = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SKROT", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    End Sub

    ''' <summary>
    ''' Used for the built-in defaults: value and default are both set to the given name and code,
    ''' so aafGetKlawisz returns the same text whether blnDomyslne is True or False until the value
    ''' is changed.
    ''' </summary>
    Friend Sub New(ByVal strNazwa As String, ByVal intSkrot As Integer)
        _aapNazwa = New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "NAZWA", clsAtrybutString.enuTyp.VarChar, 255I, "", True, "", clsAtrybutBase.enuKlucz.Brak)
        _aapSkrot = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "SKROT", 0S, 4S, True, "", clsAtrybutBase.enuKlucz.Brak, Nothing)

        _aapNazwa.atrWartosc = strNazwa
        _aapNazwa.atrWartoscDomyslna = strNazwa
        _aapSkrot.atrWartosc = intSkrot
        _aapSkrot.atrWartoscDomyslna = intSkrot
    End Sub

    ''' <summary>
    ''' Reads the ELEMENT child at the given position under xmlParent into this entry.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As Xml.XmlNode, ByVal index As Integer) As Boolean
        x.aafXmlRead(xmlParent, Me, _mIDS_XMLElement, index)
        aafXMLLoad = True
    End Function

    ''' <summary>
    ''' Writes this entry as an ELEMENT child of xmlParent.
    ''' </summary>
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, _mIDS_XMLElement)

        aafXMLSave = True
    End Function

End Class

''' <summary>
''' Fixed list of expansion types, each with a numeric ID and a display name; nothing here loads or
''' saves it.
''' </summary>
Public Class clsEdytorTekstowParametryRozwiniecieTypy
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' IDs run 0 to 13 and then jump to 20, so the last entry sits at position 14 but carries ID
    ''' 20; callers must look up by ID rather than treat the position as the ID.
    ''' </summary>
    Public Sub New()
        'wypełnienie kolekcji domyślnymi wartościami
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(0, "Kwota - zł"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(1, "Kwota - $"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(2, "Kwota - €"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(3, "Kwota - CHF"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(4, "Liczba"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(5, "Powierzchnia - M2"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(6, "Obszar - ha"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(7, "Kubatura - M3"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(8, "Nr działki"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(9, "Ułamek"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(10, "Procent"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(11, "Data"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(12, "PKD"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(13, "Kody pocztowe"))
        aafAdd(New clsEdytorTekstowParametryRozwiniecieTyp(20, "Numer Księgi Wieczystej"))
    End Sub

    ''' <summary>
    ''' Appends and returns the new position; IDs are not checked for repeats.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryRozwiniecieTyp) As Integer
        aafAdd = List.Add(Item)
    End Function

    ''' <summary>
    ''' Returns the entry at a list position, which only matches the ID for the first fourteen
    ''' entries.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryRozwiniecieTyp
        Get
            Return CType(List(Index), clsEdytorTekstowParametryRozwiniecieTyp)
        End Get
    End Property
End Class

''' <summary>
''' Immutable pair of ID and name; the ReadOnly fields can be set only in the constructor, which
''' replaces the 0 and empty-string initial values.
''' </summary>
Friend Class clsEdytorTekstowParametryRozwiniecieTyp
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Fixed list of grammatical cases offered as choices, with IDs 0 and 1 equal to their positions.
''' </summary>
Public Class clsEdytorTekstowParametryPrzypadki
    Inherits System.Collections.CollectionBase

    Public Sub New()
        'wypełnienie kolekcji domyślnymi wartościami
        aafAdd(New clsEdytorTekstowParametryPrzypadek(0, "Mianownik"))
        aafAdd(New clsEdytorTekstowParametryPrzypadek(1, "Dopełniacz"))
    End Sub

    ''' <summary>
    ''' Appends a case and returns its position.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryPrzypadek) As Integer
        aafAdd = List.Add(Item)
    End Function

    ''' <summary>
    ''' Casts the stored object back to a case entry; an index outside the list throws from the
    ''' underlying list.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryPrzypadek
        Get
            Return CType(List(Index), clsEdytorTekstowParametryPrzypadek)
        End Get
    End Property
End Class

''' <summary>
''' Immutable pair of ID and case name, set once in the constructor like the expansion type entries.
''' </summary>
Friend Class clsEdytorTekstowParametryPrzypadek
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class
