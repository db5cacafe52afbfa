' Decimal attribute built the same way as the Date one: a default, a current value guarded by a
' before-change event, and aafClear to return to the default. It also stores atrSkala and
' atrPrecyzja, taken from optional constructor arguments that default to 20 and 2, the same as the
' field initialisers. Key kind is always Brak and uniqueness always False.
Option Explicit On
Option Strict On

<Serializable()> _
Friend Class clsAtrybutDecimal
    Inherits clsAtrybutBase


#Region "Właściwosci"
    ''' <summary>
    ''' The name is aaeBeforeChanged, unlike aaeBeforeChange on the other attribute types, so
    ''' handlers must use this exact name. A handler may rewrite decNowaWartosc, or set blnOK False
    ''' and a message to reject the value.
    ''' </summary>
    Public Event aaeBeforeChanged(ByRef decNowaWartosc As Decimal, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)

    Private _atrWarttoscDomyslna As Decimal = Nothing
    Public Property atrWartoscDomyslna() As Decimal
        Get
            Return _atrWarttoscDomyslna
        End Get
        Set(ByVal Value As Decimal)
            _atrWarttoscDomyslna = Value
        End Set
    End Property

    ''' <summary>
    ''' Copied while the default is still 0; the constructor sets both afterwards.
    ''' </summary>
    Private _atrWartosc As Decimal = _atrWarttoscDomyslna
    Public Property atrWartosc() As Decimal
        Get
            Return Me._atrWartosc
        End Get
        Set(ByVal Value As Decimal)
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"

            RaiseEvent aaeBeforeChanged(Value, blnOK, strKomunikatBlad)
            If blnOK Then
                Me._atrWartosc = Value
                atrDaneWczytane = True
            Else
                ' A rejected value is not stored. The exception carries the handler's message, or
                ' the stock text if the handler left it unchanged.
                Throw New Exception(strKomunikatBlad)
            End If
        End Set
    End Property

    Private _atrSkala As Integer = 20
    Public Property atrSkala() As Integer
        Get
            Return _atrSkala
        End Get
        Set(ByVal Value As Integer)
            _atrSkala = Value
        End Set
    End Property


    Private _atrPrecyzja As Integer = 2
    Public Property atrPrecyzja() As Integer
        Get
            Return _atrPrecyzja
        End Get
        Set(ByVal Value As Integer)
            _atrPrecyzja = Value
        End Set
    End Property
#End Region

#Region "Metody konstruktora"

    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal decWartoscDomyslna As Decimal, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, Optional ByVal intSkala As Integer = 20, Optional ByVal intPrecyzja As Integer = 2)
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, enuKlucz.Brak, False)
        atrWartoscDomyslna = decWartoscDomyslna
        ' Assigned through the setter, so a new instance already reports atrDaneWczytane True.
        atrWartosc = _atrWarttoscDomyslna
        atrSkala = intSkala
        atrPrecyzja = intPrecyzja
    End Sub
#End Region

#Region "Metody publiczne"
    ''' <summary>
    ''' Bypasses the setter, so no event fires, and resets the loaded flag and error text.
    ''' </summary>
    Public Sub aafClear()
        Me._atrWartosc = atrWartoscDomyslna
        Me.atrDaneWczytane = False
        Me.atrBlad = ""
    End Sub
#End Region

End Class
