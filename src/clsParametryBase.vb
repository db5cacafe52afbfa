' Defines fixed lists of selectable variants and a serializable parameter record whose string
' attributes are checked before each change. Each variant collection fills itself in its
' constructor, so its list index equals the enum value stored as the variant ID. clsParametryBase
' stores one parameter record and can write itself to XML (file, string or an existing document)
' and read itself back. While loading or clearing it sets InitOK to False, which makes the change
' handlers skip validation. The XML column holds a small document that clsXMLParametry parses into
' clsXMLParametr items and writes back out.
Imports System.DirectoryServices
Imports System.Xml

''' <summary>
''' Read-only list of the number variants; the only items are the ones the constructor adds.
''' </summary>
Public Class clsEdytorTekstowParametryInneLiczbaCWarianty
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()

        ' Items are added in enum order, so the list index equals the ID, for example aapItem(6)
        ' is the KUBATURA variant with ID 6.
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.LICZBA, "liczbę"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.KWOTA_ZL, "kwotę w zł"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.KWOTA_USD, "kwotę w USD"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.KWOTA_EUR, "kwotę w EUR"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.KWOTA_CHF, "kwotę w CHF"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.POWIERZCHNIA, "powierzchnię w M2"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaCWariant(clsEdytorTekstowParametryInneLiczbaCWariant.enuLiczbaC.KUBATURA, "kubaturę w M3"))
    End Sub

    ''' <summary>
    ''' Returns the zero-based position that List.Add assigned to the new item.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryInneLiczbaCWariant) As Integer
        Return List.Add(Item)
    End Function

    ''' <summary>
    ''' Casts the stored object back to the variant type; an index outside 0 to Count - 1 makes
    ''' CollectionBase throw ArgumentOutOfRangeException.
    ''' </summary>
    Friend Default ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryInneLiczbaCWariant
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryInneLiczbaCWariant)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryInneLiczbaCWariant
    ''' <summary>
    ''' Holds the enum value as a plain Integer, so callers compare it with CInt of an enuLiczbaC
    ''' member.
    ''' </summary>
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, LICZBA = 0 up to KUBATURA = 6.
    ''' </summary>
    Friend Enum enuLiczbaC As Integer
        LICZBA
        KWOTA_ZL
        KWOTA_USD
        KWOTA_EUR
        KWOTA_CHF
        POWIERZCHNIA
        KUBATURA
    End Enum

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        MyBase.New()

        Me.ID = intID
        Me.Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Same pattern as the number variant list, but with its own enum and without a plain number entry.
