Imports PelbeTor.clsAtrybutBase

''' <summary>
''' Klasa zarządzania subklasami kolekcji
''' </summary>
''' <remarks>
''' Podklasa obiektu
''' </remarks>
<Serializable()> _
Friend Class clsAtrybutSubklasa

#Region "Właściwości"
    ''' <summary>
    ''' The constructor writes the auto-property's backing field _atrPoleNazwa, so the ""
    ''' initializer is always replaced.
    ''' </summary>
    Friend Property atrPoleNazwa() As String = ""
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

End Class
