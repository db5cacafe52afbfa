Imports System.Net

''' <summary>
''' Sends one command to a web service as an encrypted, hash-tagged form post and returns the
''' decrypted lines of the reply.
''' </summary>
Friend Class clsWebSerwis
    ''' <summary>
    ''' The same key and IV build the clsRijndael object that both encrypts the request and decrypts
    ''' each reply line.
    ''' </summary>
    Private ReadOnly _mIDS_RijndaelKlucz As String = "YOUR_RIJNDAEL_KEY_32_CHARACTERS!"
    Private ReadOnly _mIDS_RijndaelIV As String = "YOUR_RIJNDAEL_IV"

    ''' <summary>
    ''' strArgumenty is spliced in raw as the JSON value of "dane", so it must already be valid JSON
    ''' such as {}. strRozkaz is inserted inside quotes without escaping. The result is "" when
    ''' nothing in the reply passes the hash check.
    ''' </summary>
    Friend Function aafPobierzDane(ByVal strURL As String, ByVal strRozkaz As String, ByVal strArgumenty As String) As String
        aafPobierzDane = ""

        ' utwórz obiekt klasy Rijndael
        Dim objRijndael As clsRijndael = New clsRijndael(_mIDS_RijndaelKlucz, _mIDS_RijndaelIV)

        ' The envelope carries the client ID and version from aapAplikacja, a fixed server block
        ' and an empty session ID.
        Dim strAktualnePolecenie As String = _
        "{""webserwis"": {" & _
            "	""klient"": {""intID"": """ & aapAplikacja.ID & """, ""strNazwa"": ""PelbeTor""}," & vbCrLf & _
            """serwer"": {""intID"": ""2000"", ""strNazwa"": ""rejnetcms""}," & vbCrLf & _
            """sesja"":  {""strID"": """"}," & vbCrLf & _
            """rozkaz"": {""strFunkcja"": """ & strRozkaz & """, ""intWersja"": """ & aapAplikacja.aapWersja & """, ""dane"": " & strArgumenty & "}" & vbCrLf & _
        "      }" & vbCrLf & _
        "}"
        strAktualnePolecenie = objRijndael.aafEncrypt(strAktualnePolecenie)

        ' The SHA-1 is taken over the ciphertext before "+" is replaced, since Replace works on a
        ' copy. So "ab+c" is sent as "ab%2Bc:" followed by the hash of "ab+c". The %2B keeps form
        ' decoding from turning "+" into a space.
        strAktualnePolecenie = strAktualnePolecenie.Replace("+", "%2B") & ":" & aafSha1(strAktualnePolecenie).Trim
        strAktualnePolecenie = "strJsonZapytanie=" & strAktualnePolecenie

        Dim strDaneSuma As String = ""
        Dim strOdpowiedzDaneStatus As String = ""
        Try
            ' validate the server SSL certificate
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf aafServerRenneNexCertificateValidationCallback

            Dim myHttpWebRequest As HttpWebRequest
            Dim myHttpWebResponse As WebResponse
            Dim myWriter As System.IO.Stream = Nothing

            myHttpWebRequest = CType(WebRequest.Create(strURL), System.Net.HttpWebRequest)
            myHttpWebRequest.Credentials = CredentialCache.DefaultCredentials

            ' Set the HttpWebRequest properties.
            myHttpWebRequest.Method = "POST"
            myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"

            ' POST the data.
            Dim byte1() As Byte = System.Text.Encoding.UTF8.GetBytes(strAktualnePolecenie)
            myHttpWebRequest.ContentLength = byte1.Length
            myWriter = myHttpWebRequest.GetRequestStream()
            Try
                myWriter.Write(byte1, 0, byte1.Length)
            Finally
                myWriter.Close()
            End Try

            myHttpWebResponse = myHttpWebRequest.GetResponse()
            Try
                strOdpowiedzDaneStatus = CType(myHttpWebResponse, System.Net.HttpWebResponse).StatusDescription

                Dim myRequestStream As IO.Stream = myHttpWebResponse.GetResponseStream()
                Dim myRequestStreamReader As New System.IO.StreamReader(myRequestStream)
                Try
                    strDaneSuma = myRequestStreamReader.ReadToEnd()
                Finally
                    myRequestStreamReader.Close()
                    myRequestStream.Close()
                End Try
            Finally
                myHttpWebResponse.Close()
            End Try
        Catch ex As Exception
        End Try

        Dim strDecrypt As String = ""
        If strDaneSuma.Trim.Length > 0 Then
            Dim i As Integer = 0
            ' Each LF-separated reply line is expected as "ciphertext:sha1". For "X:H\nY:bad",
            ' only X is decrypted, and only if H matches SHA-1 of X.
            Dim strTab() As String = strDaneSuma.Split(CType(vbLf, Char))
            For i = 0 To strTab.GetUpperBound(0)
                Dim strTabHash() As String = strTab(i).Split(CType(":", Char))
                ' An upper bound of 1 means exactly one colon. Other lines are dropped, and the
                ' hash comparison ignores case.
                If strTabHash.GetUpperBound(0) = 1 Then
                    ' suma kontrola
                    Dim strCRC_SHA1 As String = aafSha1(strTabHash(0)).Trim.ToUpper()
                    If strCRC_SHA1 = strTabHash(1).Trim.ToUpper Then
                        ' Each accepted line keeps a trailing LF, so the output ends with vbLf.
                        strDecrypt &= objRijndael.aafDecrypt(strTabHash(0)) & vbLf
                    End If
                End If
            Next
        End If

        aafPobierzDane = strDecrypt
    End Function

    Private Function aafServerRenneNexCertificateValidationCallback(ByVal sender As Object, _
    ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, _
    ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, _
    ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) _
    As Boolean

        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function
End Class
