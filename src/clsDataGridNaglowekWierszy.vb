''' <summary>
''' Holds the display settings for the grid's row-header strip: a height of 17 and a width of 16 by
''' default, a visibility flag, two background colours, a text colour and a 20-pixel bold Arial
''' font. Each setter stores the value and then raises aaeDataChanged on every assignment, even when
''' the new value equals the old one, so listeners are told each time a caller writes a property.
''' The setters do no range or Nothing checks, so negative sizes or a Nothing font are stored as
''' given.
''' </summary>
Friend Class clsDataGridNaglowekWierszy
    Friend Event aaeDataChanged()

    Private _mintHeight As Integer = 17
    Private _mintWidth As Integer = 16
    Private _mblnVisible As Boolean = True
    Private _mBackColor1 As Color = Color.WhiteSmoke
    Private _mBackColor2 As Color = Color.LightGray
    Private _mForeColor As Color = Color.Black
    Private _mFont As New Font("ARIAL", 20, FontStyle.Bold, GraphicsUnit.Pixel)

    Friend Property aapHeight() As Integer
        Get
            Return _mintHeight
        End Get
        Set(ByVal Value As Integer)
            _mintHeight = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapWidth() As Integer
        Get
            Return _mintWidth
        End Get
        Set(ByVal Value As Integer)
            _mintWidth = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapVisible() As Boolean
        Get
            Return _mblnVisible
        End Get
        Set(ByVal Value As Boolean)
            _mblnVisible = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapBackColor1() As Color
        Get
            Return _mBackColor1
        End Get
        Set(ByVal Value As Color)
            _mBackColor1 = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapBackColor2() As Color
        Get
            Return _mBackColor2
        End Get
        Set(ByVal Value As Color)
            _mBackColor2 = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapForeColor() As Color
        Get
            Return _mForeColor
        End Get
        Set(ByVal Value As Color)
            _mForeColor = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapFont() As Font
        Get
            Return _mFont
        End Get
        Set(ByVal Value As Font)
            _mFont = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

End Class
