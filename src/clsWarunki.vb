''' <summary>
''' Zbiór obiektów 'Warunek' SQL 
''' </summary>
<Serializable()> Friend Class clsWarunki
  Inherits CollectionBase

#Region "Metody"
  ''' <summary>
  '''   Metoda dodająca kolejny parametr do kolekcji
  ''' </summary>
  ''' <param name="Item">Obiekt parametru</param>
  ''' <remarks>
  '''   Metoda nadpisuje podstawowe dla kolekcji dodania elementu, 
  '''   ponieważ nie korzystamy z tych elementów
  ''' </remarks>
  Friend Shadows Function aafAdd(ByVal Item As clsWarunek) As Integer

    '---------- Dodawanie parametru ----------
    Return MyBase.List.Add(Item)

  End Function
#End Region

#Region "Propertisy"

  ''' <summary>
  '''   Pobierz/podmień pozycję z listy
  ''' </summary>
  ''' <param name="Index">Indeks pozycji</param>
  ''' <returns>Obiekt parametru zapytania</returns>
  ''' <remarks>
  '''   Nadpisanie innej metody niż C# !!! 
  ''' </remarks>
  Default Public Overloads Property aapItem(ByVal Index As Integer) As clsWarunek
    Get
      ' An out-of-range index throws ArgumentOutOfRangeException. An item put in another way, for
      ' example through the IList interface, makes this cast throw InvalidCastException.
      Return CType(MyBase.List.Item(Index), clsWarunek)
    End Get
    Set(ByVal value As clsWarunek)
      ' CollectionBase rejects Nothing here with ArgumentNullException.
      MyBase.List.Item(Index) = value
    End Set
  End Property

#End Region

End Class 'clsWarunki
