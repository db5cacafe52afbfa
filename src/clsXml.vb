' Wraps an XML document that always has a DOKUMENT root whose INFO child carries the header
' attributes APLIKACJA, KLASA, TYP and WERSJA_XML. The constructors either build that header from
' arguments, or load a string or a file and refuse any content whose header values are blank or
' whose version is not in yyyymm form. Helper methods find, add and replace child elements and
' attributes by name and by position among same-named siblings, mostly comparing names in upper
' case. aafKlasaToXmlString uses reflection to move field values between objects and the
' attributes of ELEMENT nodes. aafToXmlString and aafSaveToFile turn the tree back into text.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Schema
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Reflection

''' <summary>
''' Because the class inherits XmlDocument, every node created through Me belongs to this document
''' and can be appended to its tree without importing.
''' </summary>
Public Class clsXml
    Inherits Xml.XmlDocument

    'Atrybuty dokumentu
    Friend ReadOnly Aplikacja As String = "?"
    ''' <summary>
    ''' The three header fields keep "?" until a constructor assigns them, which happens only after
    ''' validation succeeds; the file constructor leaves them as "?" when no file is chosen.
    ''' </summary>
    Friend ReadOnly Klasa As String = "?"
    Friend ReadOnly Typ As String = "?"
    Friend ReadOnly xmlWersja As String = xmlWersjaDefault

    'Element root
    Friend ReadOnly xmlRoot As XmlNode

    'Stałe
    Friend Const IDS_XmlElement As String = "ELEMENT"
    ''' <summary>
    ''' A default version has to satisfy the yyyymm pattern below, or the first constructor rejects
    ''' calls that omit the version.
    ''' </summary>
    Friend Const xmlWersjaDefault As String = "200801"
    ''' <summary>
    ''' Matches an unanchored eight-digit yyyymmdd value with a 19xx or 20xx year, month 01–12 and
    ''' day 01–31.
    ''' </summary>
    Private _mIDS_RgxData1 As String = "(19|20)\d\d(0[1-9]|1[012])(0[1-9]|[12][0-9]|3[01])"
    ''' <summary>
    ''' Anchored yyyymm check: "200801" passes, while "200813" (month 13) and "20080" (five digits)
    ''' fail.
    ''' </summary>
    Private _mIDS_RgxXmlWersja As String = "^(19|20)\d\d(0[1-9]|1[012])$"
    ''' <summary>
    ''' Every constructor throws this same message for a bad header, so callers cannot tell from it
    ''' which value failed.
    ''' </summary>
    Private _mIDS_XmlBladNaglowka As String = "Niepoprawne dane nagłówka dokumentu XML !!!"

    ''' <summary>
    ''' Inicjalization of new XML document
    ''' </summary>
    ''' <remarks>Version format is:
    ''' yyyymm
    ''' </remarks>
    Friend Sub New(ByVal strAplikacja As String, ByVal strKlasa As String, ByVal strTyp As String, Optional ByVal strXmlWersja As String = xmlWersjaDefault)
        ' Builds a fresh document from header values; nothing is added to the tree unless all four
        ' values pass the checks below.
        MyBase.New()

        'sprawdzenie atrubutów dokumentu
        strXmlWersja = strXmlWersja.Trim
        Dim rgxXmlWersja As New Regex(_mIDS_RgxXmlWersja, RegexOptions.IgnoreCase)
        ' Application, class and type must be non-blank after trimming and the version must match
        ' yyyymm; for example a version of "2008-01" fails and the constructor throws before any
        ' node exists.
        If IsNothing(strAplikacja) = False AndAlso IsNothing(strKlasa) = False AndAlso _
                IsNothing(strTyp) = False AndAlso IsNothing(strXmlWersja) = False AndAlso _
                strAplikacja.Trim.Length <> 0 AndAlso strKlasa.Trim.Length <> 0 AndAlso _
                strTyp.Trim.Length <> 0 AndAlso rgxXmlWersja.IsMatch(strXmlWersja) Then

            ' The values are stored exactly as passed, untrimmed and in their original case,
            ' unlike the loading constructors, which trim and upper-case them.
            Me.Aplikacja = strAplikacja : Me.Klasa = strKlasa : Me.Typ = strTyp : Me.xmlWersja = strXmlWersja

            'dodaj glowna weze (root)
            Me.xmlRoot = Me.CreateElement("DOKUMENT")
            ' The root is attached before INFO is added, so INFO becomes the root's first child;
            ' aafAddElement upper-cases the element and attribute names and, with False, stores
            ' the values as plain text.
            Me.AppendChild(Me.xmlRoot)

            'dodaj element: INFO
            Me.aafAddElement(Me.xmlRoot, "INFO", New clsXmlAtrybut() {New clsXmlAtrybut("APLIKACJA", Me.Aplikacja.ToString), _
                        New clsXmlAtrybut("KLASA", Me.Klasa.ToString), New clsXmlAtrybut("TYP", Me.Typ.ToString), _
                        New clsXmlAtrybut("WERSJA_XML", Me.xmlWersja)}, False)
        Else
            Throw New System.Exception(_mIDS_XmlBladNaglowka)
        End If
    End Sub

    ''' <summary>
    ''' Konstruktor obiektu, inicjuje klase za pomoca XML string
    ''' </summary>
    ''' <param name="strBufor">Bufor String XML zawierajacy treść naglowkow dokumentu</param>
    Friend Sub New(ByVal strBufor As String, Optional ByVal blnUseBase64 As Boolean = False)

        'stworzenie nowego dokumentu XML, tag ROOT
        MyBase.New()

        'dekoduj tekstu
        If blnUseBase64 Then
            ' In Base64 mode the buffer is decoded as Base64 and then read as UTF-8 before any
            ' other processing.
            strBufor = System.Text.UTF8Encoding.UTF8.GetString(System.Convert.FromBase64String(strBufor))
        End If

        'usun niepotrzebny znak z lewej strony (?)
        If Left(strBufor, 1) = "?" Then
            ' Removes a single leading "?" only; the check runs before trimming, so a "?" that
            ' follows leading whitespace stays and makes LoadXml fail.
            strBufor = Right(strBufor, strBufor.Length - 1)
        End If
        strBufor = strBufor.Trim
        ' LoadXml throws an XmlException for malformed content, and this constructor does not
        ' catch it.
        Me.LoadXml(strBufor)

        'sprawdz naglowki dokumentu
        Dim rgxXmlWersja As New Regex(_mIDS_RgxXmlWersja, RegexOptions.IgnoreCase)
        ' Takes the first DOKUMENT element anywhere in the document, in document order, not
        ' necessarily the document element itself.
        Dim ndeRoot As XmlNode = Me.GetElementsByTagName("DOKUMENT").Item(0)
        Me.xmlRoot = ndeRoot
        ' If there is no INFO element, ndeInfo is Nothing and the attribute access that follows
        ' raises NullReferenceException instead of the header exception.
        Dim ndeInfo As XmlNode = Me.GetElementsByTagName("INFO").Item(0)
        Dim lclWersjaStr As String = ""
        ' The version is read from WERSJA_XML when that attribute exists and otherwise from an
        ' attribute named WERSJA; if both are absent, a NullReferenceException is raised.
        If IsNothing(ndeInfo.Attributes("WERSJA_XML")) Then
            lclWersjaStr = ndeInfo.Attributes("WERSJA").Value.Trim
        Else
            lclWersjaStr = ndeInfo.Attributes("WERSJA_XML").Value.Trim
        End If
        ' A missing APLIKACJA, KLASA or TYP attribute raises NullReferenceException here, while a
        ' present but blank value or a version that is not in yyyymm form raises the header
        ' exception.
        If ndeInfo.Attributes("APLIKACJA").Value.ToUpper.Trim.Length = 0 OrElse _
            ndeInfo.Attributes("KLASA").Value.ToUpper.Trim.Length = 0 OrElse _
            ndeInfo.Attributes("TYP").Value.ToUpper.Trim.Length = 0 OrElse _
            lclWersjaStr.Length = 0 OrElse rgxXmlWersja.IsMatch(lclWersjaStr) = False Then

            Throw New System.Exception(_mIDS_XmlBladNaglowka)

        Else
            'atrybuty klasy
            Me.Aplikacja = ndeInfo.Attributes("APLIKACJA").Value.ToUpper.Trim
            Me.Klasa = ndeInfo.Attributes("KLASA").Value.ToUpper.Trim
            Me.Typ = ndeInfo.Attributes("TYP").Value.ToUpper.Trim
            Me.xmlWersja = lclWersjaStr
        End If

    End Sub

    ''' <summary>
    ''' Konstruktor klasy, odczyta XML'a z pliku, podanego przez użytkownika (SHOWDIALOG=TRUE)
    ''' </summary>
    ''' <param name="blnShowDialog">Windows Open dialog management (not used when FALSE)</param>
    ''' <param name="strPlikSciezka">Complete LPT or UNC pathname</param>
    Friend Sub New(ByVal blnShowDialog As Boolean, ByVal strPlikSciezka As String)
        ' Loads a document from a file path, or from a file the user picks in an open dialog.
        MyBase.New()

        ' A path is required only when no dialog is shown; with the dialog, an empty path simply
        ' opens it with no preset name.
        If blnShowDialog = False AndAlso strPlikSciezka.Trim.Length = 0 Then
            Throw New System.Exception("Niepoprawna nazwa pliku !!!")
        End If

        ' If the user cancels the dialog, the path becomes empty and the constructor returns an
        ' empty document with xmlRoot Nothing and all header fields still "?", without throwing.
        If blnShowDialog Then
            'allow user to select file
            Dim theDialog As New OpenFileDialog
            theDialog.CheckFileExists = True
            theDialog.CheckPathExists = True
            theDialog.Multiselect = False
            theDialog.DefaultExt = ".xml"
            theDialog.Filter = "Pliki w formacie XML (*.xml)|*.xml"
            ' The given path pre-fills the dialog's file name field.
            theDialog.FileName = strPlikSciezka
            If theDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                If theDialog.FileName <> "" Then
                    strPlikSciezka = theDialog.FileName
                Else
                    strPlikSciezka = ""
                End If
            Else
                strPlikSciezka = ""
            End If
            theDialog = Nothing
        End If

        If strPlikSciezka.Trim.Length > 0 Then
            ' A path that does not exist throws before the file is opened.
            If System.IO.File.Exists(strPlikSciezka) = False Then
                Throw New System.Exception("Wskazany plik nie istnieje !!!")
            Else
                'odczyt XML'a z pliku
                Dim fs As New System.IO.FileStream(strPlikSciezka, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                'odczytwanie zawartosci plku XML
                Dim abBufor(fs.Length - 1) As Byte
                ' The whole file is read into a buffer sized to its length with a single Read
                ' call, and the stream is closed right after.
                fs.Position = 0
                fs.Read(abBufor, 0, fs.Length)
                fs.Close()
                fs = Nothing

                'usun niepotrzebny znak z lewej strony (?)
                Dim bufor As String = UTF8Encoding.UTF8.GetString(abBufor).Trim
                ' Here the text is trimmed before the "?" is checked, so unlike the string
                ' constructor, a "?" after leading whitespace is also removed.
                If Left(bufor, 1) = "?" Then
                    bufor = Right(bufor, bufor.Length - 1)
                End If
                'zaladowanie bufora do klasy XMLDocument
                Me.LoadXml(bufor)

                'sprawdz naglowki dokumentu
                Dim rgxXmlWersja As New Regex(_mIDS_RgxXmlWersja, RegexOptions.IgnoreCase)
                ' As in the string constructor, the first DOKUMENT element in document order
                ' becomes the root.
                Me.xmlRoot = Me.GetElementsByTagName("DOKUMENT").Item(0)

                Dim ndeInfo As XmlNode = Me.GetElementsByTagName("INFO").Item(0)
                ' Only WERSJA_XML is accepted here; a file whose header uses WERSJA alone raises
                ' NullReferenceException instead of falling back as the string constructor does.
                If ndeInfo.Attributes("APLIKACJA").Value.ToUpper.Trim.Length = 0 OrElse _
                        ndeInfo.Attributes("KLASA").Value.ToUpper.Trim.Length = 0 OrElse _
                        ndeInfo.Attributes("TYP").Value.ToUpper.Trim.Length = 0 OrElse _
                        ndeInfo.Attributes("WERSJA_XML").Value.Trim.Length = 0 OrElse _
                        rgxXmlWersja.IsMatch(ndeInfo.Attributes("WERSJA_XML").Value.Trim) = False Then

                    Throw New System.Exception(_mIDS_XmlBladNaglowka)
                Else
                    'atrybuty klasy
                    Me.Aplikacja = ndeInfo.Attributes("APLIKACJA").Value.ToUpper.Trim
                    Me.Klasa = ndeInfo.Attributes("KLASA").Value.ToUpper.Trim
                    Me.Typ = ndeInfo.Attributes("TYP").Value.ToUpper.Trim
                    Me.xmlWersja = ndeInfo.Attributes("WERSJA_XML").Value.Trim
                End If
            End If
        End If
    End Sub

    ''' <summary>
    '''  Tworzy string XML'a na podstawie aktualnie załadowanego 
    ''' </summary>
    Friend Function aafToXmlString(ByVal blnAddHeader As Boolean, Optional ByVal blnToBase64 As Boolean = False) As String
        ' Always writes the start of the document. Any call with two Boolean arguments resolves to
        ' this overload, so aafToXmlString(True, True) returns a Base64 string with a declaration,
        ' and aafToXmlString(x, False) returns plain text.
        Return Me.aafToXmlString(blnAddHeader, True, blnToBase64)
    End Function

    Friend Function aafToXmlString(ByVal blnAddHeader As Boolean, ByVal blnWriteStartDocument As Boolean, ByVal blnToBase64 As Boolean) As String
        Dim functionReturnValue As String = ""

        'konwersja do tekstu
        Dim msXml As New System.IO.MemoryStream

        ' UTF-8 is set without a byte order mark, so the decoded string does not begin with a BOM
        ' character; OmitXmlDeclaration controls whether the <?xml?> declaration is written.
        Dim xmlSettings As New XmlWriterSettings()
        With xmlSettings
            .OmitXmlDeclaration = Not blnAddHeader
            .ConformanceLevel = ConformanceLevel.Document
            .Indent = True
            .Encoding = New System.Text.UTF8Encoding(False)
        End With

        Dim xmlNewWriter As Xml.XmlWriter
        xmlNewWriter = Xml.XmlWriter.Create(msXml, xmlSettings)

        If blnWriteStartDocument = True Then
            xmlNewWriter.WriteStartDocument()
        End If
        ' WriteContentTo writes every child of the document, so the output includes the DOKUMENT
        ' tree and any other top-level nodes that were loaded.
        Me.WriteContentTo(xmlNewWriter)
        ' Flush pushes buffered output into the MemoryStream; without it, ToArray could return
        ' incomplete bytes.
        xmlNewWriter.Flush()

        xmlNewWriter = Nothing
        'MemoryStream to String
        Dim sTemp As String = ""
        ' The Base64 form encodes the raw UTF-8 bytes untrimmed, while the text form is decoded
        ' and trimmed.
        If blnToBase64 Then
            'encode to BASE64 string
            sTemp = Convert.ToBase64String(msXml.ToArray)
        Else
            Dim enc As Encoding = Encoding.UTF8
            sTemp = enc.GetString(msXml.ToArray).Trim
        End If

        functionReturnValue = sTemp

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Save XML document to file, blnShowDialog=True when user allow to select destination
    ''' </summary>
    Friend Function aafSaveToFile(ByVal strPlikSciezka As String, ByVal blnShowDialog As Boolean, ByVal blnAddHeader As Boolean) As Boolean

        'confirm overwrite
        If blnShowDialog Then
            ' When the user picks a file and it already exists, it is deleted at once so that the
            ' existence check before writing lets the save go ahead.
            Dim theDialog As New SaveFileDialog
            theDialog.CheckPathExists = True
            theDialog.DefaultExt = ".xml"
            theDialog.Filter = "Pliki w formacie XML (*.xml)|*.xml"
            theDialog.FileName = strPlikSciezka
            ' A cancelled dialog empties the path, so nothing is written and the function returns
            ' False.
            If theDialog.ShowDialog = DialogResult.OK Then
                If theDialog.FileName.Trim.Length > 0 Then
                    strPlikSciezka = theDialog.FileName
                    If System.IO.File.Exists(strPlikSciezka) Then
                        System.IO.File.Delete(strPlikSciezka)
                    End If
                Else
                    strPlikSciezka = ""
                End If
            Else
                strPlikSciezka = ""
            End If
            theDialog = Nothing
        Else
            ' Without a dialog, an existing file is deleted only if the message box returns Yes;
            ' otherwise it stays, the write below is skipped and the function returns False.
            If System.IO.File.Exists(strPlikSciezka) Then
                If clsMessagebox.aafShowMessage("Plik " & strPlikSciezka & " istnieje !!!", _
                    "Czy chcesz zamienić ten plik ?", "Jeżeli odpowiesz TAK, to istniejąca zawartość pliku zostanie nadpisana nowymi danymi.", _
                    ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Question, modNarzedzia.enuPriorytet.BRAK) = Windows.Forms.DialogResult.Yes Then

                    'overwite allowed, delete file
                    System.IO.File.Delete(strPlikSciezka)
                End If
            End If
        End If

        'Zapis do pliku
        If strPlikSciezka.Trim.Length > 0 Then
            ' Writing happens only when no file exists at the path by now; this is the only branch
            ' that returns True, and every other path falls through to False.
            If System.IO.File.Exists(strPlikSciezka) = False Then
                'create file and store into it clsXML object
                Dim xmlSw As System.IO.StreamWriter = System.IO.File.CreateText(strPlikSciezka)

                ' The two-argument overload yields plain, non-Base64 text with the start of the
                ' document written, and File.CreateText saves it as UTF-8.
                xmlSw.Write(Me.aafToXmlString(blnAddHeader, False))
                xmlSw.Close()
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Replaces the intElementIndex-th direct child (counting from zero) whose name matches the new
    ''' node's name, ignoring case and surrounding spaces, and appends the node if there are fewer
    ''' matches. Example: with children A, B, A and a new A, index 1 replaces the third child and
    ''' index 2 appends. The result is always True.
    ''' </summary>
    Friend Function aafUpdateElement(ByRef xmlParent As XmlNode, ByVal xmlNewNode As XmlNode, ByVal intElementIndex As Integer) As Boolean
        Dim functionReturnValue As Boolean = False

        Dim i As Integer = 0, j As Integer = 0, blnMemberWrited As Boolean = False
        ' A deep import turns a node from any document into one owned by this document, so it can
        ' be inserted here.
        Dim nNewNode As XmlNode = Me.ImportNode(xmlNewNode, True)

        'Set Insert/Update flag
        Do While (i < xmlParent.ChildNodes.Count) AndAlso (blnMemberWrited = False)
            'Update element
            If xmlNewNode.Name.ToUpper.Trim = xmlParent.ChildNodes(i).Name.ToUpper.Trim Then

                If j = intElementIndex Then
                    Dim nOldNode As XmlNode = xmlParent.ChildNodes(i)
                    ' Inserting the new node after the old one before removing the old one keeps
                    ' it in the same position among its siblings.
                    xmlParent.InsertAfter(nNewNode, nOldNode)
                    xmlParent.RemoveChild(nOldNode)

                    blnMemberWrited = True
                End If
                j += 1
            End If
            i += 1
        Loop

        'Allways save member (insert or update existing)
        If blnMemberWrited = False Then
            xmlParent.AppendChild(nNewNode)
        End If
        functionReturnValue = True

        Return functionReturnValue
    End Function

    Friend Function aafAddElement(ByRef xmlParent As XmlNode, ByVal strElementNazwa As String, ByVal achAtrybuty() As clsXmlAtrybut, ByVal blnUseBase64 As Boolean) As XmlNode
        Dim functionReturnValue As XmlNode = Nothing

        Dim i As Integer, nNode As XmlNode, nParent As XmlNode = Nothing

        'Element szablonu
        nParent = Nothing : nNode = Nothing
        ' Element and attribute names are trimmed and upper-cased; if achAtrybuty is Nothing, the
        ' element is added with no attributes.
        nParent = Me.CreateElement(strElementNazwa.Trim.ToUpper)
        i = 0
        If IsNothing(achAtrybuty) = False Then
            For i = 0 To achAtrybuty.GetUpperBound(0)
                nNode = Me.CreateNode(XmlNodeType.Attribute, "", achAtrybuty(i).Nazwa.Trim.ToUpper, "")
                'zapis wartosci atrubutu 
                If blnUseBase64 Then
                    ' In Base64 mode each value is converted to UTF-8 bytes and then
                    ' Base64-encoded, which is the form aafGetAtrybut decodes when blnUseBase64 is
                    ' True.
                    nNode.Value = System.Convert.ToBase64String(UTF8Encoding.UTF8.GetBytes(achAtrybuty(i).Wartosc))
                Else
                    nNode.Value = achAtrybuty(i).Wartosc
                End If
                nParent.Attributes.Append(nNode)
            Next i
        End If
        ' Returns the element just appended, so callers can add children to it.
        functionReturnValue = xmlParent.AppendChild(nParent)

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Looks among the direct children of xmlParent only, for the index-th element named
    ''' strElementNazwa, and reads the attribute with the upper-cased name. Nothing is returned when
    ''' the element is missing, when the attribute is missing, or when Base64 decoding fails,
    ''' because the exception is swallowed; aafKlasaToXmlString relies on Nothing meaning absent.
    ''' </summary>
    Friend Function aafGetAtrybut(ByRef xmlParent As XmlNode, ByVal index As Integer, ByVal strElementNazwa As String, ByVal strAtrybutNazwa As String, ByVal blnUseBase64 As Boolean) As Object
        Dim functionReturnValue As Object = Nothing

        Dim ndElement As XmlNode = Nothing
        Try
            ndElement = Me.aafGetElement(xmlParent, index, strElementNazwa)
            If IsNothing(ndElement) = False Then
                If blnUseBase64 Then
                    functionReturnValue = System.Text.UTF8Encoding.UTF8.GetString(System.Convert.FromBase64String(ndElement.Attributes(strAtrybutNazwa.Trim.ToUpper).Value))
                Else
                    functionReturnValue = ndElement.Attributes(strAtrybutNazwa.Trim.ToUpper).Value
                End If
            End If
        Catch e As Exception

        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Zwraca wartość Atrybutu Elementu użytkownika (ELEMENT)
    ''' </summary>
    Friend Function aafGetAtrybut(ByRef xmlParent As XmlNode, ByVal idxElement As Integer, ByVal strElementNazwa As String, ByVal idxAtrybut As Integer, ByVal blnUseBase64 As Boolean) As Object
        ' Same lookup but by attribute position; a missing element or a position out of range both
        ' end in a caught exception, so the result is Nothing.
        Dim functionReturnValue As Object = Nothing

        Try
            Dim ndElement As XmlNode = Me.aafGetElement(xmlParent, idxElement, strElementNazwa)
            If blnUseBase64 Then
                functionReturnValue = System.Text.UTF8Encoding.UTF8.GetString(System.Convert.FromBase64String(ndElement.Attributes.Item(idxAtrybut).Value))
            Else
                functionReturnValue = ndElement.Attributes.Item(idxAtrybut).Value
            End If
        Catch ex As Exception

        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Zwraca element podrzędny o podanej nazwie i kolejnym numerze
    ''' </summary>
    Friend Function aafGetElement(ByRef xmlParent As XmlNode, ByVal index As Integer, ByVal strElementNazwa As String) As XmlNode
        Dim functionReturnValue As XmlNode = Nothing

        ' j starts at -1 so that the first matching child gets number 0; for example, index 0
        ' returns the first match and index 2 the third. A negative index or one past the last
        ' match returns Nothing.
        Dim i As Integer, j As Integer = -1, ndFoundNode As XmlNode = Nothing
        For i = 0 To xmlParent.ChildNodes.Count - 1
            If ndFoundNode Is Nothing Then
                If xmlParent.ChildNodes.Item(i).Name.ToUpper.Trim = strElementNazwa.ToUpper.Trim Then
                    j += 1
                    If j = index Then
                        ndFoundNode = xmlParent.ChildNodes.Item(i)
                    End If
                End If
            End If
        Next i
        functionReturnValue = ndFoundNode

        Return functionReturnValue
    End Function

    Friend Function aafGetAtrybutCount(ByVal index As Integer, ByVal strElementNazwa As String) As Integer
        ' Unlike the other getters, this one searches the whole document through
        ' GetElementsByTagName with a case-sensitive, upper-cased name; an index out of range
        ' makes ndElement Nothing and the next line throws, because there is no Try here.
        Dim ndElement As XmlNode = Me.GetElementsByTagName(strElementNazwa.Trim.ToUpper).Item(index)
        Return ndElement.Attributes.Count
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean. It is True only when the index-th element in the whole document
    ''' exists and already has the attribute; a missing attribute throws inside the Try and leaves
    ''' the initial False, because attributes are never created here.
    ''' </summary>
    Friend Function aafUpdateAtrybut(ByVal index As Integer, ByVal strElementNazwa As String, ByVal strAtrybutNazwa As String, ByVal strWartosc As String) As Object
        Dim functionReturnValue As Object = False

        Try
            Dim blnOK As Boolean = False
            Dim ndElement As XmlNode = Me.GetElementsByTagName(strElementNazwa.Trim.ToUpper).Item(index)
            If IsNothing(ndElement) = False Then
                ndElement.Attributes(strAtrybutNazwa.Trim.ToUpper).Value = strWartosc
                blnOK = True
            End If
            functionReturnValue = blnOK
        Catch e As Exception

        End Try

        Return functionReturnValue
    End Function

    Friend Function aafGetElementCount(ByVal strElementNazwa As String) As Integer
        ' The initial 1 is returned only if the lookup throws; otherwise the count covers every
        ' descendant in the document with the upper-cased name, at any depth.
        Dim functionReturnValue As Integer = 1

        Try
            Dim al As XmlNodeList = Me.GetElementsByTagName(strElementNazwa.ToUpper.Trim)
            functionReturnValue = al.Count
        Catch ex As Exception

        End Try

        Return functionReturnValue
    End Function

    ''' <remarks>
    ''' NIE ZLICZA ELEMENTU NA 'DZIECI' NIŻSZYM O 1 POZIOM
    ''' </remarks>
    Friend Function aafGet1LevelElementCount(ByVal strElementNazwa As String, ByVal xmlParent As XmlNode) As Integer
        Dim functionReturnValue As Integer = 0

        Try
            Dim i As Integer, intElementCount As Integer = 0
            For i = 0 To xmlParent.ChildNodes.Count - 1
                If xmlParent.ChildNodes.Item(i).Name.ToUpper.Trim = strElementNazwa.ToUpper.Trim Then
                    intElementCount += 1
                End If
            Next i

            functionReturnValue = intElementCount
        Catch ex As Exception

        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' zamiana niedozwolonych znaków w stringu na ich surogaty
    ''' </summary>
    Friend Shared Function aafZamienZnakiSpecjalne(ByVal strTresc As String) As String
        ' "&" is replaced first so the entities produced by the later replacements are not escaped
        ' again: "a<b&c" becomes "a&lt;b&amp;c".
        Return strTresc.Replace("&", "&amp;").Replace(">", "&gt;").Replace("<", "&lt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function

    ''' <summary>
    ''' Konwersja klasy z CtrSubklasaObject do XmlElement
    ''' </summary>
    ''' <param name="colSubklasa">Kolekcja zawierająca zagnieżdżone klasy</param>
    Friend Sub aafKlasaToXmlString(ByVal intRozkazTyp As enuKonwersjaTyp, ByRef colSubklasa As ArrayList, ByVal objKlasa As Object, ByRef xmlElement As XmlNode, ByVal strElementName As String, Optional ByVal intElementNr As Integer = 0)
        ' Collects the public and non-public instance fields of objKlasa's runtime type; only
        ' fields whose type derives directly from one of the three attribute classes below take
        ' part.
        Dim astrSubklasa As String = "", m_objFields As FieldInfo() = objKlasa.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim i As Integer = 0
        'budowanie nazwy poprzednich podklas do postaci "członkowstwa"
        For i = 0 To colSubklasa.Count - 1
            astrSubklasa &= colSubklasa.Item(i) & "_"
        Next i

        For i = 0 To m_objFields.GetUpperBound(0)
            'uzyskanie informacji na temat typu kolejnej podklasy
            Select Case m_objFields(i).FieldType.BaseType.Name
                Case GetType(clsAtrybutSubklasaKolekcja).Name
                    Select Case intRozkazTyp
                        Case enuKonwersjaTyp.XmlToObject
                            ' Reading a collection needs at least one ELEMENT anywhere in the
                            ' document. Its value is the Base64 attribute of the intElementNr-th
                            ' ELEMENT child, parsed as a new clsXml; a missing attribute yields an
                            ' empty string, which LoadXml rejects with an exception.
                            If Me.aafGetElementCount(IDS_XmlElement) > 0 Then
                                'wyznaczanie nazwy żądanej podklasy
                                Dim x As String = (astrSubklasa.Trim & m_objFields(i).GetValue(objKlasa).atrPoleNazwa).Trim.ToUpper
                                'wywołanie zewnetrznej funkcji 
                                Dim m_xmlRoot As New clsXml(CStr(Me.aafGetAtrybut(xmlElement, intElementNr, IDS_XmlElement, x, True)), False)
                                ' aafXmlLoadCallback and atrPoleNazwa are resolved at run time
                                ' through late binding on the field's value.
                                m_objFields(i).GetValue(objKlasa).aafXmlLoadCallback(m_xmlRoot)
                            End If
                        ' For writing, the field's aafCreateXmlCallback supplies a separate
                        ' clsXml, and each collection item is converted recursively into its own
                        ' ELEMENT under that document's root.
                        Case enuKonwersjaTyp.ObjectToXml
                            Dim xmlRoot As clsXml
                            Dim iCount As Integer = 0
                            'wywolanie zewnetrznej funkcji konwertującej kolekcje do postaci XML
                            xmlRoot = CType(m_objFields(i).GetValue(objKlasa).aafCreateXmlCallback, clsXml)
                            'konwersja zawartości kolekcji
                            For iCount = 0 To CType(m_objFields(i).GetValue(objKlasa), Collections.CollectionBase).Count - 1
                                Dim nsElementSub As XmlNode = xmlRoot.CreateElement(IDS_XmlElement)
                                'rekurencyjne wywolanie konwersji
                                xmlRoot.aafKlasaToXmlString(intRozkazTyp, colSubklasa, CType(m_objFields(i).GetValue(objKlasa), Collections.CollectionBase).Cast(Of Object).ElementAtOrDefault(iCount), nsElementSub, strElementName, 0)
                                xmlRoot.xmlRoot.AppendChild(nsElementSub)
                            Next iCount
                            Dim x As String = (astrSubklasa.Trim & m_objFields(i).GetValue(objKlasa).atrPoleNazwa).Trim.ToUpper
                            'Zapamietanie klasy w postacie XML
                            Dim ndElementAttr As XmlNode = Me.CreateNode(XmlNodeType.Attribute, "", x, "")
                            ' The two-argument overload serializes the nested document with its
                            ' declaration as Base64, so the whole collection, including its own
                            ' INFO header, is stored in one attribute of xmlElement.
                            ndElementAttr.Value = xmlRoot.aafToXmlString(True, True)
                            xmlElement.Attributes.Append(ndElementAttr)
                    End Select

                ' A nested subclass pushes its name, recurses on its own fields into the same
                ' xmlElement and then pops the name. For example, a subclass ADRES with a field
                ' MIASTO becomes the attribute ADRES_MIASTO on the same element.
                Case GetType(clsAtrybutSubklasa).Name
                    Dim m_objFields2 As FieldInfo() = m_objFields(i).GetValue(objKlasa).GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)

                    Dim atrMetadata As clsAtrybutSubklasa = CType(m_objFields(i).GetValue(objKlasa), clsAtrybutSubklasa)
                    'przechowaj informacje o specyficznej podklasie
                    colSubklasa.Add(atrMetadata.atrPoleNazwa)
                    'informacja dla argumentu jest identyczna jak dla funkcji
                    Me.aafKlasaToXmlString(intRozkazTyp, colSubklasa, m_objFields(i).GetValue(objKlasa), xmlElement, strElementName, intElementNr)
                    'usun z kolekcji informacje o podklasie (zakończenie tworzenia postaci: KLASA_[obiektX]_[obiektY]_[obiektZ])
                    colSubklasa.RemoveAt(colSubklasa.Count - 1)

                ' A plain attribute is read from the intElementNr-th ELEMENT child of xmlElement,
                ' but written directly onto xmlElement itself.
                Case GetType(clsAtrybutBase).Name
                    Select Case intRozkazTyp
                        Case enuKonwersjaTyp.XmlToObject
                            'wyznaczanie nazwy żądanego atrybutu (dodawanie ew. poziomów zagnieżdzenia)
                            Dim x As String = (astrSubklasa.Trim & m_objFields(i).GetValue(objKlasa).atrPoleNazwa).Trim.ToUpper
                            'odczytanie Nothing gdy atrybut nie istnieje
                            If IsNothing(Me.aafGetAtrybut(xmlElement, intElementNr, IDS_XmlElement, x, False)) = False Then
                                ' atrWartosc is overwritten only when the attribute exists, so
                                ' fields missing from the XML keep their current values.
                                m_objFields(i).GetValue(objKlasa).atrWartosc = Me.aafGetAtrybut(xmlElement, intElementNr, IDS_XmlElement, x, False)
                            End If
                        Case enuKonwersjaTyp.ObjectToXml
                            'wyznaczanie nazwy żądanego atrybutu (dodawanie ew. poziomów zagnieżdzenia)
                            Dim x As String = (astrSubklasa.Trim & m_objFields(i).GetValue(objKlasa).atrPoleNazwa).Trim.ToUpper
                            'Zapamietanie klasy w postacie XML
                            Dim ndElementAttr As XmlNode = Me.CreateNode(XmlNodeType.Attribute, "", x, "")
                            'operacje konwersji typów
                            Select Case m_objFields(i).FieldType.Name.Trim.ToUpper
                                ' The type is matched by its exact name; date fields are written
                                ' in the fixed form yyyy-MM-dd HH:mm:ss.
                                Case GetType(clsAtrybutDateTime).Name.ToUpper
                                    ndElementAttr.Value &= (Format(m_objFields(i).GetValue(objKlasa).atrWartosc, "yyyy\-MM\-dd HH\:mm\:ss"))
                                Case Else
                                    ' Other values are assigned through late binding, which
                                    ' converts them to the string the attribute stores.
                                    ndElementAttr.Value = m_objFields(i).GetValue(objKlasa).atrWartosc
                            End Select
                            xmlElement.Attributes.Append(ndElementAttr)

                    End Select

            End Select
        Next i
    End Sub

    ''' <summary>
    ''' XML lub klasa posiadają prawidłowy NAGŁÓWEK (aplikacja, kategoria, klasa, element)
    ''' </summary>
    Friend Function aafXMLSprawdzNaglowki(ByVal strKlasa As String, ByVal strKategoria As String) As Boolean
        ' Returns True when the document has no INFO element at all, which includes an empty
        ' document left by a cancelled dialog.
        Dim functionReturnValue As Boolean = False

        Dim blnNaglowekCheck As Boolean = True

        'plik, zawiera jakiekolwiek dane?
        If Me.aafGetElementCount("INFO") > 0 Then
            'sprawdzic KLASA zgodna z KLASA wskazaną przez obiekt
            If CStr(Me.aafGetAtrybut(Me.xmlRoot, 0, "INFO", "KLASA", False)).Trim.ToUpper = strKlasa.Trim.ToUpper AndAlso _
                CStr(Me.aafGetAtrybut(Me.xmlRoot, 0, "INFO", "TYP", False)).Trim.ToUpper = strKategoria.Trim.ToUpper Then

                'wszystko ok

            Else
                ' A KLASA or TYP that differs from the arguments, compared trimmed and without
                ' regard to case, shows an error box and returns False; a missing attribute reads
                ' as an empty string and therefore differs from any non-blank argument.
                blnNaglowekCheck = False

                MessageBox.Show("Wybrany dokument XML jest niepoprawny.", "Błąd XML", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        functionReturnValue = blnNaglowekCheck

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Odczyt klasy z XML'a (funkcja konstruktora)
    ''' </summary>
    Friend Sub aafXmlRead(ByRef xmlParent As XmlNode, ByVal objKlasa As Object, ByVal strElementNazwa As String, ByVal intElementNr As Integer)
        'konwersja
        Me.aafKlasaToXmlString(enuKonwersjaTyp.XmlToObject, New ArrayList, objKlasa, xmlParent, strElementNazwa, intElementNr)
    End Sub

    ''' <summary>
    ''' Zapis klasy do XML'a
    ''' </summary>
    Friend Sub aafXmlWrite(ByVal xmlItem As XmlNode, ByVal objKlasa As Object, ByVal strElementNazwa As String)
        ' Uses the document root as the parent, so written items become children of DOKUMENT.
        Me.aafXmlWrite(Me.xmlRoot, xmlItem, objKlasa, strElementNazwa)
    End Sub

    ''' <summary>
    ''' Fills xmlItem's attributes first and attaches it afterwards; xmlItem must be created by this
    ''' document for AppendChild to accept it, and aafXmlRead finds items only among children named
    ''' ELEMENT.
    ''' </summary>
    Friend Sub aafXmlWrite(ByVal xmlParent As XmlNode, ByVal xmlItem As XmlNode, ByVal objKlasa As Object, ByVal strElementNazwa As String)

        'konwersja
        Me.aafKlasaToXmlString(enuKonwersjaTyp.ObjectToXml, New ArrayList, objKlasa, xmlItem, strElementNazwa, 0)
        xmlParent.AppendChild(xmlItem)
    End Sub

    ''' <summary>
    ''' Selects the direction of aafKlasaToXmlString: 0 copies attribute values into the object, 1
    ''' writes the object's fields out as attributes.
    ''' </summary>
    Friend Enum enuKonwersjaTyp
        XmlToObject = 0
        ObjectToXml = 1
    End Enum
End Class
