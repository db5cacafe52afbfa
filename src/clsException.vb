''' <summary>
'''   Moduł wyjątków systemu
''' </summary>
Public Class clsException
  Inherits System.Exception

#Region "Typy"
  ''' <summary>
  '''   Enumeator: typ błędu
  ''' </summary>
  Public Enum enuErrorLevel As Integer
    ''' <summary>
    ''' Informacja
    ''' </summary>
    INFO = 1
    ''' <summary>
    ''' Ostrzeżenie
    ''' </summary>
    WARNING = 2
    ''' <summary>
    ''' Błąd
    ''' </summary>
    EXCEPTION = 3
    ''' <summary>
    ''' Diagnostyka
    ''' </summary>
    DEBUG = 4
  End Enum
#End Region

#Region "Propertisy"

  ''' <summary>
  ''' Zero and EXCEPTION stay in place when the one-argument constructor is used; only the extended
  ''' constructor sets them.
  ''' </summary>
  Private _aapNumer As Integer = 0
  Friend ReadOnly Property aapNumer() As Integer
    Get
      Return _aapNumer
    End Get
  End Property

  Private _aapErrorLevel As enuErrorLevel = enuErrorLevel.EXCEPTION
  ''' <summary>
  ''' Both values are read-only after construction and Friend, so code outside this assembly sees
  ''' neither.
  ''' </summary>
  Friend ReadOnly Property aapErrorLevel() As enuErrorLevel
    Get
      Return _aapErrorLevel
    End Get
  End Property
#End Region

#Region "Konstruktory"
  ''' <summary>
  '''   Konstruktor klasy
  ''' </summary>
  ''' <remarks>
  '''   Konstruktor prosty
  ''' </remarks>
  Public Sub New(ByVal strMessage As String)

    MyBase.New(strMessage)

  End Sub

  ''' <summary>
  '''   Konstruktor klasy
  ''' </summary>
  ''' <param name="intNumer">Para int: numer wyjątku</param>
  ''' <param name="intErrorLevel">Para int: level wyjątku</param>
  ''' <param name="strMessage">Para string: treść komunikatu</param>
  ''' <remarks>
  '''   Konstruktor rozszerzony, umożliwiający załadowanie obiektu z repozytorium
  '''   Reserved dla przyszłości
  ''' </remarks>
  Public Sub New(ByVal intNumer As Integer, ByVal intErrorLevel As enuErrorLevel, ByVal strMessage As String)

    MyBase.New(strMessage)
    '---------- Przekazywanie parametrów ----------
    _aapErrorLevel = intErrorLevel
    _aapNumer = intNumer

  End Sub
#End Region

#Region "Metody"
  ''' <summary>
  '''   Reprezentacja tekstowa wyjątku systemowego
  ''' </summary>
  ''' <returns>String: treść komunikatu</returns>
  Public Overrides Function ToString() As String

    '---------- Przekazywanie parametrów ----------
    ' Only the message is returned, so ToString shows no exception type, inner exception or stack
    ' trace.
    Return MyBase.Message

  End Function
#End Region

End Class 'clsException
