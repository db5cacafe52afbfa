''' <summary>
''' Shared helpers with no common state: format strings and messages, a wait that keeps the UI
''' responsive, process launchers, SHA-1 hex hashing, embedded-resource text, holiday and
''' clock-change dates, Base64 conversions, Rijndael string encryption, and control-character
''' stripping. All three SHA-1 overloads end in the stream version. The holiday functions offset the
''' date from aafGetWielkanoc. Text from aafRijndaelEncrypt can only be recovered by
''' aafRijndaelDecrypt with the same key and IV.
''' </summary>
Friend Module modNarzedzia

  Friend Const IDS_RenneNex As String = "RenneNex"
  Friend Const IDS_RenneNexTelefon As String = "RenneNex, tel. 00/000 00 00"
  Friend Const IDS_WebserwisUrl As String = "https://u1.example/webserwis"

  'formaty danych
  Friend Const IDS_WALUTA As String = "# ### ### ### ### ##0.00"
  Friend Const IDS_KursWaluty As String = "####0.0000"
  Friend Const IDS_OBSZAR As String = "#0.0000"
  Friend Const IDS_Data As String = "yyyy-MM-dd"
  Friend Const IDS_DataCzasHHMM As String = "yyyy-MM-dd  HH:mm"
  Friend Const IDS_DataCzasHHMMSS As String = "yyyy-MM-dd  HH:mm:ss"
  Friend Const IDS_CzasHHMM As String = "HH:mm"
  Friend Const IDS_CzasHHMMSS As String = "HH:mm:ss"

  ''' <summary>
  ''' Only the date part is formatted, because 0 is no date specifier and the time is copied as
  ''' text. These two patterns give a day's first and last second, for example as the bounds of a
  ''' one-day range.
  ''' </summary>
  Friend Const IDS_DataCzas00_00 As String = "yyyy-MM-dd  00:00:00"
  Friend Const IDS_DataCzas23_59 As String = "yyyy-MM-dd  23:59:59"

  Friend Const IDS_PustePole As String = "To pole nie może być puste !!!"
  Friend Const IDS_PrzywilejBrak As String = "Nie posiadasz wystarczających przywilejów aby uzyskać dostęp do żądanego modułu. Skontaktuj się z administratorek programu. !!!"

  Friend Const IDS_DataCzasSig As String = "yyyyMMddHHmmss"
  Friend Const IDS_DataRokMiesiac As String = "yyyy-MM"

  Friend Enum enuPriorytet As Integer
    BRAK = -1
    WYSOKI = 0
    SREDNI = 1
    NISKI = 2
  End Enum
  Friend Enum enuRemoveTabTryby As Integer
    UsunTab = 0
    ZostawTab = 1
    ZamienNaSpacje = 2
  End Enum
  Friend Const IDS_DataMin As Date = #1/1/1900#
  Friend Const IDS_DataMax As Date = #12/31/2099#

  ''' <summary>
  ''' Polls the clock and pumps the Windows message queue until lngInterwal milliseconds have
  ''' passed, so other UI event handlers can run before this returns. A zero or negative interval
  ''' returns at once.
  ''' </summary>
  Public Sub aafWait(ByVal lngInterwal As Long)
    Dim datKoniec As Date

    datKoniec = Date.Now.AddMilliseconds(lngInterwal)

    Do While Date.Now < datKoniec
      System.Windows.Forms.Application.DoEvents()
    Loop

  End Sub
  ''' <summary>
  ''' Launches through the shell, so strFileName may be a document or an address as well as a
  ''' program. strWorkingDirectory must not be Nothing. The result is the exit code only when
  ''' blnWaitForExit is set; otherwise it is -1.
  ''' </summary>
  Friend Function aafShell(strFileName As String, strWorkingDirectory As String, strArguments As String, blnWaitForExit As Boolean, WindowStyle As ProcessWindowStyle) As Integer

    Dim p As Process
    Dim intExitCode As Integer = -1

    p = New Process()

    ' Outside Windows (Mono) the shell opens no addresses or documents: xdg-open does.
    If Environment.OSVersion.Platform = PlatformID.Unix AndAlso (Not strFileName.EndsWith(".exe") OrElse strFileName.Contains("://")) Then strArguments = """" & strFileName & """" : strFileName = "xdg-open"
    p.StartInfo.FileName = strFileName
    If strWorkingDirectory.Length > 0 Then
      p.StartInfo.WorkingDirectory = strWorkingDirectory
    End If
    p.StartInfo.Arguments = strArguments
    p.StartInfo.WindowStyle = WindowStyle
    p.StartInfo.UseShellExecute = True
    p.StartInfo.RedirectStandardOutput = False
    p.StartInfo.CreateNoWindow = True

    p.Start()

    If blnWaitForExit Then
      p.WaitForExit()
      intExitCode = p.ExitCode
    End If

    p.Dispose()

    System.Windows.Forms.Application.DoEvents()

    Return intExitCode

  End Function
  ''' <summary>
  ''' Runs strFileName without the shell, which is what allows extra environment variables, so it
  ''' must be an executable. The child inherits the current environment plus each entry of
  ''' colZmienneSrodowiskowe, which must not be Nothing. A key already in the inherited environment
  ''' makes Add throw.
  ''' </summary>
  Friend Function aafShellExec(strFileName As String, strWorkingDirectory As String, strArguments As String, blnWaitForExit As Boolean, WindowStyle As ProcessWindowStyle, colZmienneSrodowiskowe As System.Collections.Specialized.StringDictionary) As Integer

    Dim p As Process
    Dim intExitCode As Integer = -1
    Dim objVariable As DictionaryEntry

    p = New Process()

    p.StartInfo.FileName = strFileName
    If strWorkingDirectory.Length > 0 Then
      p.StartInfo.WorkingDirectory = strWorkingDirectory
    End If
    p.StartInfo.Arguments = strArguments
    p.StartInfo.WindowStyle = WindowStyle
    p.StartInfo.UseShellExecute = False
    p.StartInfo.RedirectStandardOutput = False
    p.StartInfo.CreateNoWindow = True

    For Each objVariable In colZmienneSrodowiskowe
      p.StartInfo.EnvironmentVariables.Add(CStr(objVariable.Key), CStr(objVariable.Value))
    Next

    p.Start()

    If blnWaitForExit Then
      p.WaitForExit()
      intExitCode = p.ExitCode
    End If

    p.Dispose()

    System.Windows.Forms.Application.DoEvents()

    Return intExitCode

  End Function
  ''' <summary>
  ''' Rewinds first, so the whole stream is hashed whatever its position. The result is 40 uppercase
  ''' hex digits, each byte padded to two as in 10 giving "0A". Any failure gives an empty string.
  ''' </summary>
  Friend Function aafSha1(srmDane As IO.MemoryStream) As String

    Dim strHash As String = ""
    Dim bytHash() As Byte
    Dim bytByte As Byte
    Dim objSHA1Provider As Security.Cryptography.SHA1CryptoServiceProvider
    Dim objStringBuilder As System.Text.StringBuilder

    Try
      srmDane.Seek(0, IO.SeekOrigin.Begin)
      objSHA1Provider = New System.Security.Cryptography.SHA1CryptoServiceProvider()
      bytHash = objSHA1Provider.ComputeHash(srmDane)
      objStringBuilder = New System.Text.StringBuilder()
      For Each bytByte In bytHash
        objStringBuilder.Append(String.Format("{0:X2}", bytByte))
      Next
      strHash = objStringBuilder.ToString().ToUpper().Trim()
    Catch excBlad As Exception
    End Try

    Return strHash

  End Function
  ''' <summary>
  ''' Encodes the text as Windows-1250, so a string with non-ASCII letters hashes differently from
  ''' its UTF-8 bytes.
  ''' </summary>
  Friend Function aafSha1(strDane As String) As String

    Dim srmDane As IO.MemoryStream
    Dim strHash As String

    srmDane = New IO.MemoryStream(System.Text.Encoding.GetEncoding("Windows-1250").GetBytes(strDane))

    strHash = aafSha1(srmDane)
    srmDane.Close()

    Return strHash

  End Function
  Friend Function aafSha1(bytDane() As Byte) As String

    Dim srmDane As IO.MemoryStream
    Dim strHash As String

    srmDane = New IO.MemoryStream(bytDane)

    strHash = aafSha1(srmDane)
    srmDane.Close()

    Return strHash

  End Function
  ''' <summary>
  ''' Manifest names are prefixed with the assembly name, so "file.txt" is looked up as
  ''' "&lt;assembly name&gt;.file.txt". A missing resource gives a Nothing stream, the reader
  ''' constructor throws, and the result is an empty string.
  ''' </summary>
  Public Function aafLoadStringFromResource(ByVal ResFileName As String) As String

    Dim sr As IO.StreamReader
    Dim s As IO.Stream

    Dim a As System.Reflection.Assembly
    Dim strResult As String

    Try
      a = System.Reflection.Assembly.GetExecutingAssembly()
      ResFileName = a.GetName.Name & "." & ResFileName
      s = a.GetManifestResourceStream(ResFileName)
      sr = New IO.StreamReader(s)
      strResult = sr.ReadToEnd()
      sr.Close()
      s.Close()
    Catch excBlad As Exception
      strResult = ""
    End Try
    Return strResult
  End Function
  ''' <summary>
  ''' Steps back DayOfWeek + 1 days from the 31st of March, which always lands on the Saturday just
  ''' before the month's last Sunday. For example, a Sunday 31st (0) goes back 1 day to the 30th,
  ''' and a Monday 31st (1) goes back 2 days to the 29th.
  ''' </summary>
  Friend Function aafGetDataCzasLetni(intRok As Integer) As DateTime

    Dim datBase As DateTime

    datBase = New DateTime(intRok, 3, 31)

    Return datBase.AddDays(-CInt(datBase.DayOfWeek) - 1)

  End Function
  ''' <summary>
  ''' Same step from the 31st of October.
  ''' </summary>
  Friend Function aafGetDataCzasZimowy(intRok As Integer) As DateTime

    Dim datBase As DateTime

    datBase = New DateTime(intRok, 10, 31)

    Return datBase.AddDays(-CInt(datBase.DayOfWeek) - 1)

  End Function
  ''' <summary>
  ''' Integer arithmetic for Gregorian Easter Sunday. a is the year's place in the 19-year lunar
  ''' cycle, and b and c split the year into century and year of century. h and M combine into an
  ''' offset, with y as a correction. Math.Floor matches integer division only for positive years.
  ''' </summary>
  Friend Function aafGetWielkanoc(intRok As Integer) As DateTime

    Dim datWielkanoc As DateTime
    Dim a As Integer
    Dim b As Integer
    Dim c As Integer
    Dim d As Integer
    Dim r As Integer
    Dim R1 As Integer
    Dim R2 As Integer
    Dim h As Integer
    Dim i As Integer
    Dim x As Integer
    Dim M As Integer
    Dim y As Integer
    Dim t As Integer


    datWielkanoc = New DateTime

    a = intRok Mod 19
    b = CInt(Math.Floor(intRok / 100))
    c = intRok Mod 100
    d = CInt(Math.Floor(b / 4))
    r = b Mod 4
    R1 = CInt(Math.Floor((b + 8) / 25))
    R2 = CInt(Math.Floor((b - R1 + 1) / 3))
    h = (19 * a + b - d - R2 + 15) Mod 30
    i = CInt(Math.Floor(c / 4))
    x = c Mod 4
    M = (32 + 2 * r + 2 * i - h - x) Mod 7
    y = CInt(Math.Floor((a + 11 * h + 22 * M) / 451))
    t = (h + M - 7 * y + 114) Mod 31

    ' The sum h + M - 7y + 114 holds month and day at once: divided by 31 it gives month 3 or 4,
    ' and the remainder t plus 1 gives the day. For example, 124 gives month 4, day 1.
    datWielkanoc = New DateTime(intRok, CInt(Math.Floor((h + M - 7 * y + 114) / 31)), t + 1)

    Return datWielkanoc

  End Function
  ''' <summary>
  ''' Easter Sunday plus 60 days is always a Thursday.
  ''' </summary>
  Friend Function aafGetBozeCialo(intRok As Integer) As DateTime

    Return aafGetWielkanoc(intRok).AddDays(60)

  End Function
  Friend Function aafGetZieloneSwiatki(intRok As Integer) As DateTime

    Return aafGetWielkanoc(intRok).AddDays(49)

  End Function
  ''' <summary>
  ''' Always saves as PNG, whatever the source format. Nothing gives an empty string.
  ''' </summary>
  Friend Function aafImageToBase64(img As System.Drawing.Image) As String

    Dim strBase64 As String = ""
    Dim bytDane() As Byte
    Dim stmMemStream As System.IO.MemoryStream

    If Not IsNothing(img) Then

      'utworzenie pliku pamięciowego
      stmMemStream = New System.IO.MemoryStream()

      'zapis do pliku pamięciowego
      img.Save(stmMemStream, Drawing.Imaging.ImageFormat.Png)

      'pobranie danych z pliku pamięciowego
      bytDane = stmMemStream.ToArray()

      'konwersja na base64
      strBase64 = System.Convert.ToBase64String(bytDane)

      'zamknięcie pliku pamięciowego
      stmMemStream.Close()
      stmMemStream = Nothing

    End If

    'zwrot wyniku
    Return strBase64

  End Function
  ''' <summary>
  ''' Nothing or blank input gives Nothing. Invalid Base64 throws a FormatException here, uncaught.
  ''' </summary>
  Friend Function aafBase64ToImage(strBase64 As String) As System.Drawing.Image

    Dim objImg As System.Drawing.Image = Nothing
    Dim stmMemStream As System.IO.MemoryStream
    Dim bytTablica() As Byte

    If Not IsNothing(strBase64) AndAlso strBase64.Trim().Length > 0 Then

      'utworzenie pliku pamięciowego
      stmMemStream = New System.IO.MemoryStream()

      bytTablica = System.Convert.FromBase64String(strBase64)

      'zapis do pliku pamięciowego
      stmMemStream.Write(bytTablica, 0, bytTablica.Length)

      'pobranie danych do obrazka; obrazek czyta z pliku pamięciowego przez cały czas życia, więc plik zostaje otwarty
      objImg = System.Drawing.Image.FromStream(stmMemStream)
      stmMemStream = Nothing

    End If

    'zwrot wyniku
    Return objImg

  End Function
  ''' <summary>
  ''' Nothing is rejected by FromBase64String's exception, giving False.
  ''' </summary>
  Friend Function aafIsBase64(strDaneBase64 As String) As Boolean

    Dim blnValid As Boolean = False
    Dim bytDana() As Byte

    Try
      bytDana = System.Convert.FromBase64String(strDaneBase64)
      blnValid = True
    Catch excBlad As Exception
    End Try
    Return blnValid

  End Function
  ''' <summary>
  ''' Byte arrays are encoded as they are. Anything else is converted to a String at run time and
  ''' encoded as UTF-8, which is the only case aafFromBase64 reverses. Nothing makes GetType throw.
  ''' </summary>
  Friend Function aafToBase64(objDana As Object) As String

    Dim strDana As String = ""
    Dim strTypDanej As String

    strTypDanej = objDana.GetType.Name.Trim.ToUpper()
    If strTypDanej = "BYTE[]" Then
      Return System.Convert.ToBase64String(objDana)
    End If
    Return System.Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(objDana))

  End Function
  Friend Function aafFromBase64(strDana As String) As String

    Dim strWynik As String

    strWynik = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String(strDana))
    Return strWynik

  End Function
  ''' <summary>
  ''' Uses a 256-bit block as well as a 256-bit key, so achKey and achIV must each be 32 bytes.
  ''' Every exception, including the argument checks thrown inside the Try, is swallowed and the
  ''' result is Nothing.
  ''' </summary>
  Friend Function aafRijndaelEncrypt(strDane As String, achKey() As Byte, achIV() As Byte) As Byte()

    Dim bytZaszyfrowaneDane() As Byte = Nothing
    Dim objSymetrycznyAlg As Security.Cryptography.RijndaelManaged = Nothing
    Dim objCryptoStream As Security.Cryptography.CryptoStream = Nothing
    Dim stmMemoryStream As System.IO.MemoryStream = Nothing
    Dim objStreamWriter As System.IO.StreamWriter = Nothing
    Dim objCryptoTransformer As Security.Cryptography.ICryptoTransform

    Try
      If IsNothing(strDane) OrElse strDane.Length = 0 Then Throw New ArgumentNullException("Niepoprawny argument !")
      If IsNothing(achKey) OrElse achKey.Length = 0 Then Throw New ArgumentNullException("Niepoprawny argument !")
      If IsNothing(achIV) OrElse achIV.Length = 0 Then Throw New ArgumentNullException("Niepoprawny argument !")

      'ustawianie parametrów algorytmu
      objSymetrycznyAlg = New Security.Cryptography.RijndaelManaged
      objSymetrycznyAlg.KeySize = 256
      objSymetrycznyAlg.BlockSize = 256
      ' Zero padding rounds the output up to a multiple of 32 bytes, so 40 bytes of text become
      ' 64. Only the decryptor's NUL removal undoes it.
      objSymetrycznyAlg.Padding = Security.Cryptography.PaddingMode.Zeros
      ' ECB ignores the IV, but the IV setter still checks its length against the block size.
      objSymetrycznyAlg.Mode = Security.Cryptography.CipherMode.ECB
      objSymetrycznyAlg.Key = achKey
      objSymetrycznyAlg.IV = achIV
      objCryptoTransformer = objSymetrycznyAlg.CreateEncryptor(objSymetrycznyAlg.Key, objSymetrycznyAlg.IV)

      'szyfrowanie
      stmMemoryStream = New IO.MemoryStream()
      objCryptoStream = New Security.Cryptography.CryptoStream(stmMemoryStream, objCryptoTransformer, Security.Cryptography.CryptoStreamMode.Write)
      objStreamWriter = New IO.StreamWriter(objCryptoStream)
      objStreamWriter.Write(strDane)
      ' Flush moves buffered characters into the crypto stream before FlushFinalBlock pads and
      ' writes the last block. In the reverse order the end of the text would be lost.
      objStreamWriter.Flush()
      objCryptoStream.FlushFinalBlock()

      bytZaszyfrowaneDane = stmMemoryStream.ToArray()

    Catch excBlad As Exception
    Finally
      If Not IsNothing(objStreamWriter) Then
        objStreamWriter.Close()
        objStreamWriter = Nothing
      End If
      If Not IsNothing(objCryptoStream) Then
        objCryptoStream.Close()
        objCryptoStream = Nothing
      End If
      If Not IsNothing(stmMemoryStream) Then
        stmMemoryStream.Close()
        stmMemoryStream = Nothing
      End If
      If Not IsNothing(objSymetrycznyAlg) Then
        objSymetrycznyAlg.Clear()
        objSymetrycznyAlg = Nothing
      End If
    End Try

    Return bytZaszyfrowaneDane

  End Function
  ''' <summary>
  ''' Needs the same key, IV and settings as aafRijndaelEncrypt. Errors give Nothing, but a wrong
  ''' key of the right length gives only unreadable text, since zero padding carries no check.
  ''' </summary>
  Friend Function aafRijndaelDecrypt(achDane() As Byte, achKey() As Byte, achIV() As Byte) As String

    Dim strOdszyfrowaneDane As String = Nothing
    Dim objSymetrycznyAlg As Security.Cryptography.RijndaelManaged = Nothing
    Dim objCryptoStream As Security.Cryptography.CryptoStream = Nothing
    Dim stmMemoryStream As System.IO.MemoryStream = Nothing
    Dim objStreamReader As System.IO.StreamReader = Nothing
    Dim objCryptoTransformer As Security.Cryptography.ICryptoTransform

    Try
      If IsNothing(achDane) OrElse achDane.Length = 0 Then Throw New ArgumentNullException("Niepoprawny argument !")
      If IsNothing(achKey) OrElse achKey.Length = 0 Then Throw New ArgumentNullException("Niepoprawny argument !")
      If IsNothing(achIV) OrElse achIV.Length = 0 Then Throw New ArgumentNullException("Niepoprawny argument !")

      'ustawianie parametrów algorytmu
      objSymetrycznyAlg = New Security.Cryptography.RijndaelManaged
      objSymetrycznyAlg.KeySize = 256
      objSymetrycznyAlg.BlockSize = 256
      objSymetrycznyAlg.Padding = Security.Cryptography.PaddingMode.Zeros
      objSymetrycznyAlg.Mode = Security.Cryptography.CipherMode.ECB
      objSymetrycznyAlg.Key = achKey
      objSymetrycznyAlg.IV = achIV
      objCryptoTransformer = objSymetrycznyAlg.CreateDecryptor(objSymetrycznyAlg.Key, objSymetrycznyAlg.IV)

      'odszyfrowywanie
      stmMemoryStream = New IO.MemoryStream(achDane)
      objCryptoStream = New Security.Cryptography.CryptoStream(stmMemoryStream, objCryptoTransformer, Security.Cryptography.CryptoStreamMode.Read)
      objStreamReader = New IO.StreamReader(objCryptoStream)
      Dim strX As String
      strX = objStreamReader.ReadToEnd()
      ' Removes every NUL, not only the padding, so NULs in the original text are lost as well.
      strOdszyfrowaneDane = strX.Replace(vbNullChar, "") 'usunięcie zer na końcu

    Catch excBlad As Exception
    Finally
      If Not IsNothing(stmMemoryStream) Then
        stmMemoryStream.Close()
        stmMemoryStream = Nothing
      End If
      If Not IsNothing(objCryptoStream) Then
        objCryptoStream.Close()
        objCryptoStream = Nothing
      End If
      If Not IsNothing(objStreamReader) Then
        objStreamReader.Close()
        objStreamReader = Nothing
      End If
      If Not IsNothing(objSymetrycznyAlg) Then
        objSymetrycznyAlg.Clear()
        objSymetrycznyAlg = Nothing
      End If
    End Try

    Return strOdszyfrowaneDane

  End Function

  ''' <summary>
  ''' Removes codes 0 to 31, keeping line breaks unless blnUsunEnter is set and treating tabs as
  ''' intUsunTab says. Codes from 127 up are kept. Nothing comes back as Nothing, since InStr
  ''' returns 0 for it. For example, a Tab b CR LF with ZamienNaSpacje and blnUsunEnter False
  ''' becomes "a b" CR LF.
  ''' </summary>
  Friend Function aafRemoveInvisibleChars(blnUsunEnter As Boolean, intUsunTab As enuRemoveTabTryby, strTekst As String) As String

    Dim strWynik As String
    Dim intPoz As Integer

    strWynik = strTekst
    intPoz = 0

    If blnUsunEnter Then
      ' Only CR LF pairs are removed here; single CR or LF characters fall to the code loop below.
      Do While InStr(strTekst, vbCrLf) > 0
        strTekst = strTekst.Replace(vbCrLf, String.Empty)
      Loop
    End If

    Select Case intUsunTab
      Case enuRemoveTabTryby.UsunTab
        Do While InStr(strTekst, Chr(9)) > 0
          strTekst = strTekst.Replace(Chr(9), String.Empty)
        Loop
      Case enuRemoveTabTryby.ZamienNaSpacje
        Do While InStr(strTekst, Chr(9)) > 0
          strTekst = strTekst.Replace(Chr(9), " ")
        Loop
    End Select

    ' Strips every character with a code from 0 to 31, except tabs and line breaks kept by the options.
    For intPoz = 0 To 31
      ' Code 9 is skipped only in ZostawTab mode, since the other modes have already removed tabs.
      ' Codes 10 and 13 are skipped while line breaks are kept.
      If (intPoz = 9 AndAlso intUsunTab = enuRemoveTabTryby.ZostawTab) OrElse ((intPoz = 10 OrElse intPoz = 13) AndAlso Not blnUsunEnter) Then Continue For
      Do While InStr(strTekst, Chr(intPoz)) > 0
        strTekst = strTekst.Replace(Chr(intPoz), String.Empty)
      Loop
    Next

    strWynik = strTekst

    Return strWynik

  End Function

End Module
