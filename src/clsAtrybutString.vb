' String attribute that adds a column kind (Char, VarChar or nText) to clsAtrybutBase. Its setter
' raises aaeBeforeChange before storing and aaeAfterChange after an accepted change. Both
' constructors write the default straight into the backing fields. Unlike the numeric and Date
' types, a new instance therefore reports atrDaneWczytane False.
Option Explicit On
Option Strict On

<Serializable()> _
Friend Class clsAtrybutString
   Inherits clsAtrybutBase

#Region "Właściwości - enum"
   Public Enum enuTyp
      [Char] = 0
      [VarChar] = 1
      nText = 2
   End Enum
#End Region

#Region "Właściwości - wartości"
   ''' <summary>
   ''' ReadOnly, so only the constructors can change it from nText.
   ''' </summary>
   Public ReadOnly atrTyp As enuTyp = enuTyp.nText

   Public Event aaeBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)
   Public Event aaeAfterChange()

   Private _atrWartoscDomyslna As String = ""
   Public Property atrWartoscDomyslna() As String
      Get
         Return _atrWartoscDomyslna
      End Get
      Set(ByVal Value As String)
         _atrWartoscDomyslna = Value
      End Set
   End Property

   ''' <summary>
   ''' Copied while the default is still empty; the constructors overwrite both.
   ''' </summary>
   Private _atrWartosc As String = Me._atrWartoscDomyslna
   Public Property atrWartosc() As String
      Get
         Return Me._atrWartosc
      End Get
      Set(ByVal Value As String)
         Dim blnOK As Boolean = True
         Dim strKomunikatBlad As String = "Niepoprawna wartość !"

         RaiseEvent aaeBeforeChange(Value, blnOK, strKomunikatBlad)
         If blnOK Then
            _atrWartosc = Value
            atrDaneWczytane = True
            RaiseEvent aaeAfterChange()
         Else
            ' On a veto the rejected text is still stored and the reason kept in atrBlad before
            ' the throw. A caller catching the exception sees both; aaeAfterChange does not fire.
            _atrWartosc = Value
            atrBlad = strKomunikatBlad
            Throw New Exception(strKomunikatBlad)
         End If
      End Set
   End Property

#End Region


#Region "Metody konstruktora"
   Friend Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intTyp As enuTyp, ByVal intDlugosc As Integer, ByVal strWartoscDomyslna As String, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz)
      MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, False)
      ' Fields are set directly, bypassing the setter, so no events fire and atrDaneWczytane stays
      ' False.
      Me._atrWartoscDomyslna = strWartoscDomyslna : Me._atrWartosc = _atrWartoscDomyslna

      atrTyp = intTyp
   End Sub
   ''' <summary>
   ''' Same as the first constructor but forwards blnUnikalne, where the first always passes False.
   ''' </summary>
   Friend Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intTyp As enuTyp, ByVal intDlugosc As Integer, ByVal strWartoscDomyslna As String, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz, ByVal blnUnikalne As Boolean)
      MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, intKlucz, blnUnikalne)
      Me._atrWartoscDomyslna = strWartoscDomyslna : Me._atrWartosc = _atrWartoscDomyslna

      atrTyp = intTyp
   End Sub
#End Region


#Region "Metody publiczne"
    ''' <summary>
    ''' Resets to the default without events and clears the error text and loaded flag.
    ''' </summary>
    Public Sub aafClear()
        Me._atrWartosc = atrWartoscDomyslna
        Me.atrBlad = ""
        Me.atrDaneWczytane = False
    End Sub
#End Region


End Class
