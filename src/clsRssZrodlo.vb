' Represents one feed source and fills its message list by downloading and decoding an RSS or Atom
' document. aafReadWiadomosciFromUrl loads the URL, picks the decoder by whether the root element
' is rss, and swallows any failure. aafDecodeRss and aafDecodeAtom walk the items or entries,
' strip markup from text with aafRemoveHtmlTagsFromString, and append one message for each item
' with a non-blank title. Both decoders also overwrite the source description with the feed's own
' description or title. Each read appends messages without clearing earlier ones.
Imports System.Text.RegularExpressions
''' <summary>
''' The name, description and URL are trimmed on construction; only the description changes later,
''' when a feed is decoded.
''' </summary>
Public Class clsRssZrodlo
    Friend Const _mIDS_TabelaNazwa As String = "RSS_ZRODLO"
    Friend Const IDFormat As String = "RSS 000000"


    Friend Const _mIDS_XmlKlasa As String = "RSS_ZRODLO"
    Friend Const _mIDS_XmlKategoria As String = "DANE"
    Public Const _mIDS_XmlElement As String = "ELEMENT"


    Private _ID As Long = 0
    Private WithEvents _aapNazwa As String = ""
    Private WithEvents _aapOpis As String = ""
    Private WithEvents _aapUrl As String = ""
    Private _aapWiadomosci As New clsRssWiadomosci

    Friend ReadOnly Property ID() As Long
        Get
            ID = _ID
        End Get
    End Property
    Friend ReadOnly Property aapNazwa() As String
        Get
            aapNazwa = _aapNazwa
        End Get
    End Property
    Friend ReadOnly Property aapOpis() As String
        Get
            aapOpis = _aapOpis
        End Get
    End Property
    Friend ReadOnly Property aapUrl() As String
        Get
            aapUrl = _aapUrl
        End Get
    End Property
    Friend ReadOnly Property aapWiadomosci() As clsRssWiadomosci
        Get
            aapWiadomosci = _aapWiadomosci
        End Get
    End Property

    ''' <summary>
    ''' Trim is called on all three strings, so passing Nothing for any of them throws.
    ''' </summary>
    Friend Sub New(ByVal intID As Long, ByVal strNazwa As String, ByVal strOpis As String, ByVal strUrl As String)
        _ID = intID
        _aapNazwa = strNazwa.Trim
        _aapOpis = strOpis.Trim
        _aapUrl = strUrl.Trim
    End Sub
    ''' <summary>
    ''' czyta wiadomości z sieci i zapisuje je do obiektu clsRssWiadomosci _aapWiadomosci
    ''' </summary>
    Friend Sub aafReadWiadomosciFromUrl()

        Try
            Dim xdoc As New System.Xml.XmlDocument
            xdoc.XmlResolver = Nothing
            ' Load fetches and parses the whole document. Network errors and malformed XML fall
            ' into the empty Catch below, which leaves the message list as it was.
            xdoc.Load(_aapUrl)

            ' SelectSingleNode on the document matches only a root element named rss; any other
            ' root, including an Atom feed, goes to the Atom decoder.
            Dim objNode As System.Xml.XmlNode = xdoc.SelectSingleNode("rss")

            If Not IsNothing(objNode) Then
                aafDecodeRss(xdoc)
            Else
                aafDecodeAtom(xdoc)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub aafDecodeAtom(ByVal xDoc As System.Xml.XmlDocument)
        Try
            Dim nodes As System.Xml.XmlNodeList
            Dim i As Integer
            ' Atom elements live in a namespace, so XPath needs the atom prefix bound to it. A
            ' feed without that namespace matches nothing, nodes.Item(0) is Nothing, and the
            ' resulting exception ends decoding with no messages added.
            Dim nsmgr As New System.Xml.XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("atom", "http://www.w3.org/2005/Atom")
            nodes = xDoc.SelectNodes("//atom:feed", nsmgr)
            Dim objOpisNode As System.Xml.XmlNode = nodes.Item(0).SelectSingleNode("atom:title", nsmgr)
            If Not IsNothing(objOpisNode) Then
                Me._aapOpis = objOpisNode.InnerText
            End If

            nodes = xDoc.SelectNodes("//atom:entry", nsmgr)
            For i = 0 To nodes.Count - 1
                Dim objItemNode As System.Xml.XmlNode = nodes.Item(i)
                Dim strTytul As String = ""
                Dim objTytulNode As System.Xml.XmlNode = objItemNode.SelectSingleNode("atom:title", nsmgr)
                If Not IsNothing(objTytulNode) Then strTytul = objTytulNode.InnerText

                Dim strOpis As String = ""
                Dim objOpisItemNode As System.Xml.XmlNode = objItemNode.SelectSingleNode("atom:summary", nsmgr)
                If Not IsNothing(objOpisItemNode) Then strOpis = Me.aafRemoveHtmlTagsFromString(objOpisItemNode.InnerText)

                Dim strUrl As String = ""
                Dim objUrlNode As System.Xml.XmlNode = objItemNode.SelectSingleNode("atom:link", nsmgr)
                ' An Atom link usually carries its address in the href attribute and has empty
                ' text. When the text is blank, the first quoted value after "href" in the
                ' element's XML is taken; for example, <link href="/a/1"/> yields /a/1.
                If Not IsNothing(objUrlNode) Then
                    strUrl = Me.aafRemoveHtmlTagsFromString(objUrlNode.InnerText)
                    If strUrl.Trim.Length = 0 Then
                        Dim r As New Regex("href.*?\""(?<href>.*?)\""", RegexOptions.Multiline)
                        Dim mc As MatchCollection = r.Matches(objUrlNode.OuterXml)
                        If Not IsNothing(mc) AndAlso mc.Count > 0 Then
                            If mc(0).Groups("href").Value.Trim.Length > 0 Then
                                strUrl = mc(0).Groups("href").Value.Trim
                            End If

                        End If
                    End If
                End If

                Dim strDzial As String = ""
                Dim objDzialNode As System.Xml.XmlNode = objItemNode.SelectSingleNode("atom:category", nsmgr)
                If Not IsNothing(objDzialNode) Then strDzial = Me.aafRemoveHtmlTagsFromString(objDzialNode.InnerText)

                ' Entries without an updated element keep the 1900 default. Date.Parse follows the
                ' current culture. A value it rejects throws into the Catch, which drops that
                ' entry and every later one while keeping the earlier ones.
                Dim dataPub As Date = #1/1/1900#
                Dim objDataNode As System.Xml.XmlNode = objItemNode.SelectSingleNode("atom:updated", nsmgr)
                If Not IsNothing(objDataNode) Then dataPub = Date.Parse(objDataNode.InnerText)

                ' Entries with a blank title are skipped. Every added message gets ID 0, this
                ' source and normal priority.
                If strTytul.Trim.Length > 0 Then

                    Me._aapWiadomosci.aafAdd(New clsRssWiadomosc(0, Me, dataPub, strTytul, strOpis, strUrl, strDzial, clsRssWiadomosc.enuPriorytet.Normalny))
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    Private Sub aafDecodeRss(ByVal xDoc As System.Xml.XmlDocument)
        Dim objRssNode As System.Xml.XmlNode = xDoc.SelectSingleNode("rss")
        Dim channelNode = objRssNode.SelectSingleNode("channel")
        ' The channel's pubDate becomes the fallback date for items that lack their own; without
        ' one, the fallback stays at 1900.
        Dim dataPubGlobal As Date = #1/1/1900#
        If Not IsNothing(channelNode) Then

            Dim objOpisNode As System.Xml.XmlNode = channelNode.SelectSingleNode("description")
            If Not IsNothing(objOpisNode) Then Me._aapOpis = objOpisNode.InnerText.Trim

            Dim objDataNode As System.Xml.XmlNode = channelNode.SelectSingleNode("pubDate")
            If Not IsNothing(objDataNode) Then dataPubGlobal = Date.Parse(objDataNode.InnerText)
        End If

        ' If the rss element has no channel, channelNode is Nothing here and this call throws. The
        ' exception reaches the Catch in aafReadWiadomosciFromUrl, so no messages are added.
        Dim itemNodes = channelNode.SelectNodes("item")
        Dim i As Integer
        For i = 0 To itemNodes.Count - 1
            Dim itemNode As System.Xml.XmlNode = itemNodes(i)
            Dim strTytul As String = ""
            Dim objTytulNode As System.Xml.XmlNode = itemNode.SelectSingleNode("title")
            ' RSS titles and descriptions are trimmed and then stripped of markup, while links and
            ' categories are only trimmed.
            If Not IsNothing(objTytulNode) Then strTytul = Me.aafRemoveHtmlTagsFromString(objTytulNode.InnerText.Trim)

            Dim strOpis As String = ""
            Dim objOpisNode As System.Xml.XmlNode = itemNode.SelectSingleNode("description")
            If Not IsNothing(objOpisNode) Then strOpis = Me.aafRemoveHtmlTagsFromString(objOpisNode.InnerText.Trim)

            Dim strUrl As String = ""
            Dim objUrlNode As System.Xml.XmlNode = itemNode.SelectSingleNode("link")
            If Not IsNothing(objUrlNode) Then strUrl = objUrlNode.InnerText.Trim

            Dim strDzial As String = ""
            Dim objDzialNode As System.Xml.XmlNode = itemNode.SelectSingleNode("category")
            If Not IsNothing(objDzialNode) Then strDzial = objDzialNode.InnerText.Trim

            Dim dataPub As Date = #1/1/1900#
            Dim objDataNode As System.Xml.XmlNode = itemNode.SelectSingleNode("pubDate")
            If Not IsNothing(objDataNode) Then
                ' This method has no Catch of its own, so an unparsable date throws straight out
                ' of it. That ends the loop, keeping only the items added before it.
                dataPub = Date.Parse(objDataNode.InnerText)
            Else
                dataPub = dataPubGlobal
            End If


            If strTytul.Trim.Length > 0 Then

                Me._aapWiadomosci.aafAdd(New clsRssWiadomosc(0, Me, dataPub, strTytul, strOpis, strUrl, strDzial, clsRssWiadomosc.enuPriorytet.Normalny))
            End If
        Next
    End Sub

    Private Function aafRemoveHtmlTagsFromString(ByVal strDane As String) As String
        ' This removes everything from < to the next >, across newlines too. Only &nbsp is
        ' decoded. "&nbsp;" is replaced first so its semicolon does not remain. For example,
        ' "<b>Nowy</b>&nbsp;termin" becomes "Nowy termin".
        aafRemoveHtmlTagsFromString = System.Text.RegularExpressions.Regex.Replace(strDane, "<(.|\n)*?>", String.Empty).Replace("&nbsp;", " ").Replace("&nbsp", " ")
    End Function
End Class