''' </summary>
Public Class clsEdytorTekstowParametryInneLiczbaRWarianty
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()

        ' Added in enuLiczbaR order, so index and ID match, 0 to 7.
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.KWOTA_ZL, "kwotę w zł"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.KWOTA_USD, "kwotę w USD"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.KWOTA_EUR, "kwotę w EURO"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.KWOTA_CHF, "kwotę w CHF"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.POWIERZCHNIA, "powierzchnię w M2"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.KUBATURA, "kubaturę w M3"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.ULAMEK_DZIESIETNY, "ułamek dziesiętny"))
        aafAdd(New clsEdytorTekstowParametryInneLiczbaRWariant(clsEdytorTekstowParametryInneLiczbaRWariant.enuLiczbaR.OBSZAR, "obszar"))
    End Sub

    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryInneLiczbaRWariant) As Integer
        Return List.Add(Item)
    End Function

    Friend Default ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryInneLiczbaRWariant
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryInneLiczbaRWariant)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryInneLiczbaRWariant
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' The numbering differs from enuLiczbaC: KWOTA_ZL is 0 here but 1 there, so IDs from the two
    ''' lists must not be mixed.
    ''' </summary>
    Friend Enum enuLiczbaR As Integer
        KWOTA_ZL
        KWOTA_USD
        KWOTA_EUR
        KWOTA_CHF
        POWIERZCHNIA
        KUBATURA
        ULAMEK_DZIESIETNY
        OBSZAR
    End Enum

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        MyBase.New()

        Me.ID = intID
        Me.Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Two-item list of name order choices, indexed the same way as the other variant lists.
''' </summary>
Public Class clsEdytorTekstowParametryRepPisowniaNazwiskWarianty
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()

        ' IMIE_NAZWISKO is added first, so index 0 and ID 0 refer to the same entry.
        aafAdd(New clsEdytorTekstowParametryRepPisowniaNazwiskWariant(clsEdytorTekstowParametryRepPisowniaNazwiskWariant.enuPisowniaNazwisk.IMIE_NAZWISKO, "Imię i nazwisko"))
        aafAdd(New clsEdytorTekstowParametryRepPisowniaNazwiskWariant(clsEdytorTekstowParametryRepPisowniaNazwiskWariant.enuPisowniaNazwisk.NAZWISKO_IMIE, "Nazwisko i imię"))
    End Sub

    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryRepPisowniaNazwiskWariant) As Integer
        Return List.Add(Item)
    End Function

    Friend Default ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryRepPisowniaNazwiskWariant
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryRepPisowniaNazwiskWariant)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryRepPisowniaNazwiskWariant
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Enum enuPisowniaNazwisk As Integer
        IMIE_NAZWISKO
        NAZWISKO_IMIE
    End Enum

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        MyBase.New()

        Me.ID = intID
        Me.Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' One parameter row: four short text fields, an XML text field and an ID, with save and load
