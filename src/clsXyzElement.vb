''' <summary>
''' Klasa przechowująca wszystkie licencje danego urządzenia.
''' </summary>
Friend Class clsXyzElement
    Inherits Object

    Friend Const _mIDS_TabelaNazwa As String = "Sys_l"

    Public Const _mIDS_XmlElement As String = "ELEMENT"

    Friend Property InitOK() As Boolean = True

    ''' <summary>
    ''' Primary key of the element, built with an autoincrement descriptor; aafIDBeforeChange
    ''' handles its change event but does nothing, so every new value is accepted.
    ''' </summary>
    Private WithEvents _ID As clsAtrybutInt64 = New clsAtrybutInt64(clsAtrybutBase.enuSqlLevel.SKROT, "ID", 0L, 12, False, "", clsAtrybutBase.enuKlucz.Primary, Nothing, New clsAtrybutAutoincrement(1, 1))

    Private WithEvents _IDZrodlo As clsAtrybutInt64 = New clsAtrybutInt64(clsAtrybutBase.enuSqlLevel.SKROT, "IDZrodlo", 0L, 12, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing, Nothing)

    ''' <summary>
    ''' Stores the encrypted licence record; clsXyzSzczegoly decrypts and parses it only when
    ''' aafSprawdz or aafAktywna first needs it.
    ''' </summary>
    Private WithEvents _aapWpis As clsAtrybutString = New clsAtrybutString(clsAtrybutBase.enuSqlLevel.REJESTR, "strWpis", clsAtrybutString.enuTyp.VarChar, 512, "", True, "", clsAtrybutBase.enuKlucz.Brak)

    Public ReadOnly Property ID() As clsAtrybutInt64
        Get
            Return _ID
        End Get
    End Property

    Private Sub aafIDBeforeChange(ByRef intNowaWartosc As Long, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _ID.aaeBeforeChange
    End Sub

    Public ReadOnly Property IDZrodlo() As clsAtrybutInt64
        Get
            Return _IDZrodlo
        End Get
    End Property

    Private Sub aafIDZrodloBeforeChange(ByRef intNowaWartosc As Long, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _IDZrodlo.aaeBeforeChange
    End Sub

    Friend ReadOnly Property aapWpis() As clsAtrybutString
        Get
            Return _aapWpis
        End Get
    End Property

    Private Sub aafWpisBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapWpis.aaeBeforeChange
        ' Clears the cached details before validation, so the next aafSprawdz or aafAktywna call
        ' parses the entry again, even if this change is then rejected.
        _aapSzczegoly = Nothing
        ' When InitOK is False the new value is not validated here at all.
        If InitOK Then
            Dim enuWynik As clsAtrybutBase.enuIsValid = _aapWpis.aafIsValid(strNowaWartosc, "")
            ' Any result other than OK rejects the change, but only a length failure sets a
            ' message, naming the attribute's atrDlugosc limit; other failures leave
            ' strKomunikatBlad unchanged.
            If enuWynik <> clsAtrybutBase.enuIsValid.OK Then
                blnOK = False
                Select Case enuWynik
                    Case clsAtrybutBase.enuIsValid.BLAD_DLUGOSC
                        strKomunikatBlad = "Zbyt długa wartość w polu ""Wpis"" (max. " & CStr(_aapWpis.atrDlugosc) & ")."
                End Select
            End If
        End If
    End Sub


    ''' <summary>
    ''' Parsed form of the entry, built on demand and shared by aafSprawdz and aafAktywna, then
    ''' reset by aafWpisBeforeChange whenever the entry changes.
    ''' </summary>
    Private _aapSzczegoly As clsXyzSzczegoly


    Friend Sub New(ByVal intID As Long, ByVal strWpis As String)
        _ID.atrWartosc = intID
        _aapWpis.atrWartosc = strWpis
    End Sub


    Friend Sub New()
    End Sub


    ''' <summary>
    ''' Loads the attributes through aafXMLLoad, passing the node and index on to clsXml.aafXmlRead.
    ''' </summary>
    Friend Sub New(ByVal xmlDoc As clsXml, ByVal xmlLicencja As Xml.XmlNode, ByVal index As Integer)
        Call aafXMLLoad(xmlDoc, xmlLicencja, index)
    End Sub


    Friend Function aafSQLLoad(ByVal intID As Long) As Boolean
        Dim blnResult As Boolean = False
        Return blnResult
    End Function


    Friend Function aafSQLSave() As Boolean
        Dim blnResult As Boolean = False
        Return blnResult
    End Function


    Friend Function aafXMLLoad(ByVal xmlDoc As clsXml, ByVal xmlElement As Xml.XmlNode, ByVal index As Integer) As Boolean
        Dim blnResult As Boolean = False
        ' Uses the same ELEMENT name that aafXMLSave writes, so a saved element can be read back
        ' by this call.
        xmlDoc.aafXmlRead(xmlElement, Me, _mIDS_XmlElement, index)
        blnResult = True
        Return blnResult
    End Function


    Friend Function aafXMLSave(ByRef xmlDoc As clsXml, ByRef xmlParent As Xml.XmlNode) As Boolean
        Dim blnResult As Boolean = False
        ' The node is created by xmlDoc, filled with this object's attributes and only then
        ' appended under xmlParent; the result is True whenever no call throws.
        Dim xmlWezel As Xml.XmlNode = xmlDoc.CreateElement(_mIDS_XmlElement)
        xmlDoc.aafXmlWrite(xmlWezel, Me, _mIDS_XmlElement)
        xmlParent.AppendChild(xmlWezel)
        blnResult = True
        Return blnResult
    End Function

    ''' <summary>
    ''' Funkcja sprawdza czy dany moduł jest dostępny w licencji.
    ''' </summary>
    ''' <param name="intModul">Identyfikator sprawdzanego modułu.</param>
    Friend Function aafSprawdz(ByVal intModul As clsXyz.enuProgramModuly) As Boolean
        Dim blnResult As Boolean = False
        Dim blnDostepny As Boolean = False
        ' The first check after construction or after an entry change decrypts and parses the
        ' record; later checks reuse that result.
        If IsNothing(_aapSzczegoly) Then
            _aapSzczegoly = New clsXyzSzczegoly(_aapWpis.atrWartosc)
        End If
        ' Module availability is a bitwise test, e.g. aapModuly 5 (binary 101) with module value 4
        ' gives 4, so the module is granted if the licence is active, while module value 2 gives 0
        ' and the result is False. AndAlso skips aafAktywna when the bit is absent.
        If (_aapSzczegoly.aapModuly And CInt(intModul)) <> 0L AndAlso aafAktywna() Then
            blnDostepny = True
        End If
        blnResult = blnDostepny
        Return blnResult
    End Function


    Friend Function aafAktywna() As Boolean
        Dim blnResult As Boolean = False
        Dim blnAktywna As Boolean = False
        If IsNothing(_aapSzczegoly) Then
            _aapSzczegoly = New clsXyzSzczegoly(_aapWpis.atrWartosc)
        End If
        ' Both ends of the date range are inclusive and a cancelled licence is never active. If
        ' the record has no date fields, both dates keep their equal default, which lies in the
        ' past, so the end test fails.
        If DateTime.Compare(_aapSzczegoly.aapDataPocz, DateTime.Now) <= 0 AndAlso DateTime.Compare(_aapSzczegoly.aapDataKonc, DateTime.Now) >= 0 AndAlso Not _aapSzczegoly.aapAnulowana Then
            blnAktywna = True
        End If
        blnResult = blnAktywna
        Return blnResult
    End Function

