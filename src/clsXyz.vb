Imports System.IO
Imports System.Threading
Imports System.Xml

''' <summary>
''' Typed list of clsXyzElement entries built on CollectionBase. Entries are loaded from the
''' configuration XML file, refreshed from the licence web service, written back to the same file,
''' and then queried per program module.
''' </summary>
Friend Class clsXyz
    Inherits CollectionBase

    ''' <summary>
    ''' Every module value is a distinct power of two, so values can be combined and tested as bit
    ''' flags; Kalkulator_Rejenta adds no new bit and equals Kalkulatory (512).
    ''' </summary>
    Friend Enum enuProgramModuly
        RenneNex = 1
        Giif = 2
        GiifAnalizy = 4
        PrawnikNRA = 8
        PrawnikRA = 16
        Prawnik = 32
        RejentKRN = 64
        RejentRIN = 128
        Rejent = 256
        Kalkulatory = 512
        Ksiegowosc = 1024
        Poczta = 2048
        Terminarz = 4096
        EdytorTeksow = 8192
        Kalkulator_Rejenta = Kalkulatory
    End Enum

#Region "Zmienne prywatne"

    ''' <summary>
    ''' Znaki używane podczas walidacji klucza licencyjnego
    ''' </summary>
    ''' <remarks></remarks>
    Private _aapBase36String As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"

    ''' <summary>
    ''' ELEMENT, LICENCJE and L_PARAM are element names in the configuration file. LICENCJE holds
    ''' the saved list entries, and L_PARAM carries the two encrypted parameters as attributes.
    ''' </summary>
    Friend Const _mIDS_XmlElement As String = "ELEMENT"
    Friend Const _mIDS_XmlMainElement As String = "LICENCJE"
    Friend Const _mIDS_XmlLicParamElement As String = "L_PARAM"
    ''' <summary>
    ''' Attribute names on L_PARAM. strKPar1 holds the encrypted client key and strKPar2 holds the
    ''' encrypted volume serial number.
    ''' </summary>
    Private Const _mIDS_XmlKPar1Name As String = "strKPar1"
    Private Const _mIDS_XmlKPar2Name As String = "strKPar2"

    ''' <summary>
    ''' Decrypted client identifier. aafDownloadToXMLCallback fills it from the file or from the
    ''' aaeWprowadzKluczLicencjny handler, and it stays empty until that callback runs.
    ''' </summary>
    Private _aapKPar1 As String = ""

    ''' <summary>
    ''' Zdarzenie generowane podczas wprowadzania klucza licencyjnego
    ''' </summary>
    ''' <param name="strKlucz">Klucz licencyjny</param>
    ''' <remarks></remarks>
    Friend Event aaeWprowadzKluczLicencjny(ByRef strKlucz As String, ByRef blnCancel As Boolean)

#End Region

