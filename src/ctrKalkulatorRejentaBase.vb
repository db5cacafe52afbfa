''' <summary>
''' Base control for one calculator component, holding its net, VAT and gross amounts and an
''' identifier. The type and ID are fixed by the parameterized constructor, because aapTyp has no
''' setter. The three amounts are stored independently, and this class does no arithmetic among
''' them. Both constructors run InitializeComponent before setting any field.
''' </summary>
Public Class ctrKalkulatorRejentaBase

#Region "Deklaracja typu "
   Enum enuTyp
      Taksa = 0
      Wypisy = 1
      Inne = 2
      Pcc = 3
      SiD = 4
      OplSad = 5
   End Enum
#End Region


#Region "Deklaracje pól"
   Public ReadOnly Property aapTyp() As enuTyp
      Get
         Return _aapTyp
      End Get
   End Property
   Private _aapTyp As enuTyp

   Friend Property aapNetto() As Decimal
      Get
         Return _aapNetto
      End Get
      Set(ByVal Value As Decimal)
         _aapNetto = Value
      End Set
   End Property
   Private _aapNetto As Decimal = 0
   Friend Property aapVat() As Decimal
      Get
         Return _aapVat
      End Get
      Set(ByVal Value As Decimal)
         _aapVat = Value
      End Set
   End Property
   Private _aapVat As Decimal = 0
   ''' <summary>
   ''' Gross is set separately from net and VAT, so callers must keep it consistent themselves.
   ''' </summary>
   Friend Property aapBrutto() As Decimal
      Get
         Return _aapBrutto
      End Get
      Set(ByVal Value As Decimal)
         _aapBrutto = Value
      End Set
   End Property
   Private _aapBrutto As Decimal = 0
   Friend Property aapID() As Long
      Get
         Return _aapID
      End Get
      Set(ByVal Value As Long)
         _aapID = Value
      End Set
   End Property
   Private _aapID As Long = 0
#End Region


#Region "Procedura inicjująca moduły"
   ''' <summary>
   ''' This constructor leaves the type at its default, Taksa (0), and the ID at 0.
   ''' </summary>
   Public Sub New()
      Me.InitializeComponent()
   End Sub
   Public Sub New(ByVal intTyp As enuTyp, ByVal intID As Long)
      Me.InitializeComponent()
      Me._aapTyp = intTyp
      Me._aapID = intID
   End Sub
#End Region

End Class
