Imports Newtonsoft.Json.Linq

''' <summary>
''' Stand-in for the vendor's web service (licences, updates) and for the notarial chambers' RSS
''' feeds, on 127.0.0.1 only. GET /rss/N answers the file rss\N.xml beside the server (RSS or Atom).
''' A POST speaks clsWebSerwis's protocol: the form field strJsonZapytanie holds the Rijndael-encrypted
''' JSON envelope as Base64 followed by ":" and the SHA-1 of that Base64 text; the answer is one such
''' line. The update function answers, from aktualizacje.json, the versions newer than the asking one
''' (newest first); the licence function always refuses (a status with no DANE).
''' </summary>
Public Class clsSerwer

    ' The key and IV the client (clsWebSerwis) uses.
    Private Const _mIDS_RijndaelKlucz As String = "YOUR_RIJNDAEL_KEY_32_CHARACTERS!"
    Private Const _mIDS_RijndaelIV As String = "YOUR_RIJNDAEL_IV"

    Private ReadOnly _aapListener As New Net.HttpListener
    Private ReadOnly _aapFolder As String

    ''' <summary>"http://127.0.0.1:port/"</summary>
    Public ReadOnly Property aapAdres As String

    Public Sub New(ByVal intPort As Integer, Optional ByVal strFolder As String = Nothing)
        aapAdres = "http://127.0.0.1:" & intPort & "/"
        _aapFolder = If(strFolder, AppDomain.CurrentDomain.BaseDirectory)
        _aapListener.Prefixes.Add(aapAdres)
    End Sub

    Public Sub aafStart()
        _aapListener.Start()
        Dim objWatek As New Threading.Thread(AddressOf aafSluchaj)
        objWatek.IsBackground = True
        objWatek.Start()
    End Sub

    Public Sub aafStop()
        _aapListener.Close()
    End Sub

    Private Sub aafSluchaj()
        Do
            Dim objKontekst As Net.HttpListenerContext
            Try
                objKontekst = _aapListener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                aafObsluz(objKontekst)
            Catch ex As Exception
                objKontekst.Response.StatusCode = 500
            End Try
            objKontekst.Response.Close()
        Loop
    End Sub

    Private Sub aafObsluz(ByVal objKontekst As Net.HttpListenerContext)
        Dim bOdpowiedz() As Byte
        Dim strSciezka As String = objKontekst.Request.Url.AbsolutePath
        If objKontekst.Request.HttpMethod = "POST" Then
            Dim strZapytanie As String = New IO.StreamReader(objKontekst.Request.InputStream, Text.Encoding.UTF8).ReadToEnd()
            objKontekst.Response.ContentType = "text/plain; charset=utf-8"
            bOdpowiedz = Text.Encoding.UTF8.GetBytes(aafWebSerwis(strZapytanie))
        ElseIf strSciezka.StartsWith("/rss/") AndAlso IO.File.Exists(IO.Path.Combine(_aapFolder, "rss", IO.Path.GetFileName(strSciezka) & ".xml")) Then
            objKontekst.Response.ContentType = "text/xml"
            bOdpowiedz = IO.File.ReadAllBytes(IO.Path.Combine(_aapFolder, "rss", IO.Path.GetFileName(strSciezka) & ".xml"))
        Else
            objKontekst.Response.StatusCode = 404
            Return
        End If
        objKontekst.Response.OutputStream.Write(bOdpowiedz, 0, bOdpowiedz.Length)
    End Sub

    Private Function aafWebSerwis(ByVal strZapytanie As String) As String
        ' strJsonZapytanie=<Base64, "+" sent as %2B>:<SHA-1 of the Base64 text>
        Dim strPola() As String = Web.HttpUtility.UrlDecode(strZapytanie.Substring(strZapytanie.IndexOf("="c) + 1)).Split(":"c)
        If strPola.Length <> 2 OrElse aafSha1(strPola(0)) <> strPola(1).Trim.ToUpper Then Return ""
        Dim objRozkaz As JObject = JObject.Parse(aafDeszyfruj(strPola(0)))("webserwis")("rozkaz")
        Dim objOdpowiedz As New JObject(New JProperty("strFunkcja", objRozkaz("strFunkcja")))
        Dim objStatus As JObject
        Select Case objRozkaz.Value(Of String)("strFunkcja")
            Case "appRenneNexAplikacje_sysAktualizacje.aafWebserwis"
                Dim lngWersja As Long = CLng(objRozkaz("dane").Value(Of String)("intWersja"))
                Dim colWersje = From objWersja In JArray.Parse(IO.File.ReadAllText(IO.Path.Combine(_aapFolder, "aktualizacje.json")))
                                Where CLng(objWersja.Value(Of String)("intWersja")) > lngWersja
                                Order By CLng(objWersja.Value(Of String)("intWersja")) Descending
                objOdpowiedz.Add("dane", New JArray(colWersje))
                objStatus = New JObject(New JProperty("intID", "0"), New JProperty("strOpis", "OK"))
            Case "appRenneNexAplikacje_sysLicencje.aafWebserwis"
                objStatus = New JObject(New JProperty("intID", "1"), New JProperty("strOpis", "Brak licencji dla klienta " & objRozkaz("dane").Value(Of String)("IDKlient")))
            Case Else
                objStatus = New JObject(New JProperty("intID", "2"), New JProperty("strOpis", "Nieznana funkcja"))
        End Select
        Dim strOdpowiedz As String = aafSzyfruj(New JObject(New JProperty("webserwis", New JObject(New JProperty("rozkaz", objOdpowiedz), New JProperty("status", objStatus)))).ToString(Newtonsoft.Json.Formatting.None))
        Return strOdpowiedz & ":" & aafSha1(strOdpowiedz) & vbLf
    End Function

    Private Function aafSzyfruj(ByVal strDane As String) As String
        Return Convert.ToBase64String(aafRijndael(Text.Encoding.UTF8.GetBytes(strDane), True))
    End Function

    Private Function aafDeszyfruj(ByVal strDane As String) As String
        Return Text.Encoding.UTF8.GetString(aafRijndael(Convert.FromBase64String(strDane), False))
    End Function

    ''' <summary>Rijndael's defaults (CBC, PKCS7), the key and IV as ASCII bytes, as the client has them.</summary>
    Private Function aafRijndael(ByVal bDane() As Byte, ByVal blnSzyfruj As Boolean) As Byte()
        Using objRijndael As Security.Cryptography.Rijndael = Security.Cryptography.Rijndael.Create()
            Dim bKlucz() As Byte = Text.Encoding.ASCII.GetBytes(_mIDS_RijndaelKlucz)
            Dim bIV() As Byte = Text.Encoding.ASCII.GetBytes(_mIDS_RijndaelIV)
            Using objTransform As Security.Cryptography.ICryptoTransform = If(blnSzyfruj, objRijndael.CreateEncryptor(bKlucz, bIV), objRijndael.CreateDecryptor(bKlucz, bIV))
                Return objTransform.TransformFinalBlock(bDane, 0, bDane.Length)
            End Using
        End Using
    End Function

    ''' <summary>Upper-case hex SHA-1 of the text's Windows-1250 bytes.</summary>
    Private Function aafSha1(ByVal strDane As String) As String
        Using objSha1 As Security.Cryptography.SHA1 = Security.Cryptography.SHA1.Create()
            Return BitConverter.ToString(objSha1.ComputeHash(Text.Encoding.GetEncoding(1250).GetBytes(strDane))).Replace("-", "")
        End Using
    End Function

End Class

Module modSerwer

    ''' <summary>Serwer.exe [port]: serves until it is ended (the start script kills it).</summary>
    Sub Main(ByVal args() As String)
        Dim objSerwer As New clsSerwer(If(args.Length > 0, CInt(args(0)), 18080))
        objSerwer.aafStart()
        Console.WriteLine("Serwer zastępczy: " & objSerwer.aapAdres)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
