Imports System.Globalization

''' <summary>
''' Moduł globalizacji
''' </summary>
Friend Class clsGlobalization

  ''' <summary>
  '''   Konstruktor klasy
  ''' </summary>
  Friend Sub New()
  End Sub

  ''' <summary>
  '''   Enumeator: separator
  ''' </summary>
  Friend Enum enuSeparator As Integer
    ''' <summary>
    '''   Daty
    ''' </summary>
    [Data] = 0
    ''' <summary>
    '''   Czas
    ''' </summary>
    [Czas] = 1
    ''' <summary>
    '''   Liczby dziesiętne
    ''' </summary>
    [LiczbaDziesietny] = 2
    ''' <summary>
    '''   Liczby Tysiące, itd..
    ''' </summary>
    [LiczbaGrupy] = 3
  End Enum

  ''' <summary>
  '''   Funkcja zwracająca separator dla użytkownika systemu
  ''' </summary>
  ''' <param name="intSeparator">Para clsGlobalization.enuSeparator: rodzaj separatora</param>
  ''' <returns>String: separator</returns>
  ''' <remarks>
  '''   Pobna dla użytkownika systemu
  ''' </remarks>
  Friend Shared Function aafGetSeparator(ByVal intSeparator As enuSeparator) As String

    '---------- Przekazywanie parametrów ----------
    Dim strWynik As String = ""
    ' Separators are read from the current thread's culture on every call, so they follow the
    ' regional settings at that moment. A value outside the enum returns "".
    Select Case intSeparator
      Case Is = enuSeparator.[Data]
        strWynik = CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
      Case Is = enuSeparator.[Czas]
        strWynik = CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
      Case Is = enuSeparator.[LiczbaDziesietny]
        ' The currency separators are used, not NumberFormat.NumberDecimalSeparator and
        ' NumberGroupSeparator; in some cultures the two differ.
        strWynik = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
      Case Is = enuSeparator.[LiczbaGrupy]
        strWynik = CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
    End Select

    Return strWynik

  End Function

  ''' <summary>
  '''   Funkcja konwersji obiektu do postaci string
  ''' </summary>
  ''' <param name="objLiczba">Para object:</param>
  ''' <returns>Para string: ciąg znaków przekazanej liczby z uwzględnieniem zasad PL</returns>
  ''' <remarks>
  '''   - Implemetacja wyłącznie z punktu widzenia liczb typu Single, Double i Decimal
  '''   - Istotne pod kątem przyszłego rozszerzenia: TimeSpan, DateTimeOffset, etc
  ''' </remarks>
  Friend Shared Function aafToString(ByVal objLiczba As Object) As String

    '---------- Przekazywanie parametrów ----------
    Dim strWynik As String = objLiczba.ToString

    '---------- Rozstrzyganie ----------
    Select Case objLiczba.GetType().Name

        '---------- Decimal ----------
      Case GetType(Decimal).Name
        strWynik = ""

        '---------- Single & Double ----------
      Case GetType(Single).Name, GetType(Double).Name

    End Select

    ' Single, Double and any unlisted type return objLiczba.ToString(), formatted by the current
    ' culture. Nothing as objLiczba throws NullReferenceException at the first line.
    Return strWynik

  End Function

End Class
