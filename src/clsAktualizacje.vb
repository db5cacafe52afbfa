' Checks for program updates on a background thread and gathers the offered updates into a
' collection of this same class. aafSprawdzDostepneAktualizacje queues a callback that posts a
' hand-built JSON request to the update web service. The callback passes the reply to
' aafGotResponse through the private aaeResponse event. That handler turns the reply into XML with
' clsJson, walks it recursively to fill a new clsAktualizacje with clsAktualizacjaInfo records,
' and reports the result through aaeGotResponse, still on the pool thread. aafResetDownloadInfo
' fills the download settings structure with its starting values.
Imports PelbeTor.clsAplikacja
Imports rnDiagnostyka.clsAplikacja
Imports rnDiagnostyka.rnErrorSeverity
Imports System.DateTime
Imports System.Environment
Imports System.Windows.Forms
Imports System.Threading
Imports System.Xml
''' <summary>
''' Typed wrapper over CollectionBase's untyped List; the same class acts both as the checker and as
''' the result list handed to subscribers.
''' </summary>
Friend Class clsAktualizacje
    Inherits CollectionBase
    Friend Event aaeDownloadProgress(ByVal intPosition As Integer, ByVal intLength As Integer, ByVal intCzas As Integer)
    Friend Event aaeStatusChanged(ByVal intStatus As enuStatus, ByVal strDane As String)
    Friend Event aaeDostepnaAktualizacja(ByVal objAktualizacjaInfo As clsAktualizacjaInfo)
    Private Event aaeResponse(ByVal strResponse As String)
    ''' <summary>
    ''' Raised once per handled reply. True means the reply was non-blank and fully parsed, and the
    ''' collection then holds one entry per DANE element under ROZKAZ. Handlers run on a thread-pool
    ''' thread, so any UI work must be marshalled to the UI thread.
    ''' </summary>
    Friend Event aaeGotResponse(ByVal blnResponse As Boolean, ByVal colAktualizacje As clsAktualizacje)
    Friend Enum enuAktualizacjaTryb
        AUTOMATYCZNY = 1
        RECZNY = 2
    End Enum
    Public Enum enuStatus
        Blad = 0
        Bezczynnosc = 1
        Poczatek = 2
        Pobieranie = 3
        Sha = 4
        Pobrano = 5
        Koniec = 6
        InnyKomputer = 7
    End Enum
    ''' <summary>
    ''' Settings and header values for one download, reset together by aafResetDownloadInfo; as a
    ''' structure held in a field, it is changed in place through that field.
    ''' </summary>
    Private Structure DownLoadInfo
        Dim m_RemoteFile As String
        Dim m_Buffersize As Integer
        Dim m_FilePosition As Integer
        Dim m_BytesRead As Integer
        Dim m_FileLength As Integer
        Dim m_ThreadName As String
        Dim m_Abort As Boolean
        Dim ClientThread As Thread
        Dim m_KeepAlive As Boolean
        Dim m_Referer As String
        Dim m_Timeout As Integer
        Dim m_FileType As String
        Dim m_ContentEncoding As String
        Dim m_LastModified As String
        Dim m_Method As String
        Dim m_ProtocolVersion As String
        Dim m_ResponseUri As String
        Dim m_Server As String
        Dim m_StatusCode As String
        Dim m_StatusDescription As String
    End Structure
    Friend aapStatus As enuStatus = enuStatus.Bezczynnosc
    Private _aapDownLoadInfo As DownLoadInfo = Nothing
    Private _aapLicznik As Integer = 0
    Private _blnResponse As Boolean = False
    Sub New()

    End Sub
    ''' <summary>
    ''' Returns the zero-based index at which the item was stored.
    ''' </summary>
    Friend Function aafAdd(ByVal objItem As clsAktualizacjaInfo) As Integer
        Return List.Add(objItem)
    End Function
    Default Friend Property aapItem(ByVal intIndex As Integer) As clsAktualizacjaInfo
        Get
            Return CType(List(intIndex), clsAktualizacjaInfo)
        End Get
        Set(ByVal value As clsAktualizacjaInfo)
            List(intIndex) = value
        End Set
    End Property
    ''' <summary>
    ''' Returns at once, and the answer arrives later through aaeGotResponse on a thread-pool
    ''' thread. VB's relaxed delegate conversion lets the parameterless callback stand in for
    ''' WaitCallback.
    ''' </summary>
    Friend Sub aafSprawdzDostepneAktualizacje()
        ThreadPool.QueueUserWorkItem(AddressOf aafSprawdzDostepneAktualizacjeCallback, Nothing)
    End Sub
    Private Sub aafSprawdzDostepneAktualizacjeCallback()
        ' Sent as ID in the request; it is always 0 here.
        Dim roz_id As Long = 0
        Dim objWebSerwisAaktualizuj As clsWebSerwis
        Dim strDane As String = "{"
        ' The version is sent without dots, so "2013.04.02" becomes "20130402". All three values
        ' go out as quoted JSON strings, and the mode enum concatenates as its number, "1".
        strDane &= """intWersja"":""" & aapAplikacja.aapWersja.Trim.Replace(".", "") & """"
        strDane &= ",""ID"":""" & roz_id & """"
        strDane &= ",""intTryb"":""" & enuAktualizacjaTryb.AUTOMATYCZNY & """"
        strDane &= "}"
        objWebSerwisAaktualizuj = New clsWebSerwis
        ' Blocks this pool thread until the web service answers; the reply goes on through
        ' aaeResponse, which this class handles itself in aafGotResponse.
        Dim strResponse As String = objWebSerwisAaktualizuj.aafPobierzDane(My.Settings.WebSerwisAktualizacjeUrl, "appRenneNexAplikacje_sysAktualizacje.aafWebserwis", strDane)
        RaiseEvent aaeResponse(strResponse)
    End Sub
    ''' <summary>
    ''' An empty or blank response still gets parsed, with blnResponse False. If anything throws
    ''' (including a null response at Trim), the exception is swallowed and, unless it was already
    ''' raised, aaeGotResponse is raised with False and an empty collection.
    ''' </summary>
    Private Sub aafGotResponse(ByVal strResponse As String) Handles Me.aaeResponse
        Dim blnResponse As Boolean
        Dim blnWyslano As Boolean = False
        Try
            If strResponse.Trim.Length > 0 Then
                blnResponse = True
            End If
            Dim objJson As New clsJson
            ' clsJson turns the JSON reply into an XmlDocument, and the walk starts at the
            ' document's top-level nodes.
            Dim xmlDocument As XmlDocument = objJson.aafParse(strResponse)
            ' A new collection is filled rather than this one, so each check delivers its own
            ' result list.
            Dim colAktualizacje As New clsAktualizacje
            Dim intStatus As Integer = 0
            Dim strStatusOpis As String = ""
            aafParseOdpowiedzXML(colAktualizacje, intStatus, strStatusOpis, xmlDocument.ChildNodes)
            ' Set before raising, so that an exception thrown inside a subscriber is swallowed
            ' without a second raise reporting False.
            blnWyslano = True
            RaiseEvent aaeGotResponse(blnResponse, colAktualizacje)
        Catch ex As Exception
            If Not blnWyslano Then
                RaiseEvent aaeGotResponse(False, New clsAktualizacje)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Depth-first walk over the whole tree, with tag names matched case-insensitively after
    ''' trimming. A DANE element counts as a record only directly under ROZKAZ, and INTID and
    ''' STROPIS count as status only directly under STATUS, so the STROPIS inside a record does not
    ''' overwrite the status text. For example,
    ''' &lt;ROZKAZ&gt;&lt;DANE&gt;&lt;ID&gt;5&lt;/ID&gt;&lt;/DANE&gt;&lt;/ROZKAZ&gt; yields one
    ''' record with IDZrodlo 5.
    ''' </summary>
    Private Sub aafParseOdpowiedzXML(ByRef colRekordy As clsAktualizacje, _
                                     ByRef intStatus As Integer, _
                                     ByRef strStatusOpis As String, _
                                     ByVal colXMLNodes As XmlNodeList)
        Dim intXMLObiekt As Integer = 0
        Dim intXMLObiektFrom As Integer = 0
        Dim intXMLObiektTo As Integer = colXMLNodes.Count - 1
        Dim xmlNode As XmlNode
        Dim strTag As String
        Dim strTagParent As String
        Dim objAktualizacjaInfo As clsAktualizacjaInfo
        For intXMLObiekt = intXMLObiektFrom To intXMLObiektTo
            xmlNode = colXMLNodes(intXMLObiekt)
            strTag = xmlNode.Name.ToUpper.Trim
            Select Case strTag
                Case "DANE"
                    strTagParent = xmlNode.ParentNode.Name.ToUpper.Trim
                    If strTagParent = "ROZKAZ" Then
                        objAktualizacjaInfo = New clsAktualizacjaInfo
                        aafParseRekordXML(objAktualizacjaInfo, xmlNode.ChildNodes)
                        colRekordy.aafAdd(objAktualizacjaInfo)
                        objAktualizacjaInfo = Nothing
                    End If
                Case "INTID"
                    strTagParent = xmlNode.ParentNode.Name.ToUpper.Trim
                    If strTagParent = "STATUS" Then
                        ' Implicit conversion from text: non-numeric text throws, and
                        ' aafGotResponse catches that and reports a failed reply.
                        intStatus = xmlNode.InnerText
                    End If
                Case "STROPIS"
                    strTagParent = xmlNode.ParentNode.Name.ToUpper.Trim
                    If strTagParent = "STATUS" Then
                        strStatusOpis = xmlNode.InnerText
                    End If
            End Select
            ' Recursion also descends into records already parsed; only the parent checks keep
            ' their fields from being read as status.
            If xmlNode.HasChildNodes Then
                aafParseOdpowiedzXML(colRekordy, intStatus, strStatusOpis, xmlNode.ChildNodes)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the known child tags of one DANE element into the record and descends recursively, so
    ''' fields wrapped in extra elements are still found. A later matching tag overwrites an earlier
    ''' one, and text nodes, named #text, match no case.
    ''' </summary>
    Private Sub aafParseRekordXML(ByRef objAktualizacjaInfo As clsAktualizacjaInfo, _
                                  ByVal colXMLNodes As XmlNodeList)
        Dim intXMLObiekt As Integer = 0
        Dim intXMLObiektFrom As Integer = 0
        Dim intXMLObiektTo As Integer = colXMLNodes.Count - 1
        Dim xmlNode As XmlNode
        Dim strTag As String
        For intXMLObiekt = intXMLObiektFrom To intXMLObiektTo
            xmlNode = colXMLNodes(intXMLObiekt)
            strTag = xmlNode.Name.ToUpper.Trim
            Select Case strTag
                Case "ID"
                    ' Non-numeric IDs are ignored, and IDZrodlo stays 0.
                    If IsNumeric(xmlNode.InnerText) Then
                        objAktualizacjaInfo.IDZrodlo = xmlNode.InnerText
                    End If
                Case "DTDATA"
                    ' A blank date keeps the default of today's date. Other text is converted
                    ' using the current culture, and unparseable text throws up to aafGotResponse.
                    If xmlNode.InnerText.Trim.Length > 0 Then
                        objAktualizacjaInfo.aapData = xmlNode.InnerText
                    End If
                Case "INTWERSJA"
                    ' Unlike ID, this has no numeric check, so non-numeric text throws.
                    objAktualizacjaInfo.aapWersja = xmlNode.InnerText
                Case "STROPIS"
                    objAktualizacjaInfo.aapOpis = xmlNode.InnerText
                Case "STRPLIKSCIEZKA"
                    objAktualizacjaInfo.aapPlikSciezka = xmlNode.InnerText.Trim
                Case "STRPLIKSHA1"
                    ' Trimmed and uppercased, so a reply of ab12 is stored as AB12.
                    objAktualizacjaInfo.aapPlikSha1 = xmlNode.InnerText.Trim.ToUpper
            End Select
            If xmlNode.HasChildNodes Then
                aafParseRekordXML(objAktualizacjaInfo, xmlNode.ChildNodes)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The field starts as Nothing, whose string members are Nothing rather than empty. This puts
    ''' every member to a known value, including a 32768-byte buffer size, zero position and length,
    ''' and the abort flag cleared.
    ''' </summary>
    Private Sub aafResetDownloadInfo()
        Try
            _aapDownLoadInfo.m_BytesRead = 0
            _aapDownLoadInfo.m_Buffersize = 32768
            _aapDownLoadInfo.m_FileLength = 0
            _aapDownLoadInfo.m_FilePosition = 0
            _aapDownLoadInfo.m_FileType = "none"
            _aapDownLoadInfo.m_RemoteFile = ""
            _aapDownLoadInfo.m_Abort = False
            _aapDownLoadInfo.m_KeepAlive = False
            _aapDownLoadInfo.m_Referer = ""
            _aapDownLoadInfo.m_Timeout = 100000
            _aapDownLoadInfo.m_ContentEncoding = ""
            _aapDownLoadInfo.m_LastModified = ""
            _aapDownLoadInfo.m_Method = ""
            _aapDownLoadInfo.m_ProtocolVersion = ""
            _aapDownLoadInfo.m_ResponseUri = ""
            _aapDownLoadInfo.m_Server = ""
            _aapDownLoadInfo.m_StatusCode = ""
            _aapDownLoadInfo.m_StatusDescription = ""
            _aapDownLoadInfo.m_ThreadName = "RejentAktualizacja"
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.GetType.Name, "aafResetDownloadInfo")
        End Try
    End Sub
End Class
