''' <summary>
''' Obiekt (pojedynczy element) wyrażenia SQL
''' </summary>
<Serializable()> Friend Class clsWarunek

#Region "Typy"
  ''' <summary>
  ''' Enumeator: operatory wewnątrz warunku
  ''' </summary>
  ''' <remarks>
  ''' Typ operatora wewnątrz warunku
  ''' </remarks>
  Friend Enum enuOperatorWewn As Integer
    ''' <summary>
    '''   Operator: =
    ''' </summary>
    [OPERATOR_POROWNANIE] = 1
    ''' <summary>
    '''   Operator: różne
    ''' </summary>
    [OPERATOR_ROZNE] = 2
    ''' <summary>
    '''   Operator: mniejsze
    ''' </summary>
    [OPERATOR_MNIEJSZE] = 3
    ''' <summary>
    '''   Operator: mniejsze lub równe
    ''' </summary>
    [OPERATOR_MNIEJSZE_ROWNE] = 4
    ''' <summary>
    '''   Operator: większe
    ''' </summary>
    [OPERATOR_WIEKSZE] = 5
    ''' <summary>
    '''   Operator: większe lub równe
    ''' </summary>
    [OPERATOR_WIEKSZE_ROWNE] = 6
    ''' <summary>
    '''   Operator: like
    ''' </summary>
    [OPERATOR_LIKE] = 7
    ''' <summary>
    '''   Operator: In
    ''' </summary>
    [OPERATOR_IN] = 8
    ''' <summary>
    '''   Operator: not in
    ''' </summary>
    [OPERATOR_NOT_IN] = 9
  End Enum

  ''' <summary>
  ''' Enumeator: operatory zewnątrz warunku
  ''' </summary>
  ''' <remarks>
  ''' Typ operatora zewnątrz warunku
  ''' </remarks>
  Friend Enum enuOperatorZewn As Integer
    ''' <summary>
    ''' BRAK is the field default, so a condition built with New() carries no outer operator.
    ''' </summary>
    [BRAK] = 0
    [OPERATOR_OR] = 1
    [OPERATOR_AND] = 2
  End Enum
#End Region

#Region "Propertisy"
  ''' <summary>
  '''   Operator zewnętrzny
  ''' </summary>
  Private _OperatorZewn As enuOperatorZewn = enuOperatorZewn.BRAK
  Public Property aapOperatorZewn() As enuOperatorZewn
    Get
      Return _OperatorZewn
    End Get
    Set(ByVal value As enuOperatorZewn)
      _OperatorZewn = value
    End Set
  End Property

  ''' <summary>
  '''   Nawias otwierający
  ''' </summary>
  Private _NawiasOtw As Integer = 0
  ''' <summary>
  ''' Bracket counts are plain integers. Nothing here checks that they are non-negative or that
  ''' opening and closing counts balance across a clsWarunki.
  ''' </summary>
  Public Property aapNawiasOtw() As Integer
    Get
      Return _NawiasOtw
    End Get
    Set(ByVal value As Integer)
      _NawiasOtw = value
    End Set
  End Property

  ''' <summary>
  '''   Operator
  ''' </summary>
  Private _OperatorWewn As enuOperatorWewn = enuOperatorWewn.OPERATOR_POROWNANIE
  ''' <summary>
  ''' enuOperatorWewn has no member with value 0. This initializer is what keeps a New() condition
  ''' on a named operator, OPERATOR_POROWNANIE.
  ''' </summary>
  Public Property aapOperatorWewn() As enuOperatorWewn
    Get
      Return _OperatorWewn
    End Get
    Set(ByVal value As enuOperatorWewn)
      _OperatorWewn = value
    End Set
  End Property

  ''' <summary>
  '''   Wartość
  ''' </summary>
  Private _Wartosc As String = ""
  Public Property aapWartosc() As String
    Get
      Return _Wartosc
    End Get
    Set(ByVal value As String)
      _Wartosc = value
    End Set
  End Property

  ''' <summary>
  '''   Nawias zamykający
  ''' </summary>
  Private _NawiasZamkn As Integer = 0
  Public Property aapNawiasZamkn() As Integer
    Get
      Return _NawiasZamkn
    End Get
    Set(ByVal value As Integer)
      _NawiasZamkn = value
    End Set
  End Property

  ''' <summary>
  ''' Poziom konstrukcji warunku
  ''' </summary>
  Private _Poziom As Integer = 0
  ''' <summary>
  ''' Poziom is only stored here; this class gives it no meaning of its own.
  ''' </summary>
  Public Property aapPoziom() As Integer
    Get
      Return _Poziom
    End Get
    Set(ByVal value As Integer)
      _Poziom = value
    End Set
  End Property

  ''' <summary>
  ''' Indeks obiektu w kolekcji warunków
  ''' </summary>
  Private _Index As Integer = 0
  ''' <summary>
  ''' clsWarunki.aafAdd does not set this, so Indeks can differ from the item's real position in the
  ''' collection.
  ''' </summary>
  Public Property aapIndeks() As Integer
    Get
      Return _Index
    End Get
    Set(ByVal value As Integer)
      _Index = value
    End Set
  End Property
#End Region

#Region "Konstruktory"
  Friend Sub New()
  End Sub

  ''' <summary>
  '''   Konstruktor obiektu parametru
  ''' </summary>
  ''' <param name="intIndex">Indeks obiektu w kolekcji warunków</param>
  ''' <param name="OperatorZewn">Operator zewnętrzny</param>
  ''' <param name="intNawiastOtw">Nawias otwierający</param>
  ''' <param name="OperatorWewn">Operator wewnętrzny(porównania)</param>
  ''' <param name="strWartosc">Wartość</param>
  ''' <param name="intNawiasZamkn">Nawias zamykający</param>
  ''' <param name="intPoziom">Poziom konstrukcji warunku</param>
  Friend Sub New(ByVal intIndex As Integer, _
                 ByVal OperatorZewn As enuOperatorZewn, _
                 ByVal intNawiastOtw As Integer, _
                 ByVal OperatorWewn As enuOperatorWewn, _
                 ByVal strWartosc As String, _
                 ByVal intNawiasZamkn As Integer, _
                 ByVal intPoziom As Integer)

    '---------- Przekazywanie parametrów ----------
    _Index = intIndex
    ' Every field is set from a parameter, so none of the field defaults apply to conditions built
    ' this way.
    _OperatorZewn = OperatorZewn
    _NawiasOtw = intNawiastOtw
    _OperatorWewn = OperatorWewn
    _Wartosc = strWartosc
    _NawiasZamkn = intNawiasZamkn
    _Poziom = intPoziom

  End Sub
#End Region

End Class 'clsWarunek