#Region "Parametry ogólne"

    ''' <summary>
    ''' Parametr KPar1 (identyfikator klienta) do wysłania zapytania do serwisu sieciowego
    ''' </summary>
    Friend ReadOnly Property aapKPar1() As String
        Get
            Return _aapKPar1
        End Get
    End Property

#End Region

#Region "Konstruktory"

    Friend Sub New()


    End Sub

    Friend Sub New(ByVal blnLoadPar As Boolean)

    End Sub

#End Region

#Region "Metody publiczne"

    ''' <summary>
    ''' Returns the zero-based index that List.Add assigns to the new entry.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsXyzElement) As Integer
        Dim intResult As Integer

        intResult = List.Add(Item)

        Return intResult
    End Function

    ''' <summary>
    ''' Default indexer over the inner List; the stored object is handed back as clsXyzElement
    ''' without an explicit cast.
    ''' </summary>
    Friend Default Property aapItem(ByVal intIndex As Integer) As clsXyzElement
        Get
            Return List(intIndex)
        End Get
        Set(ByVal value As clsXyzElement)
            List.Item(intIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Metoda umożliwia usunięcie z listy wszystkich elementów o zadanym ID źródła
    ''' </summary>
    ''' <param name="intIDZrodlo">Identyfikator źródłowego elementu (np. ID licencji pobrany z serwisu)</param>
    ''' <returns>Liczba usuniętych elementów</returns>
    ''' <remarks>Metoda niestandardowa.  Należy jej używać tylko do usunięcia wszystkich elementów o zadanym ID źródła z listy</remarks>
    Friend Function aafRemoveByIDZrodlo(ByVal intIDZrodlo As Long) As Integer
        ' Counts the entries removed, so 0 means no entry had this source ID.
        Dim intResult As Integer = 0

        Dim intCount As Integer
        Dim intDeleted As Integer = 0
        ' Walks from the end so that RemoveAt never shifts an index still to be visited. For
        ' example, with three entries where indexes 2 and 0 match, index 2 goes first, then index
        ' 0, and the result is 2.
        For intCount = Me.Count - 1 To 0 Step -1
            If Me.aapItem(intCount).IDZrodlo.atrWartosc = intIDZrodlo Then
                RemoveAt(intCount)
                intDeleted += 1
            End If
        Next intCount

        intResult = intDeleted

        Return intResult
    End Function

#Region "Asynchroniczne pobieranie danych z serwera"

    ''' <summary>
    ''' Metoda pobiera dane z serwera.  Proces pobierania odbywa się w sposób asynchroniczny
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub aafDownload()
        ' Queues aafDownloadCallback on a thread-pool thread and returns at once; the caller gets
        ' no result from this call.
        ThreadPool.QueueUserWorkItem(AddressOf aafDownloadCallback)
    End Sub

    Friend Sub aafDownloadCallback()

    End Sub

    Friend Sub aafDownloadToXML()
        ' Queues aafDownloadToXMLCallback on a thread-pool thread, so the list and the
        ' configuration file change after this method has already returned.
        ThreadPool.QueueUserWorkItem(AddressOf aafDownloadToXMLCallback)
    End Sub

    Friend Sub aafDownloadToXMLCallback()
        Dim strKonfiguracjaParams() As String
        Dim blnCancel As Boolean = False

        Dim intStatus As Integer = 0
        Dim blnWartosciZmienione As Boolean = False

        Dim colRekordyWebSerwis As ArrayList
        ' Index 0 is the decrypted client key and index 1 is the decrypted stored volume; both are
        ' empty strings when the file or L_PARAM is missing.
        strKonfiguracjaParams = aafXMLLoadParams()
        _aapKPar1 = strKonfiguracjaParams(0)


        ' With no stored client key, the event handler may supply one through the ByRef argument
        ' or set blnCancel. The handler runs on the pool thread.
        If _aapKPar1.Trim.Length = 0 Then
            RaiseEvent aaeWprowadzKluczLicencjny(_aapKPar1, blnCancel)
            If blnCancel = False Then
                ' Validates and stores the key together with the local volume. It throws
                ' clsException for a key that fails aafSprawdzKlucz, which leaves this callback
                ' before the list is touched.
                aafXMLUpdateKPar1(_aapKPar1)
                ' Reloads so that index 1 reflects the KPar2 value just written alongside the key.
                strKonfiguracjaParams = aafXMLLoadParams()
            End If
        End If

        ' When the handler cancelled, nothing below runs and neither the list nor the file
        ' changes.
        If blnCancel = False Then
            'Pobranie listy wszystkich elementów z pliku konfiguracyjnego
            Clear()
            ' aafXMLLoad leaves the list empty when the file is missing. In that case blnWszystkie
            ' below is sent as "1".
            aafXMLLoad()

            Dim aeaClient As clsWebSerwis
            Dim strMessage As String
            Dim strResponse As String
            Dim objJson As clsJson
            Dim objXMLDoc As XmlDocument
            Dim objXyzElement As clsXyzElement
            Dim objXyzSzczegoly As clsXyzSzczegoly

            ' Request body built as a JSON string. blnWszystkie is "1" only when the list is
            ' empty, and "0" otherwise.
            strMessage = "{"
            strMessage &= """IDAplikacja"":""" & modStart.aapAplikacja.ID & """"
            ' Sends the client key read from the file rather than _aapKPar1, which is why the
            ' parameters are reloaded after a new key is stored.
            strMessage &= ",""IDKlient"":""" & strKonfiguracjaParams(0) & """"            'Kpar1 - identyfikator klienta
            strMessage &= ",""strVolumeS"":""" & aafGetVolumeSNRemote() & """"       'Wolumen systemowy, od którego pobierane będą klucze licencyjne
            strMessage &= ",""strVolumeO"":""" & strKonfiguracjaParams(1) & """"                                             'Wolumen, do którego nalezy dopisac klucze licencyjne (jezeli pusty to Kpar2)
            strMessage &= ",""blnWszystkie"":""" & IIf(Me.Count = 0, "1", "0") & """"
            strMessage &= "}"

            aeaClient = New clsWebSerwis
            strResponse = aeaClient.aafPobierzDane(My.Settings.WebSerwisLicencjeUrl, "appRenneNexAplikacje_sysLicencje.aafWebserwis", strMessage)

            objJson = New clsJson
            ' clsJson turns the JSON reply into an XmlDocument, which the parse methods below walk
            ' by element name.
            objXMLDoc = objJson.aafParse(strResponse)

            colRekordyWebSerwis = New ArrayList
            intStatus = 0
            Dim strStatusOpis As String = ""
            ' Collects every DANE record found under a ROZKAZ node, and sets the status values
            ' from STATUS/INTID and STATUS/STROPIS.
            aafParseOdpowiedzXML(colRekordyWebSerwis, intStatus, strStatusOpis, objXMLDoc.ChildNodes)

            Dim intCount As Integer
            Dim intUpdated As Integer = 0
            Dim intDeleted As Integer = 0
            For intCount = 0 To colRekordyWebSerwis.Count - 1
                objXyzSzczegoly = colRekordyWebSerwis.Item(intCount)
                ' Only records whose client ID matches the current key, trimmed and compared
                ' case-insensitively, are applied; records for other clients are skipped.
                If objXyzSzczegoly.aapIDKlient.ToUpper.Trim = _aapKPar1.ToUpper.Trim Then
                    ' An active record replaces every entry with the same source ID, while a
                    ' cancelled record only removes them. For example, ID 7 active leaves exactly
                    ' one entry for 7, and ID 7 cancelled leaves none.
                    If objXyzSzczegoly.aapAnulowana = False Then
                        'Dodanie elementu
                        'Kasowanie jeżeli istnieje
                        aafRemoveByIDZrodlo(objXyzSzczegoly.aapID)

                        objXyzElement = New clsXyzElement
                        objXyzElement.IDZrodlo.atrWartosc = objXyzSzczegoly.aapID
                        ' The entry stores the record's aafSave output as its value.
                        objXyzElement.aapWpis.atrWartosc = objXyzSzczegoly.aafSave
                        Me.aafAdd(objXyzElement)
                        objXyzElement = Nothing

                        intUpdated += 1
                    Else
                        'Kasowanie elementu
                        aafRemoveByIDZrodlo(objXyzSzczegoly.aapID)
                    End If
                End If
            Next intCount

            ' KPar2 is rewritten with the local volume only when at least one record was added;
            ' removals alone do not rewrite it.
            If intUpdated > 0 Then aafXMLUpdateKPar2(aafGetVolumeSNLocal)

            ' Writes the whole merged list back to the configuration file.
            aafXMLSave()
            aeaClient = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Recursive walk over the reply tree, where the ByRef arguments accumulate results across
    ''' levels. It descends into every node that has children, so DANE and STATUS nodes are found at
    ''' any depth.
    ''' </summary>
    Private Sub aafParseOdpowiedzXML(ByRef colRekordy As ArrayList, _
                                            ByRef intStatus As Integer, ByRef strStatusOpis As String, _
                                            ByVal colXMLNodes As XmlNodeList)
        Dim intCount As Integer = 0
        Dim objXMLNode As XmlNode

        Dim objXyzSzczegoly As clsXyzSzczegoly

        For intCount = 0 To colXMLNodes.Count - 1
            objXMLNode = colXMLNodes(intCount)
            Select Case objXMLNode.Name.ToUpper.Trim
                Case "DANE"
                    If objXMLNode.ParentNode.Name.ToUpper.Trim = "ROZKAZ" Then
                        objXyzSzczegoly = New clsXyzSzczegoly
                        aafParseRekordXML(objXyzSzczegoly, objXMLNode.ChildNodes)
                        colRekordy.Add(objXyzSzczegoly)
                        objXyzSzczegoly = Nothing
                    End If

                Case "INTID"
                    If objXMLNode.ParentNode.Name.ToUpper.Trim = "STATUS" Then
                        ' InnerText is converted implicitly to Integer, so a non-numeric INTID
                        ' raises a conversion error.
                        intStatus = objXMLNode.InnerText
                    End If

                Case "STROPIS"
                    If objXMLNode.ParentNode.Name.ToUpper.Trim = "STATUS" Then
                        strStatusOpis = objXMLNode.InnerText
                    End If

            End Select

            If objXMLNode.HasChildNodes = True Then
                aafParseOdpowiedzXML(colRekordy, intStatus, strStatusOpis, objXMLNode.ChildNodes)
            End If
        Next intCount
    End Sub

    ''' <summary>
    ''' Fills one record from its child elements by tag name. Because the walk also recurses into
    ''' children, a deeper tag with the same name overwrites a value set earlier.
    ''' </summary>
    Private Sub aafParseRekordXML(ByRef objXyzSzczegoly As clsXyzSzczegoly, _
                                        ByVal colXMLNodes As System.Xml.XmlNodeList)
        Dim intCount As Integer = 0
        Dim objXMLNode As XmlNode

        For intCount = 0 To colXMLNodes.Count - 1
            objXMLNode = colXMLNodes(intCount)
            Select Case objXMLNode.Name.ToUpper.Trim
                Case "ID"
                    ' ID, INTMODULY and INTLSTANOWISK are assigned only when the text is numeric;
                    ' otherwise the record keeps its previous value.
                    If IsNumeric(objXMLNode.InnerText) Then
                        objXyzSzczegoly.aapID = objXMLNode.InnerText
                    End If

                Case "IDKLIENT"
                    objXyzSzczegoly.aapIDKlient = objXMLNode.InnerText.Trim

                Case "IDAPLIKACJA"
                    objXyzSzczegoly.aapIDAplikacja = objXMLNode.InnerText

                Case "INTMODULY"
                    If IsNumeric(objXMLNode.InnerText) Then
                        objXyzSzczegoly.aapModuly = objXMLNode.InnerText
                    End If

                Case "DTDATAPOCZ"
                    objXyzSzczegoly.aapDataPocz = objXMLNode.InnerText

                Case "DTDATAKONC"
                    objXyzSzczegoly.aapDataKonc = objXMLNode.InnerText

                Case "INTLSTANOWISK"
                    If IsNumeric(objXMLNode.InnerText) Then
                        objXyzSzczegoly.aapLiczbaStanowisk = objXMLNode.InnerText
                    End If

                Case "STRVOLUMEN"
                    objXyzSzczegoly.aapWolumen = objXMLNode.InnerText.Trim

                Case "INTANULOWANA"
                    ' The trimmed text is converted implicitly to the property's type. For a
                    ' Boolean property, "1" becomes True and "0" becomes False.
                    objXyzSzczegoly.aapAnulowana = objXMLNode.InnerText.Trim

            End Select

            If objXMLNode.HasChildNodes = True Then
                aafParseRekordXML(objXyzSzczegoly, objXMLNode.ChildNodes)
            End If
        Next intCount
    End Sub

