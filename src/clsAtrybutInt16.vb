' Int16 attribute with a default, a current value whose setter raises aaeBeforeChange so handlers
' can rewrite or veto it, and an optional clsAtrybutRelacja reference. aafClear goes back to the
' default without raising the event.
Option Explicit On
Option Strict On

<Serializable()> _
Friend Class clsAtrybutInt16
    Inherits clsAtrybutBase


#Region "Właściwosci"
    Public Event aaeBeforeChange(ByRef intNowaWartosc As Int16, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)


    Private _atrWartoscDomyslna As Int16 = 0
    Public Property atrWartoscDomyslna() As Int16
        Get
            Return _atrWartoscDomyslna
        End Get
        Set(ByVal intIn As Int16)
            _atrWartoscDomyslna = intIn
        End Set
    End Property


    ''' <summary>
    ''' The backing field is an Integer, but every write comes from an Int16 (the setter parameter
    ''' or the Int16 default). The CType in the getter therefore never overflows.
    ''' </summary>
    Private _atrWartosc As Integer = _atrWartoscDomyslna
    Public Property atrWartosc() As Int16
        Get
            Return CType(Me._atrWartosc, Int16)
        End Get
        Set(ByVal intIn As Int16)
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"

            RaiseEvent aaeBeforeChange(intIn, blnOK, strKomunikatBlad)
            If blnOK Then
                ' Only reached when every handler left blnOK True; otherwise the old value stays
                ' and the message is thrown.
                Me._atrWartosc = intIn
                atrDaneWczytane = True
            Else
                Throw New Exception(strKomunikatBlad)
            End If
        End Set
    End Property

    Private _atrRelacja As clsAtrybutRelacja = Nothing
    Public Property atrRelacja() As clsAtrybutRelacja
        Get
            Return _atrRelacja
        End Get
        Set(ByVal Value As clsAtrybutRelacja)
            _atrRelacja = Value
        End Set
    End Property

#End Region

#Region "Metody konstruktora"
    ''' <summary>
    ''' objRelacja is optional and defaults to Nothing; uniqueness is always False.
    ''' </summary>
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intWartoscDomyslna As Int16, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz, _
                   Optional ByVal objRelacja As clsAtrybutRelacja = Nothing)
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, False)
        atrWartoscDomyslna = intWartoscDomyslna
        ' Uses the setter, so atrDaneWczytane is True straight after construction.
        atrWartosc = _atrWartoscDomyslna
        atrRelacja = objRelacja
    End Sub
#End Region

#Region "Metody publiczne"
    ''' <summary>
    ''' Direct field write, so no event and no exception; it also clears the loaded flag and error
    ''' text.
    ''' </summary>
    Public Sub aafClear()
        Me._atrWartosc = atrWartoscDomyslna
        Me.atrDaneWczytane = False
        Me.atrBlad = ""
    End Sub
#End Region

End Class
