' Int32 attribute with a default, a current value whose setter raises aaeBeforeChange so handlers
' can rewrite or veto it, and a clsAtrybutRelacja reference. aafClear restores the default without
' the event.
Option Explicit On
Option Strict On

<Serializable()> _
Friend Class clsAtrybutInt32
    Inherits clsAtrybutBase


#Region "Właściwosci"
    Public Event aaeBeforeChange(ByRef intNowaWartosc As Int32, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)


    Private _atrWarttoscDomyslna As Integer = 0
    Public Property atrWartoscDomyslna() As Int32
        Get
            Return _atrWarttoscDomyslna
        End Get
        Set(ByVal intIn As Int32)
            _atrWarttoscDomyslna = intIn
        End Set
    End Property


    ''' <summary>
    ''' Copied while the default is still 0; the constructor assigns both afterwards.
    ''' </summary>
    Private _atrWartosc As Integer = _atrWarttoscDomyslna
    Public Property atrWartosc() As Int32
        Get
            Return Me._atrWartosc
        End Get
        Set(ByVal intIn As Int32)
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"

            RaiseEvent aaeBeforeChange(intIn, blnOK, strKomunikatBlad)
            If blnOK Then
                Me._atrWartosc = intIn
                atrDaneWczytane = True
            Else
                ' A veto leaves the previous value in place and throws with the handler's message.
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
    ''' Unlike the Int16 type, objRelacja has no default here, so callers must pass it, Nothing
    ''' included. Uniqueness is fixed to False.
    ''' </summary>
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intWartoscDomyslna As Int32, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz, _
                   ByVal objRelacja As clsAtrybutRelacja)
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, False)
        atrWartoscDomyslna = intWartoscDomyslna
        ' Uses the setter, so atrDaneWczytane starts True.
        atrWartosc = _atrWarttoscDomyslna
        atrRelacja = objRelacja
    End Sub
#End Region

#Region "Metody publiczne"

    ''' <summary>
    ''' Direct field write, so no event and no exception; it clears the error text and loaded flag.
    ''' </summary>
    Public Sub aafClear()
        Me._atrWartosc = atrWartoscDomyslna
        Me.atrBlad = ""
        Me.atrDaneWczytane = False
    End Sub

#End Region


End Class
