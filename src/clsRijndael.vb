' Encrypts and decrypts strings with the Rijndael algorithm, using a key and IV given as ASCII
' text at construction. aafEncrypt turns UTF-8 text into Base64 ciphertext and aafDecrypt reverses
' it. Both pass their bytes through one helper that writes them through a CryptoStream into
' memory. Decryption needs the same key and IV strings that were used to encrypt.
Imports System.Security.Cryptography
Imports System.Text

Friend Class clsRijndael

#Region "Declarations"

    Private _bKey() As Byte
    Private _bInitializationVector() As Byte
    Private _objRijndael As Rijndael

#End Region

#Region "Enumerations"

    Friend Enum enuTypOperacji As Integer
        ENCRYPT = 0
        DECRYPT = 1
    End Enum

#End Region

#Region "Functions"

    Friend Sub New(ByVal strKey As String, ByVal strIV As String)
        ' The key and IV byte counts equal the string lengths, so the strings must give sizes
        ' Rijndael accepts, or CreateEncryptor and CreateDecryptor throw.
        _bKey = Encoding.ASCII.GetBytes(strKey)
        _bInitializationVector = Encoding.ASCII.GetBytes(strIV)
        _objRijndael = Rijndael.Create
    End Sub
    Friend Function aafEncrypt(ByVal strData As String) As String
        Dim strReturn As String = ""

        Dim bSourceData() As Byte = Encoding.UTF8.GetBytes(strData)
        Dim bTargetData() As Byte = aafRijndaelCryptoTransform(bSourceData, _objRijndael.CreateEncryptor(_bKey, _bInitializationVector))

        strReturn = Convert.ToBase64String(bTargetData)

        Return strReturn
    End Function
    Friend Function aafDecrypt(ByVal strData As String) As String
        Dim strReturn As String = ""

        ' Input that is not valid Base64 throws FormatException here, before any decryption.
        Dim bSourceData() As Byte = Convert.FromBase64String(strData)
        Dim bTargetData() As Byte = aafRijndaelCryptoTransform(bSourceData, _objRijndael.CreateDecryptor(_bKey, _bInitializationVector))

        strReturn = Encoding.UTF8.GetString(bTargetData)

        Return strReturn
    End Function
    Private Function aafRijndaelCryptoTransform(ByVal bSourceData() As Byte, ByVal CryptoTransform As ICryptoTransform) As Byte()
        Dim bReturn() As Byte

        Dim objMemoryStream As New IO.MemoryStream
        Dim objCryptoStream As CryptoStream = New CryptoStream(objMemoryStream, CryptoTransform, CryptoStreamMode.Write)

        objCryptoStream.Write(bSourceData, 0, bSourceData.Length)
        ' Writes the padded last block; without it the output would be cut short.
        objCryptoStream.FlushFinalBlock()
        objMemoryStream.Position = 0

        ' The result is sized from what the stream holds, so 5 bytes of plaintext become 16 bytes
        ' under the default padding.
        Dim bTargetData(CInt(objMemoryStream.Length - 1)) As Byte
        objMemoryStream.Read(bTargetData, 0, bTargetData.Length)

        objMemoryStream.Close()
        objCryptoStream.Close()

        bReturn = bTargetData

        Return bReturn
    End Function

#End Region

End Class