End Class


Friend Class clsXyzSzczegoly

    Friend Property aapID() As Long = 0L

    Friend Property aapIDAplikacja() As Integer = 0

    Friend Property aapIDKlient() As String = ""

    Friend Property aapModuly() As Long = 0L

    Friend Property aapDataPocz() As DateTime = #1/1/1900#

    Friend Property aapDataKonc() As DateTime = #1/1/1900#

    Friend Property aapLiczbaStanowisk() As Integer = 0

    Friend Property aapWolumen() As String = ""

    Friend Property aapAnulowana() As Boolean = False


    ''' <summary>
    ''' Parses the record at once, so decryption, tamper or conversion exceptions from aafLoad
    ''' propagate to the caller.
    ''' </summary>
    Friend Sub New(ByVal strRekord As String)
        Call aafLoad(strRekord)
    End Sub


    Friend Sub New()
    End Sub


    Friend Function aafLoad(ByVal strRekord As String) As Boolean
        Dim blnResult As Boolean = False
        Dim strPola() As String
        Dim intIndeks As Integer
        Dim objSzyfr As New clsXyzSzyfr
        ' Decrypts the record and checks its hash; for input that is blank or does not split into
        ' exactly two parts, aafDeszyfruj returns an empty string.
        strRekord = objSzyfr.aafDeszyfruj(strRekord)
        objSzyfr = Nothing
        ' Positions 0 to 8 map to ID, application, client, modules, start, end, seat count, volume
        ' and cancelled flag. Extra fields are ignored and missing trailing ones keep their
        ' defaults, e.g. "7:2:K:5" sets four fields only. An empty record gives one empty field,
        ' which CLng cannot convert, so it throws.
        strPola = strRekord.Split(":"c)
        intIndeks = 0
        For intIndeks = 0 To strPola.GetUpperBound(0)
            Select Case intIndeks
                Case 0
                    aapID = CLng(strPola(intIndeks))
                Case 1
                    aapIDAplikacja = CInt(strPola(intIndeks))
                Case 2
                    aapIDKlient = strPola(intIndeks)
                Case 3
                    aapModuly = CLng(strPola(intIndeks))
                Case 4
                    aapDataPocz = CDate(strPola(intIndeks))
                Case 5
                    aapDataKonc = CDate(strPola(intIndeks))
                Case 6
                    aapLiczbaStanowisk = CInt(strPola(intIndeks))
                Case 7
                    aapWolumen = strPola(intIndeks)
                Case 8
                    aapAnulowana = CBool(strPola(intIndeks))
            End Select
        Next
        ' Reached only if every conversion succeeded.
        blnResult = True
        Return blnResult
    End Function


    Friend Function aafSave() As String
        Dim strResult As String = ""
        Dim objSzyfr As New clsXyzSzyfr
        With objSzyfr
            ' Fields are joined with ':' in the order aafLoad reads them, so aapIDKlient and
            ' aapWolumen must not contain ':' or later fields shift on reload.
            strResult = .aafSzyfruj(CStr(aapID) & ":" & CStr(aapIDAplikacja) & ":" & aapIDKlient & ":" & CStr(aapModuly) & ":" & Format(aapDataPocz, "yyy-MM-dd") & ":" & Format(aapDataKonc, "yyy-MM-dd") & ":" & CStr(aapLiczbaStanowisk) & ":" & aapWolumen & ":" & CStr(aapAnulowana))
        End With
        objSzyfr = Nothing
        Return strResult
    End Function
