' Int64 attribute with a default, an event-guarded current value, a clsAtrybutRelacja reference
' and a clsAtrybutAutoincrement reference. Three constructors build it, each setting one more
' flag. The first leaves atrNull and atrTypOID False, the second sets atrNull, and the third sets
' both. Each constructor assigns the value through the setter, so atrDaneWczytane starts True, and
' aafClear writes the default back directly to reset it.
Option Explicit On
Option Strict On

<Serializable()> _
Friend Class clsAtrybutInt64
    Inherits clsAtrybutBase


#Region "Właściwosci"
    Public Event aaeBeforeChange(ByRef intNowaWartosc As Int64, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)

    Private _atrWarttoscDomyslna As Int64 = 0
    Public Property atrWartoscDomyslna() As Int64
        Get
            Return _atrWarttoscDomyslna
        End Get
        Set(ByVal lngIn As Long)
            _atrWarttoscDomyslna = lngIn
        End Set
    End Property

    ''' <summary>
    ''' Copied while the default is still 0; each constructor overwrites both.
    ''' </summary>
    Private _atrWartosc As Int64 = _atrWarttoscDomyslna
    Public Property atrWartosc() As Int64
        Get
            Return Me._atrWartosc
        End Get
        Set(ByVal lngIn As Long)
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"
            'Raise Event

            RaiseEvent aaeBeforeChange(lngIn, blnOK, strKomunikatBlad)
            ' Handlers receive lngIn ByRef, so the stored number is whatever they leave. If blnOK
            ' comes back False, the value stays unchanged and the message is thrown.
            If blnOK Then
                Me._atrWartosc = lngIn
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

    Private _atrAutoincrement As clsAtrybutAutoincrement = Nothing
    Public Property atrAutoincrement() As clsAtrybutAutoincrement
        Get
            Return _atrAutoincrement
        End Get
        Set(ByVal Value As clsAtrybutAutoincrement)
            _atrAutoincrement = Value
        End Set
    End Property

#End Region

#Region "Metody konstruktora"
    ''' <summary>
    ''' The overloads are told apart by position: Boolean blnNull, and blnTypOID in the third, come
    ''' before intKlucz, so the argument list picks which flags get set. Uniqueness is False in
    ''' every overload.
    ''' </summary>
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intWartoscDomyslna As Int64, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz, _
                    ByVal objRelacja As clsAtrybutRelacja, ByVal objAutoincrement As clsAtrybutAutoincrement)
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, False)
        atrWartoscDomyslna = intWartoscDomyslna
        atrWartosc = _atrWarttoscDomyslna
        atrRelacja = objRelacja
        atrAutoincrement = objAutoincrement
    End Sub

    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intWartoscDomyslna As Int64, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal blnNull As Boolean, ByVal intKlucz As enuKlucz, _
                   ByVal objRelacja As clsAtrybutRelacja, ByVal objAutoincrement As clsAtrybutAutoincrement)
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, False)
        atrWartoscDomyslna = intWartoscDomyslna
        atrWartosc = _atrWarttoscDomyslna
        atrRelacja = objRelacja
        atrAutoincrement = objAutoincrement
        ' Set after the base constructor, which does not take the null flag; without this overload
        ' it stays False.
        atrNull = blnNull
    End Sub

    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intWartoscDomyslna As Int64, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal blnNull As Boolean, ByVal blnTypOID As Boolean, ByVal intKlucz As enuKlucz, _
                   ByVal objRelacja As clsAtrybutRelacja, ByVal objAutoincrement As clsAtrybutAutoincrement)
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, False)
        atrWartoscDomyslna = intWartoscDomyslna
        atrWartosc = _atrWarttoscDomyslna
        atrRelacja = objRelacja
        atrAutoincrement = objAutoincrement
        atrNull = blnNull
        ' Only this overload sets the OID flag; the others leave it False.
        atrTypOID = blnTypOID
    End Sub

#End Region

#Region "Metody publiczne"
    ''' <summary>
    ''' Restores the default without raising the event or risking a veto, and clears the error text
    ''' and loaded flag.
    ''' </summary>
    Public Sub aafClear()
        Me._atrWartosc = atrWartoscDomyslna
        Me.atrBlad = ""
        Me.atrDaneWczytane = False
    End Sub
#End Region


End Class
