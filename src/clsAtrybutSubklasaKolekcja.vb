''' <summary>
''' Klasa zarządzania subklasami kolekcji
''' </summary>
''' <remarks>
''' Podklasa obiektu
''' </remarks>
<Serializable()> _
Friend MustInherit Class clsAtrybutSubklasaKolekcja
    Inherits CollectionBase

#Region "Właściwości"
    ''' <summary>
    ''' The constructor sets the backing field _atrPoleNazwa directly; the property stays writable
    ''' afterwards.
    ''' </summary>
    Public Property atrPoleNazwa() As String = ""
#End Region

#Region "Konstruktory"
    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    Friend Sub New(ByVal strSubklasaNazwa As String)

        '---------- Przekazywanie parametrów ----------
        _atrPoleNazwa = strSubklasaNazwa

    End Sub
#End Region

#Region "Operacje"
    ''' <summary>
    ''' Every derived collection must build its own clsXml here and read one back in
    ''' aafXmlLoadCallback.
    ''' </summary>
    Public MustOverride Function aafCreateXmlCallback() As clsXml

    Public MustOverride Sub aafXmlLoadCallback(ByVal x As clsXml)
#End Region

End Class 'clsAtrybutSubklasaKolekcja
