''' <summary>
''' Obiekt auto increment
''' </summary>
''' <remarks>
''' Informacje o kluczu
''' </remarks>
<Serializable()> Friend Class clsAtrybutAutoincrement

#Region "Zmienne/Stałe"
  ''' <summary>
  '''   Para int: start inkrementacji
  ''' </summary>
  Friend ReadOnly atrStart As Integer = 1
  ''' <summary>
  '''   Para int: krok inkrementacji
  ''' </summary>
  Friend ReadOnly atrStep As Integer = 1
#End Region

#Region "Konstruktory"
  ''' <summary>
  '''   Konstruktor obiektu klucza indeksu
  ''' </summary>
  ''' <param name="intStart">Para int: start inkrementacji</param>
  ''' <param name="intStep">Para int: krok inkrementacji</param>
  ''' <remarks>
  '''   Używane przy tworzeniu atrybutu bazy danych
  ''' </remarks>
  Friend Sub New(ByVal intStart As Integer, ByVal intStep As Integer)

    '---------- Przekazywanie parametrów ----------
    atrStart = intStart
    ' Both values are ReadOnly and the only constructor overwrites them, so the initializer 1
    ' never survives. Zero or negative steps are stored unchecked.
    atrStep = intStep

  End Sub
#End Region

End Class 'clsAtrybutAutoincrement