#End Region

#Region "Obsługa odczytu danych z SQL"

    Friend Function aafSQLLoad() As Boolean
        Dim blnResult As Boolean = False


        Return blnResult
    End Function

#End Region

#Region "Obsługa pliku XML"

    ''' <summary>
    ''' Returns True whenever the file exists, even without a LICENCJE element, and returns False
    ''' with the list untouched when the file is missing.
    ''' </summary>
    Friend Function aafXMLLoad() As Boolean
        Dim blnResult As Boolean = False
        Dim strDysk, strKatalog, strPlik, strFullFileName As String
        Dim objXML As clsXml
        Dim objXMLNode As XmlNode

        'oobjekt FileSystemObject udostepniony przez VBScript
        Dim fs As Object
        fs = CreateObject("Scripting.FileSystemObject")

        'np. ...\RenneNex\KONFIGURACJA
        '1001.S.xml
        strDysk = fs.GetDriveName(fs.GetAbsolutePathName(System.Environment.SystemDirectory))
        ' The path is rooted on the drive of the system directory. For example, a system directory
        ' of C:\Windows\system32 gives C:\RenneNex\KONFIGURACJA\1001.S.xml; the other file methods
        ' build the same path.
        strKatalog = strDysk & "\RenneNex\KONFIGURACJA"
        strPlik = "1001.S.xml"
        strFullFileName = strKatalog & "\" & strPlik

        If System.IO.File.Exists(strFullFileName) Then
            objXML = New clsXml(False, strFullFileName)

            objXMLNode = objXML.aafGetElement(objXML.xmlRoot, 0, _mIDS_XmlMainElement)
            If IsNothing(objXMLNode) = False Then
                Dim intCount As Integer = 0

                'Reset listy
                Clear()
                For intCount = 0 To objXMLNode.ChildNodes.Count - 1
                    ' Each child of LICENCJE becomes one entry, built by clsXyzElement from the
                    ' document, the parent node and the child index.
                    aafAdd(New clsXyzElement(objXML, objXMLNode, intCount))
                Next intCount

            End If

            blnResult = True
        End If

        Return blnResult

    End Function

    ''' <summary>
    ''' Saves the list into the LICENCJE element of the configuration file. It creates the folder
    ''' when absent and starts a new document when the file does not exist yet.
    ''' </summary>
    Friend Function aafXMLSave() As Boolean
        Dim blnResult As Boolean = False
        Dim strDysk, strKatalog, strPlik, strFullFileName As String
        Dim objXML As clsXml
        Dim objXMLNode As System.Xml.XmlNode
        Dim intCount As Integer
        Dim blnWersja As Boolean

        'oobjekt FileSystemObject udostepniony przez VBScript
        Dim fs As Object
        fs = CreateObject("Scripting.FileSystemObject")

        'np. ...\RenneNex\KONFIGURACJA
        '1001.S.xml
        strDysk = fs.GetDriveName(fs.GetAbsolutePathName(System.Environment.SystemDirectory))
        strKatalog = strDysk & "\RenneNex\KONFIGURACJA"
        strPlik = "1001.S.xml"
        strFullFileName = strKatalog & "\" & strPlik

        ' blnWersja stays True only for a newly built document and is passed on to aafToXmlString.
        blnWersja = True
        If IO.Directory.Exists(strKatalog) = False Then
            IO.Directory.CreateDirectory(strKatalog)
        End If

        If System.IO.File.Exists(strFullFileName) Then
            objXML = New clsXml(False, strFullFileName)
            blnWersja = False
        Else
            objXML = New clsXml(modStart.aapAplikacja.aapNazwa, "SIECIOWA", "KONFIGURACJA", "200801")
        End If

        objXMLNode = objXML.aafGetElement(objXML, 0, _mIDS_XmlMainElement)
        If IsNothing(objXMLNode) Then
            objXMLNode = objXML.CreateElement(_mIDS_XmlMainElement)
        End If

        ' Each entry writes itself under the LICENCJE node.
        For intCount = 0 To Me.Count - 1
            aapItem(intCount).aafXMLSave(objXML, objXMLNode)
        Next intCount

        ' Puts the filled LICENCJE node into the root before serializing.
        objXML.aafUpdateElement(objXML.xmlRoot, objXMLNode, 0)

        'Zapisanie pliku
        System.IO.File.WriteAllText(strFullFileName, objXML.aafToXmlString(True, blnWersja, False))

        blnResult = True
        Return (blnResult)

    End Function

    Friend Function aafUpdateKPar1(ByVal strKlucz As String) As Boolean
        Dim blnResult As Boolean = False


        Return blnResult
    End Function

    ''' <summary>
    ''' Stores the client key as strKPar1 and the local volume serial as strKPar2, both encrypted
    ''' with clsXyzSzyfr, in L_PARAM. The key is checked first on a separate clsXyz instance.
    ''' </summary>
    Friend Function aafXMLUpdateKPar1(ByVal strKlucz As String) As Boolean
        Dim blnResult As Boolean = False
        Dim objtXyzSzyfr As New clsXyzSzyfr, objtLicencja As New clsXyz

        If objtLicencja.aafSprawdzKlucz(strKlucz) Then
            Dim strKPar1Szyfruj As String = objtXyzSzyfr.aafSzyfruj(strKlucz)
            Dim strKPar2Szyfruj As String = objtXyzSzyfr.aafSzyfruj(aafGetVolumeSNLocal)


            Dim strDysk, strKatalog, strPlik, strFullFileName As String
            Dim objXML As clsXml
            Dim objXMLNode As System.Xml.XmlNode
            Dim objXMLAttribute As System.Xml.XmlAttribute
            Dim blnWersja As Boolean

            'oobjekt FileSystemObject udostepniony przez VBScript
            Dim fs As Object
            fs = CreateObject("Scripting.FileSystemObject")

            'np. ...\RenneNex\KONFIGURACJA
            '1001.S.xml
            strDysk = fs.GetDriveName(fs.GetAbsolutePathName(System.Environment.SystemDirectory))
            strKatalog = strDysk & "\RenneNex\KONFIGURACJA"
            strPlik = "1001.S.xml"
            strFullFileName = strKatalog & "\" & strPlik

            blnWersja = True
            If IO.Directory.Exists(strKatalog) = False Then
                IO.Directory.CreateDirectory(strKatalog)
            End If

            If System.IO.File.Exists(strFullFileName) Then
                objXML = New clsXml(False, strFullFileName)
                blnWersja = False
            Else
                objXML = New clsXml(modStart.aapAplikacja.aapNazwa, "SIECIOWA", "KONFIGURACJA", "200801")
            End If

            ' L_PARAM is created when the file does not have one yet; aafUpdateElement places it
            ' in the root below.
            objXMLNode = objXML.aafGetElement(objXML.xmlRoot, 0, _mIDS_XmlLicParamElement)
            If IsNothing(objXMLNode) Then
                objXMLNode = objXML.CreateNode(System.Xml.XmlNodeType.Element, _mIDS_XmlLicParamElement, "")
            End If

            ' With an existing strKPar1, the attribute values are overwritten and strKPar2 is
            ' added if missing. Otherwise, both attributes are appended as new.
            If IsNothing(objXMLNode.Attributes(_mIDS_XmlKPar1Name)) = False Then
                objXMLNode.Attributes(_mIDS_XmlKPar1Name).InnerText = strKPar1Szyfruj

                If IsNothing(objXMLNode.Attributes(_mIDS_XmlKPar2Name)) = False Then
                    objXMLNode.Attributes(_mIDS_XmlKPar2Name).InnerText = strKPar2Szyfruj
                Else
                    objXMLAttribute = objXML.CreateAttribute(_mIDS_XmlKPar2Name)
                    objXMLAttribute.Value = strKPar2Szyfruj
                    objXMLNode.Attributes.Append(objXMLAttribute)
                    objXMLAttribute = Nothing
                End If

            Else
                objXMLAttribute = objXML.CreateAttribute(_mIDS_XmlKPar1Name)
                objXMLAttribute.Value = strKPar1Szyfruj
                objXMLNode.Attributes.Append(objXMLAttribute)
                objXMLAttribute = Nothing

                objXMLAttribute = objXML.CreateAttribute(_mIDS_XmlKPar2Name)
                objXMLAttribute.Value = strKPar2Szyfruj
                objXMLNode.Attributes.Append(objXMLAttribute)
                objXMLAttribute = Nothing
            End If

            objXML.aafUpdateElement(objXML.xmlRoot, objXMLNode, 0)

            'Zapisanie pliku
            System.IO.File.WriteAllText(strFullFileName, objXML.aafToXmlString(True, blnWersja, False))

            blnResult = True
        Else
            ' An invalid key writes nothing and reaches the caller as clsException.
            Throw New clsException("Niepoprawny klucz licencyjny!!!")
        End If

        objtXyzSzyfr = Nothing
        objtLicencja = Nothing

        Return (blnResult)

    End Function

    ''' <summary>
    ''' Rewrites only strKPar2 with the encrypted volume passed in, creating L_PARAM and the
    ''' attribute when absent; strKPar1 is left as it is.
    ''' </summary>
    Friend Function aafXMLUpdateKPar2(ByVal strWolumen As String) As Boolean
        Dim blnResult As Boolean = False
        Dim objtXyzSzyfr As New clsXyzSzyfr
        Dim strKPar2Szyfruj As String = objtXyzSzyfr.aafSzyfruj(strWolumen)

        Dim strDysk, strKatalog, strPlik, strFullFileName As String
        Dim objXML As clsXml
        Dim objXMLNode As System.Xml.XmlNode
        Dim objXMLAttribute As System.Xml.XmlAttribute
        Dim blnWersja As Boolean

        'oobjekt FileSystemObject udostepniony przez VBScript
        Dim fs As Object
        fs = CreateObject("Scripting.FileSystemObject")

        'np. ...\RenneNex\KONFIGURACJA
        '1001.S.xml
        strDysk = fs.GetDriveName(fs.GetAbsolutePathName(System.Environment.SystemDirectory))
        strKatalog = strDysk & "\RenneNex\KONFIGURACJA"
        strPlik = "1001.S.xml"
        strFullFileName = strKatalog & "\" & strPlik

        blnWersja = True
        If IO.Directory.Exists(strKatalog) = False Then
            IO.Directory.CreateDirectory(strKatalog)
        End If

        If System.IO.File.Exists(strFullFileName) Then
            objXML = New clsXml(False, strFullFileName)
            blnWersja = False
        Else
            objXML = New clsXml(modStart.aapAplikacja.aapNazwa, "SIECIOWA", "KONFIGURACJA", "200801")
        End If

        objXMLNode = objXML.aafGetElement(objXML.xmlRoot, 0, _mIDS_XmlLicParamElement)
        If IsNothing(objXMLNode) Then
            objXMLNode = objXML.CreateNode(System.Xml.XmlNodeType.Element, _mIDS_XmlLicParamElement, "")
        End If

        If IsNothing(objXMLNode.Attributes(_mIDS_XmlKPar2Name)) = False Then
            objXMLNode.Attributes(_mIDS_XmlKPar2Name).InnerText = strKPar2Szyfruj
        Else
            objXMLAttribute = objXML.CreateAttribute(_mIDS_XmlKPar2Name)
            objXMLAttribute.Value = strKPar2Szyfruj
            objXMLNode.Attributes.Append(objXMLAttribute)
            objXMLAttribute = Nothing
        End If

        objXML.aafUpdateElement(objXML.xmlRoot, objXMLNode, 0)

        'Zapisanie pliku
        System.IO.File.WriteAllText(strFullFileName, objXML.aafToXmlString(True, blnWersja, False))

        blnResult = True

        objtXyzSzyfr = Nothing

        Return (blnResult)

    End Function

    ''' <summary>
    ''' Metoda zwraca parametry do wysłania zapytania do serwisu sieciowego
    ''' </summary>
    ''' <returns>Jednowymiarowa tablica ciągów:
    ''' [0] - Identyfikator klienta (odczytany z pliku konfiguracyjnego);
    ''' [1] - Wolumen systemowy, do którego dopisywane będą klucze licencyjne</returns>
    ''' <remarks></remarks>
    Friend Function aafXMLLoadParams() As String()
        ' Two empty strings are returned when the file or L_PARAM is missing.
        Dim strResult() As String = {"", ""}

        Dim strDysk, strKatalog, strPlik, strFullFileName As String
        Dim objXML As clsXml
        Dim objXMLNode As System.Xml.XmlNode

        'oobjekt FileSystemObject udostepniony przez VBScript
        Dim fs As Object
        fs = CreateObject("Scripting.FileSystemObject")

        'np. ...\RenneNex\KONFIGURACJA
        '1001.S.xml
        strDysk = fs.GetDriveName(fs.GetAbsolutePathName(System.Environment.SystemDirectory))
        strKatalog = strDysk & "\RenneNex\KONFIGURACJA"
        strPlik = "1001.S.xml"
        strFullFileName = strKatalog & "\" & strPlik

        If System.IO.File.Exists(strFullFileName) Then
            objXML = New clsXml(False, strFullFileName)

            Dim strKPar1 As String = ""
            Dim strKPar2 As String = ""
            Dim strKPar1Szyfruj As String = ""
            Dim strKPar2Szyfruj As String = ""

            objXMLNode = objXML.aafGetElement(objXML.xmlRoot, 0, _mIDS_XmlLicParamElement)
            If IsNothing(objXMLNode) = False Then
                If IsNothing(objXMLNode.Attributes(_mIDS_XmlKPar1Name)) = False Then
                    strKPar1 = objXMLNode.Attributes(_mIDS_XmlKPar1Name).Value
                End If
                If IsNothing(objXMLNode.Attributes(_mIDS_XmlKPar2Name)) = False Then
                    strKPar2 = objXMLNode.Attributes(_mIDS_XmlKPar2Name).Value
                End If

                Dim objXyzSzyfr As New clsXyzSzyfr
                ' Despite the variable names, these hold decrypted values. Empty or blank
                ' attributes are not passed to aafDeszyfruj and stay empty.
                If strKPar1.Trim.Length > 0 Then strKPar1Szyfruj = objXyzSzyfr.aafDeszyfruj(strKPar1)
                If strKPar2.Trim.Length > 0 Then strKPar2Szyfruj = objXyzSzyfr.aafDeszyfruj(strKPar2)

                ' Reallocates the two-element result before filling it with the decrypted values.
                ReDim strResult(1)
                strResult(0) = strKPar1Szyfruj
                strResult(1) = strKPar2Szyfruj

                objXyzSzyfr = Nothing

            End If
        End If

        Return (strResult)

    End Function

    ''' <summary>
    ''' Returns True as soon as any entry's aafSprawdz accepts the module, and returns False for an
    ''' empty list.
    ''' </summary>
    Friend Function aafSprawdz(ByVal intModul As enuProgramModuly) As Boolean
        Dim blnResult As Boolean = False

        Dim blnLicencjaOK As Boolean = False
        Dim intCount As Integer = 0

        'Przejście przez wszystkie elementy klasy.
        'objXyzElement.aafSprawdz() zwraca wartość True w przypadku prawidłowego modułu.
        'Pętla jest przerwana po znalezieniu pierwszego pasującego elementu
        While List.Count > intCount AndAlso blnLicencjaOK = False
            blnLicencjaOK = aapItem(intCount).aafSprawdz(intModul)
            intCount += 1
        End While

        blnResult = blnLicencjaOK

        Return (blnResult)
    End Function

    Friend Function aafSprawdzKlucz(ByVal strKlucz As String) As Boolean
        Dim blnResult As Boolean = False

        ' The key must split on '-' into exactly four parts (upper bound 3); "AAAA-BBBB", for
        ' example, gives upper bound 1 and returns False.
        Dim strSplitList() As String = strKlucz.Split(New Char() {"-"c})

        If strSplitList.GetUpperBound(0) = 3 Then
            blnResult = aafSprawdzKlucz(strSplitList(0), strSplitList(1), strSplitList(2), strSplitList(3))
        End If

        Return (blnResult)

    End Function

    ''' <summary>
    ''' Hashes the first four characters of fields 1 and 2 with aafSha1. The first character of
    ''' field 3 selects an offset into that hash, and the remaining three characters of field 3 plus
    ''' the first four of field 4 must equal the seven hash characters at that offset.
    ''' </summary>
    Friend Function aafSprawdzKlucz(ByVal strPole1 As String, ByVal strPole2 As String, _
                                    ByVal strPole3 As String, ByVal strPole4 As String) As Boolean
        Dim blnResult As Boolean = False
        Dim strSHA As String, strSHATemp As String
        Dim intPos As Integer

        strSHATemp = ""
        ' Substring throws when field 1 or field 2 is shorter than four characters.
        strSHATemp &= strPole1.Substring(0, 4)
        strSHATemp &= strPole2.Substring(0, 4)

        strSHA = modNarzedzia.aafSha1(strSHATemp)

        ' The offset is the character's position in the 36-character alphabet, so 'C' gives 2 and
        ' the comparison uses hash characters 2 to 8. A character outside the alphabet gives -1,
        ' and Substring then throws.
        intPos = _aapBase36String.IndexOf(strPole3(0))                      'Indeks pierwszego znaku
        strSHATemp = ""
        strSHATemp &= strPole3.Substring(1, 3)
        strSHATemp &= strPole4.Substring(0, 4)

        ' The comparison is ordinal and case-sensitive, so the hash case returned by aafSha1 must
        ' match the key's case.
        If strSHA.Substring(intPos, 7) = strSHATemp Then
            blnResult = True
        End If

        Return (blnResult)

    End Function

    ''' <summary>
    ''' Metoda zwraca liczbę aktywnych elementów w bazie danych.
    ''' </summary>
    ''' <returns>Integer.  Liczba aktywnych obiektów</returns>
    ''' <remarks></remarks>
    Friend Function aafIloscAktywnych() As Integer
        Dim intResult As Integer = 0

        Dim intCount As Integer = 0
        Dim intAktywna As Integer = 0

        For intCount = 0 To List.Count - 1
            ' Counts the entries whose aafAktywna is True.
            If Me(intCount).aafAktywna Then
                intAktywna += 1
            End If
        Next intCount

        intResult = intAktywna

        Return (intResult)

    End Function

    Friend Function aafGetVolumeSNLocal() As String
        Dim strVolumeSN As String

        ' Returns the serial number of the volume that holds the system directory, as reported by
        ' aapAplikacja.aapSystem.
        strVolumeSN = modStart.aapAplikacja.aapSystem.aafGetDiscVolumeSerialNumber(System.Environment.SystemDirectory)

        Return (strVolumeSN)
    End Function

    ''' <summary>
    ''' Returns the same value as aafGetVolumeSNLocal; it is sent as strVolumeS in the web-service
    ''' request.
    ''' </summary>
    Friend Function aafGetVolumeSNRemote() As String
        Dim strVolumeSN As String

        'Wolumen systemowy tego komputera (ten sam, który aafGetVolumeSNLocal zapisuje jako KPar2)
        strVolumeSN = aafGetVolumeSNLocal()

        Return (strVolumeSN)
    End Function

#End Region

#End Region
End Class