''' through clsXml.
''' </summary>
<Serializable()>
Friend Class clsParametryBase
    '***************************************************
    '*  Tabela SQL, pola, właściwości
    '(client side, server side)
    '***************************************************
    Friend Const _mIDS_TabelaNazwa As String = "Parametry"
    ''' <summary>
    ''' As a custom numeric format string, ID 42 formats as "PAR 42" and ID 0 as "PAR 0".
    ''' </summary>
    Friend Const IDFormat As String = "PAR ####0"

    '***************************************************
    '*  Pola, właściwości - XML
    '(client side)
    '***************************************************
    Friend Const _mIDS_XmlKlasa = "PARAMETR"
    Friend Const _mIDS_XmlKategoria = "DANE"
    Public Const _mIDS_XmlElement = "ELEMENT"

    '***************************************************
    '*  Inicjalizacja
    '***************************************************
    Friend Property InitOK As Boolean = True

    '***************************************************
    '*  Atrybuty
    '***************************************************
    Private WithEvents _ID As New clsAtrybutInt64(clsAtrybutBase.enuSqlLevel.SKROT, "ID", 0, 12, False, "", clsAtrybutBase.enuKlucz.Primary, Nothing, New clsAtrybutAutoincrement(1, 1))
    ''' <summary>
    ''' Exposes the attribute object itself, so callers read and set the value through atrWartosc.
    ''' </summary>
    Public ReadOnly Property ID() As clsAtrybutInt64
        Get
            Return _ID
        End Get
    End Property

    Private Sub aafIDBeforeChange(ByRef intNowaWartosc As Long, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _ID.aaeBeforeChange
    End Sub

    Private WithEvents _aapNazwaKomputera As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.SKROT, "strNazwaKomputera", clsAtrybutString.enuTyp.VarChar, 250, "", True, "", clsAtrybutBase.enuKlucz.Brak)
    Friend ReadOnly Property aapNazwaKomputera() As clsAtrybutString
        Get
            Return _aapNazwaKomputera
        End Get
    End Property

    ''' <summary>
    ''' The ByRef arguments carry the result back to the attribute raising the event: setting blnOK
    ''' to False rejects the new value. Validation runs only while the InitOK property (its backing
    ''' field _InitOK) is True, so loads and clears can set any value.
    ''' </summary>
    Private Sub aafNazwaKomputeraBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapNazwaKomputera.aaeBeforeChange
        If _InitOK = True Then
            Select Case _aapNazwaKomputera.aafIsValid(strNowaWartosc, "")
                Case clsAtrybutBase.enuIsValid.OK
                    'nic
                Case clsAtrybutBase.enuIsValid.BLAD_DLUGOSC
                    blnOK = False
                    ' Only a length failure gets a message, built from the attribute's maximum
                    ' length.
                    strKomunikatBlad = "Zbyt długa wartość (max. " & _aapNazwaKomputera.atrDlugosc & ")."
                Case Else
                    ' Any other validation failure rejects the value without filling in a message.
                    blnOK = False
            End Select
        End If
    End Sub

    Private WithEvents _aapKlasa As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.SKROT, "strKlasa", clsAtrybutString.enuTyp.VarChar, 250, "", True, "", clsAtrybutBase.enuKlucz.Brak)
    Friend ReadOnly Property aapKlasa() As clsAtrybutString
        Get
            Return _aapKlasa
        End Get
    End Property

    ''' <summary>
    ''' Same length check as the computer name handler, applied to the class field.
    ''' </summary>
    Private Sub aafKlasaBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapKlasa.aaeBeforeChange
        If _InitOK = True Then
            Select Case _aapKlasa.aafIsValid(strNowaWartosc, "")
                Case clsAtrybutBase.enuIsValid.OK
                    'nic
                Case clsAtrybutBase.enuIsValid.BLAD_DLUGOSC
                    blnOK = False
                    strKomunikatBlad = "Zbyt długa wartość (max. " & _aapKlasa.atrDlugosc & ")."
                Case Else
                    blnOK = False
            End Select
        End If
    End Sub

    Private WithEvents _aapModul As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.SKROT, "strModul", clsAtrybutString.enuTyp.VarChar, 250, "", True, "", clsAtrybutBase.enuKlucz.Brak)
    Friend ReadOnly Property aapModul() As clsAtrybutString
        Get
            Return _aapModul
        End Get
    End Property

    ''' <summary>
    ''' Same length check, applied to the module field.
    ''' </summary>
    Private Sub aafModulBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapModul.aaeBeforeChange
        If _InitOK = True Then
            Select Case _aapModul.aafIsValid(strNowaWartosc, "")
                Case clsAtrybutBase.enuIsValid.OK
                    'nic
                Case clsAtrybutBase.enuIsValid.BLAD_DLUGOSC
                    blnOK = False
                    strKomunikatBlad = "Zbyt długa wartość (max. " & _aapModul.atrDlugosc & ")."
                Case Else
                    blnOK = False
            End Select
        End If
    End Sub

    Private WithEvents _aapTyp As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.SKROT, "strTyp", clsAtrybutString.enuTyp.VarChar, 250, "", True, "", clsAtrybutBase.enuKlucz.Brak)
    Friend ReadOnly Property aapTyp() As clsAtrybutString
        Get
            Return _aapTyp
        End Get
    End Property

    ''' <summary>
    ''' Same length check, applied to the type field.
    ''' </summary>
    Private Sub aafTypBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapTyp.aaeBeforeChange
        If _InitOK = True Then
            Select Case _aapTyp.aafIsValid(strNowaWartosc, "")
                Case clsAtrybutBase.enuIsValid.OK
                    'nic
                Case clsAtrybutBase.enuIsValid.BLAD_DLUGOSC
                    blnOK = False
                    strKomunikatBlad = "Zbyt długa wartość (max. " & _aapTyp.atrDlugosc & ")."
                Case Else
                    blnOK = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Holds the parameter list as XML text in the form that clsXMLParametry.aafToXMLString
    ''' produces.
    ''' </summary>
    Private WithEvents _aapXMLParametry As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "strXMLParametry", clsAtrybutString.enuTyp.nText, 100000, "", False, "", clsAtrybutBase.enuKlucz.Brak)
    Friend ReadOnly Property aapXMLParametry() As clsAtrybutString
        Get
            Return _aapXMLParametry
        End Get
    End Property
    ''' <summary>
    ''' Each read parses the stored text into a new collection, so changes to the returned items are
    ''' not kept until the caller converts the collection back with aafToXMLString and assigns the
    ''' result to atrWartosc.
    ''' </summary>
    Friend ReadOnly Property aapXMLParametryKlasa() As clsXMLParametry
        Get
            ' Null or empty text gives an empty collection without calling the XML parser.
            If String.IsNullOrEmpty(_aapXMLParametry.atrWartosc) Then Return New clsXMLParametry()
            Return New clsXMLParametry(_aapXMLParametry.atrWartosc)
        End Get
    End Property

    ''' <summary>
    ''' Any non-OK result rejects the value, but only a length failure sets a message.
    ''' </summary>
    Private Sub aafXMLParametryBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapXMLParametry.aaeBeforeChange
        If _InitOK = True Then
            Dim eRet As clsAtrybutBase.enuIsValid = _aapXMLParametry.aafIsValid(strNowaWartosc, "")
            If _InitOK = True Then
                If eRet <> clsAtrybutBase.enuIsValid.OK Then
                    blnOK = False
                    Select Case eRet
                        Case clsAtrybutBase.enuIsValid.BLAD_DLUGOSC
                            strKomunikatBlad = "Zbyt długa wartość (max. " & _aapXMLParametry.atrDlugosc & ")."
                    End Select
                End If
            End If
        End If
    End Sub

    Friend Function aafSQLLoad(ByVal ParametryWarunki As clsParametryBase)
    End Function

    Friend Function aafSQLLoad(ByVal intID As Integer) As Boolean
    End Function

    Friend Function aafSQLSave() As Boolean
    End Function

    Friend Function aafSQLDelete() As Boolean
    End Function

    ''' <summary>
    ''' Writes the record into a new clsXml document and saves it to the given path; the result is
    ''' whatever aafSaveToFile reports.
    ''' </summary>
    Friend Function aafXMLSave(ByVal blnShowDialog As Boolean, ByVal strPlikSciezka As String) As Boolean
        Dim blnRet As Boolean = False

        Dim x As New clsXml(aapAplikacja.aapNazwa, _mIDS_XmlKlasa, _mIDS_XmlKategoria, "200801")
        Dim y As System.Xml.XmlNode = x.CreateElement(_mIDS_XmlElement)
        x.aafXmlWrite(y, Me, _mIDS_XmlElement)
        blnRet = x.aafSaveToFile(strPlikSciezka, blnShowDialog, False)

        Return blnRet
    End Function

    ''' <summary>
    ''' Builds the same document as the file overload but returns it as a string.
    ''' </summary>
    Friend Function aafXMLSave() As String
        Dim strRet As String = ""

        Dim x As New clsXml(aapAplikacja.aapNazwa, _mIDS_XmlKlasa, _mIDS_XmlKategoria, "200801")
        Dim y As System.Xml.XmlNode = x.CreateElement(_mIDS_XmlElement)
        x.aafXmlWrite(y, Me, _mIDS_XmlElement)
        strRet = x.aafToXmlString(True, False)

        Return strRet
    End Function

    ''' <summary>
    ''' Writes the record under a node of a document the caller already owns, so several records can
    ''' share one file; it returns True once the write call finishes.
    ''' </summary>
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As XmlNode) As Boolean
        Dim blnRet As Boolean = False

        x.aafXmlWrite(xmlParent, Me, _mIDS_XmlElement)
        blnRet = True

        Return blnRet
    End Function


    ''' <summary>
    ''' Reads the record from a file into this instance and returns True only when the headers match
    ''' and a root element exists.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal blnShowDialog As Boolean, ByVal strPlikSciezka As String) As Boolean
        Dim blnRet As Boolean = False

        ' Turns validation off so the values read from the file are not checked by the change
        ' handlers.
        Me.InitOK = False
        ' Saves the current ID so the record keeps its identity, for example ID 42 stays 42 even
        ' if the file holds ID 7.
        Dim intID As Long = Me.ID.atrWartosc

        Dim x As New clsXml(blnShowDialog, strPlikSciezka)
        If x.aafXMLSprawdzNaglowki(_mIDS_XmlKlasa, _mIDS_XmlKategoria) = True Then
            If IsNothing(x.xmlRoot) = False Then
                x.aafXmlRead(x.xmlRoot, Me, _mIDS_XmlElement, 0)
                blnRet = True
            End If
        End If

        ' Restores the saved ID and turns validation back on, in both the success and the failure
        ' path.
        Me.ID.atrWartosc = intID
        Me.InitOK = True

        Return blnRet
    End Function

    ''' <summary>
    ''' Reads the element at the given index under a node the caller supplies, and leaves InitOK and
    ''' ID unchanged.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlElement As System.Xml.XmlNode, ByVal index As Integer) As Boolean
        Dim blnRet As Boolean = False

        x.aafXmlRead(xmlElement, Me, _mIDS_XmlElement, index)

        Return True
    End Function

    ''' <summary>
    ''' Same steps as the file overload, with the document parsed from the XML text passed in.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal strXML As String) As Boolean
        Dim blnRet As Boolean = False

        Me.InitOK = False
        Dim intID As Long = Me.ID.atrWartosc

        Dim x As New clsXml(strXML, False)
        If x.aafXMLSprawdzNaglowki(_mIDS_XmlKlasa, _mIDS_XmlKategoria) = True Then
            x.aafXmlRead(x.xmlRoot, Me, _mIDS_XmlElement, 0)
            blnRet = True
        End If

        Me.ID.atrWartosc = intID
        Me.InitOK = True

        Return blnRet

    End Function

    ''' <summary>
    ''' Resets every text attribute with validation off, and zeroes the ID only when blnClearID is
    ''' True so a record can be cleared and keep its key.
    ''' </summary>
    Friend Function aafClear(ByVal blnClearID As Boolean) As Boolean
        Dim blnRet As Boolean = False

        Me.InitOK = False
        If blnClearID = True Then _ID.atrWartosc = 0
        _aapNazwaKomputera.aafClear()
        _aapKlasa.aafClear()
        _aapModul.aafClear()
        _aapTyp.aafClear()
        _aapXMLParametry.aafClear()
        Me.InitOK = True

        blnRet = True

        Return blnRet
    End Function

End Class

''' <summary>
''' Collection of name, value and description triples parsed from or written to a PARAMETRY element.
''' </summary>
Friend Class clsXMLParametry
    Inherits CollectionBase

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub New(ByVal strXML As String)
        MyBase.New()

        aafFromXMLString(strXML)
    End Sub

    Friend Function aafAdd(ByVal Item As clsXMLParametr) As Integer
        Return List.Add(Item)
    End Function

    Friend Default Property aapItem(ByVal Index As Integer) As clsXMLParametr
        Get
            Return CType(List.Item(Index), clsXMLParametr)
        End Get
        Set(ByVal Value As clsXMLParametr)
            List.Item(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the XML by hand: one PARAMETR element per item, with attribute names taken from each
    ''' attribute's atrPoleNazwa, inside a PARAMETRY root. With no items the result is just the
    ''' opening and closing root tags on two lines.
    ''' </summary>
    Friend Function aafToXMLString() As String
        Dim strRet As String = ""

        Dim i As Integer

        Dim str As String = "<PARAMETRY>"

        For i = 0 To Me.List.Count - 1
            ' The values sit inside single quotes, so SecurityElement.Escape matters; for example
            ' O'Neil & Co becomes O&apos;Neil &amp; Co.
            str &= vbCrLf & vbTab & "<PARAMETR " & Me.aapItem(i).Nazwa.atrPoleNazwa & "='" & System.Security.SecurityElement.Escape(Me.aapItem(i).Nazwa.atrWartosc) & "' " & Me.aapItem(i).Wartosc.atrPoleNazwa & "='" & System.Security.SecurityElement.Escape(Me.aapItem(i).Wartosc.atrWartosc) & "' " & Me.aapItem(i).Opis.atrPoleNazwa & "='" & System.Security.SecurityElement.Escape(Me.aapItem(i).Opis.atrWartosc) & "' />"
        Next

        str &= vbCrLf & "</PARAMETRY>"

        strRet = str

        Return strRet
    End Function

    ''' <summary>
    ''' Appends one item for each child of the first node; it never clears the collection first, and
    ''' LoadXml throws on malformed text.
    ''' </summary>
    Friend Function aafFromXMLString(ByVal strXML As String) As Boolean
        Dim blnRet As Boolean = False

        Dim i As Integer

        Dim xmlDoc As New Xml.XmlDataDocument
        ' With no resolver, the document does not fetch external resources such as DTDs while it
        ' loads.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(strXML)

        Dim xmlNode As System.Xml.XmlNode

        ' Takes the first child of the document, so text that starts with an XML declaration gives
        ' the declaration node, which has no children, and no items.
        xmlNode = xmlDoc.ChildNodes(0)

        For i = 0 To xmlNode.ChildNodes.Count - 1
            aafAdd(New clsXMLParametr(xmlNode.ChildNodes(i)))
        Next

        blnRet = True

        Return blnRet
    End Function
End Class

''' <summary>
''' One parameter with three string attributes; their field names double as the XML attribute names
''' on write and on read.
''' </summary>
Friend Class clsXMLParametr
    Friend Nazwa As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "NAZWA", clsAtrybutString.enuTyp.VarChar, 250, "", False, "", clsAtrybutBase.enuKlucz.Brak)
    Friend Wartosc As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "WARTOSC", clsAtrybutString.enuTyp.VarChar, 250, "", False, "", clsAtrybutBase.enuKlucz.Brak)
    ''' <summary>
    ''' Attribute lookup in XML is case-sensitive, so the mixed-case name must stay the same on
    ''' write and on read.
    ''' </summary>
    Friend Opis As New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "oPIS", clsAtrybutString.enuTyp.VarChar, 250, "", False, "", clsAtrybutBase.enuKlucz.Brak)

    Friend Sub New()
        MyBase.New()

    End Sub

    Friend Sub New(ByVal strNazwa As String, ByVal strWartosc As String, ByVal strOpis As String)
        MyBase.New()

        Me.Nazwa.atrWartosc = strNazwa
        Me.Wartosc.atrWartosc = strWartosc
        Me.Opis.atrWartosc = strOpis
    End Sub

    ''' <summary>
    ''' Copies each attribute that exists on the node and leaves the default for any missing one.
    ''' </summary>
    Friend Sub New(ByVal xmlNode As Xml.XmlNode)
        MyBase.New()

        If IsNothing(xmlNode.Attributes(Nazwa.atrPoleNazwa)) = False Then
            ' Values are trimmed, so a stored " 5 " comes back as "5" after a round trip.
            Me.Nazwa.atrWartosc = xmlNode.Attributes(Nazwa.atrPoleNazwa).Value.Trim()
        End If

        If IsNothing(xmlNode.Attributes(Wartosc.atrPoleNazwa)) = False Then
            Me.Wartosc.atrWartosc = xmlNode.Attributes(Wartosc.atrPoleNazwa).Value.Trim()
        End If


        If IsNothing(xmlNode.Attributes(Opis.atrPoleNazwa)) = False Then
            Me.Opis.atrWartosc = xmlNode.Attributes(Opis.atrPoleNazwa).Value.Trim()
        End If

    End Sub
End Class
