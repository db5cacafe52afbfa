''' <summary>
''' Moduł obsługi fukcji CloneDeep obiektu przez serializację 
''' </summary>
''' <remarks>
''' Uwaga: nie działa z obiektami ADO.NET
''' </remarks>
<Serializable()> Public Class clsCloneDeep

  ''' <summary>
  '''   Konstruktor klasy
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  '''   Funkcja tworzenia głębokiej kopii obiektu metodą serializacji.
  ''' </summary>
  ''' <remarks>
  '''   Uwaga: musi być stosowane do obiektów 'Serializable'
  ''' </remarks>
  Public Function aafCloneDeep() As Object

    '---------- Przekazywanie parametrów ----------
    Dim objWynik As Object
    ' 10000 is only the initial capacity; the stream grows as needed.
    Dim msMemoryStream As New System.IO.MemoryStream(10000)
    Dim mfBinaryFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()

    '---------- Serializacja ----------
    mfBinaryFormatter.Serialize(msMemoryStream, Me)

    '---------- Pobranie strumienia ----------
    msMemoryStream.Seek(0, IO.SeekOrigin.Begin)
    ' Me is serialized whole, so every object reachable from its fields must be Serializable or
    ' Serialize throws. The result is a new object of the same runtime type, returned as Object
    ' for the caller to cast.
    objWynik = mfBinaryFormatter.Deserialize(msMemoryStream)
    msMemoryStream.Close()

    Return objWynik

  End Function

End Class