End Class


Friend Class clsXyzSzyfr
    Private Const _mIDS_RijndaelKlucz As String = "PLACEHOLDER_RIJNDAEL_KEY_32CHARS"

    Private Const _mIDS_RijndaelIV As String = "PLACEHOLDER_IV16"


    ''' <summary>
    ''' Built once per instance with the class's fixed key and IV, so text encrypted by one instance
    ''' can be decrypted by any other.
    ''' </summary>
    Private _aapRijndael As clsRijndael

    Public Sub New()
        _aapRijndael = New clsRijndael(_mIDS_RijndaelKlucz, _mIDS_RijndaelIV)
    End Sub

    Friend Function aafSzyfruj(ByVal strDane As String) As String
        ' The output is the encrypted text, a ':' separator, then the aafSha1 hash of the plain
        ' text, which aafDeszyfruj uses to detect altered data.
        Dim strResult As String = _aapRijndael.aafEncrypt(strDane) & ":" & modNarzedzia.aafSha1(strDane)
        Return strResult
    End Function


    Friend Function aafDeszyfruj(ByVal strDane As String) As String
        Dim strResult As String = ""
        Dim strOdszyfrowane As String = ""
        If strDane.Trim().Length > 0 Then
            Dim strCzesci() As String
            strCzesci = strDane.Split(":"c)
            If strCzesci.GetUpperBound(0) = 1 Then
                strOdszyfrowane = _aapRijndael.aafDecrypt(strCzesci(0))
                ' The comparison ignores letter case and surrounding spaces. A mismatch throws
                ' clsException instead of returning the decrypted text.
                If modNarzedzia.aafSha1(strOdszyfrowane).ToUpper().Trim() <> strCzesci(1).ToUpper().Trim() Then
                    Throw New clsException("Wykryto ingerencję w dane przechowywane w bazie.")
                End If
            End If
        End If
        ' Stays empty when the input was blank or did not have exactly one separator.
        strResult = strOdszyfrowane
        Return strResult
    End Function

End Class
