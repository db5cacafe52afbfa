''' <summary>
''' Holds the settings for the band of column captions above the grid: the two row heights,
''' visibility, colours, the caption font and the font and colour for sort markers. The mode is
''' always Tryb_2Linie, because no member changes it. The total height is derived rather than
''' stored, and setting either row height raises aaeDataChanged.
''' </summary>
Friend Class clsGridTabelaNaglowekKolumn
    Friend Event aaeDataChanged()

    Friend Enum enuTryb
        '''<summary>1 linia</summary>
        Tryb_1Linia
        '''<summary>2 linie</summary>
        Tryb_2Linie
    End Enum
    Private _aapTryb As enuTryb = enuTryb.Tryb_2Linie
    Private _aapHeight1 As Integer = 0
    Private _aapHeight2 As Integer = 38
    Friend Const aapHeight1Line As Integer = 19
    Private _aapVisible As Boolean = True
    Friend BackColor1 As Color = Color.WhiteSmoke
    Friend BackColor2 As Color = Color.LightGray
    Friend ForeColor As Color = Color.Black
    Private _aapFont As New Font("ARIAL", 12, FontStyle.Bold, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Unlike the pixel-sized fonts elsewhere, this constructor has no unit argument, so size 6 is
    ''' measured in points.
    ''' </summary>
    Private _aapSortowanieFont As New Font("ARIAL", 6, FontStyle.Bold)
    Private _aapSortowanieColor As Color = Color.Blue

    Friend ReadOnly Property aapTryb() As enuTryb
        Get
            Return _aapTryb
        End Get
    End Property

    Friend Property aapHeight1() As Integer
        Get
            Return _aapHeight1
        End Get
        Set(ByVal Value As Integer)
            _aapHeight1 = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapHeight2() As Integer
        Get
            Return _aapHeight2
        End Get
        Set(ByVal Value As Integer)
            _aapHeight2 = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    ''' <summary>
    ''' The total is the sum of both rows. With the defaults, that is 0 + 38 = 38, and setting
    ''' aapHeight1 to 19 makes it 57.
    ''' </summary>
    Friend ReadOnly Property aapHeight() As Integer
        Get
            Return _aapHeight1 + _aapHeight2
        End Get
    End Property

    Friend Property aapVisible() As Boolean
        Get
            Return _aapVisible
        End Get
        Set(ByVal Value As Boolean)
            _aapVisible = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapFont() As Font
        Get
            Return _aapFont
        End Get
        Set(ByVal Value As Font)
            _aapFont = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend ReadOnly Property aapSortowanieFont() As Font
        Get
            Return _aapSortowanieFont
        End Get
    End Property

    Friend ReadOnly Property aapSortowanieColor() As Color
        Get
            Return _aapSortowanieColor
        End Get
    End Property
End Class
