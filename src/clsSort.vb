''' <summary>
''' Holds one sort setting: a sort kind plus a priority and a sub-priority, each stored exactly as
''' passed, with no checks, through its property or the three-argument constructor.
''' </summary>
<Serializable()> Friend Class clsSort

#Region "Typy"
    Friend Enum enuSortTyp
        [BRAK] = 0    ' domyślnie kategoria 1 - sortowania BRAK
        [ZABLOKOWANE] = 1
        [ZABLOKOWANE_UZYTKOWNIK] = 2
        [NARASTAJACO] = 3
        [OPADAJACO] = 4
    End Enum
#End Region

#Region "Propertisy"
    ''' <summary>
    ''' Defaults to BRAK, so the empty constructor gives an instance with no sort until aapTyp is
    ''' set.
    ''' </summary>
    Private _Typ As enuSortTyp = enuSortTyp.BRAK
    Public Property aapTyp() As enuSortTyp
        Get
            Return _Typ
        End Get
        Set(ByVal value As enuSortTyp)
            _Typ = value
        End Set
    End Property

    ''' <summary>
    ''' Priority and sub-priority both start at 0 and accept any Integer, negatives included.
    ''' </summary>
    Private _Priorytet As Integer = 0
    Public Property aapPriorytet() As Integer
        Get
            Return _Priorytet
        End Get
        Set(ByVal value As Integer)
            _Priorytet = value
        End Set
    End Property

    Private _SubPriorytet As Integer = 0
    Public Property aapSubPriorytet() As Integer
        Get
            Return _SubPriorytet
        End Get
        Set(ByVal value As Integer)
            _SubPriorytet = value
        End Set
    End Property
#End Region

#Region "Konstruktory"
    Friend Sub New()
    End Sub

    Friend Sub New(ByVal Typ As enuSortTyp, ByVal intPriorytet As Integer, ByVal intSubPriorytet As Integer)

        '---------- Przekazywanie parametrów ----------
        _Typ = Typ
        _Priorytet = intPriorytet
        _SubPriorytet = intSubPriorytet

    End Sub
#End Region

End Class
