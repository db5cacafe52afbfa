' Date-typed attribute holding a current value and a default on top of clsAtrybutBase. Each
' assignment through atrWartosc raises aaeBeforeChange, whose ByRef arguments let a handler
' replace the date or veto it; a veto becomes an Exception carrying the handler's message.
' aafClear restores the default without raising the event.
Option Explicit On

<Serializable()> _
Friend Class clsAtrybutDateTime
    Inherits clsAtrybutBase


#Region "Właściwości"
    Public Event aaeBeforeChange(ByRef dtNowaWartosc As Date, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)


    Private _atrWarttoscDomyslna As Date = Nothing
    Public Property atrWartoscDomyslna() As Date
        Get
            Return _atrWarttoscDomyslna
        End Get
        Set(ByVal Value As Date)
            _atrWarttoscDomyslna = Value
        End Set
    End Property

    ''' <summary>
    ''' Copied while the default is still Nothing (the minimum Date); the constructor then assigns
    ''' the real default.
    ''' </summary>
    Private _atrWartosc As Date = _atrWarttoscDomyslna
    Public Property atrWartosc() As Date
        Get
            Return Me._atrWartosc
        End Get
        Set(ByVal Value As Date)
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"

            RaiseEvent aaeBeforeChange(Value, blnOK, strKomunikatBlad)
            If blnOK Then
                Me._atrWartosc = Value
                atrDaneWczytane = True
            Else
                Throw New Exception(strKomunikatBlad)
            End If
        End Set
    End Property

#End Region

#Region "Metody konstruktora"
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal dtWartoscDomyslna As Date, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz)
        ' A length of 0 is passed to the base, and uniqueness is always False.
        MyBase.New(intSqlLevel, strPoleNazwa, 0, blnWymagane, strRegex, intKlucz, False)
        atrWartoscDomyslna = dtWartoscDomyslna
        ' Goes through the setter, so atrDaneWczytane is True right after construction. No outside
        ' handler can be attached yet, so nothing can veto here.
        atrWartosc = _atrWarttoscDomyslna
    End Sub
#End Region

#Region "Metody publiczne"
    ''' <summary>
    ''' Writes the field directly, so no event fires and no exception is possible.
    ''' </summary>
    Public Sub aafClear()
        Me._atrWartosc = atrWartoscDomyslna
        Me.atrDaneWczytane = False
        Me.atrBlad = ""
    End Sub
#End Region


End Class
