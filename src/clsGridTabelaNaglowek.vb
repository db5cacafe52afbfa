''' <summary>
''' Holds the settings for the grid's title bar: caption text, a height of 32, visibility, text
''' colour, a 14-pixel bold Arial font, a fixed pair of background colours and a progress bar.
''' Caption, height, visibility and font raise aaeDataChanged on every assignment. The two
''' progress-bar setters raise it only when the incoming value differs from the stored one.
''' </summary>
Friend Class clsGridTabelaNaglowek
    Friend Event aaeDataChanged()

    Private _mstrText As String = ""
    Private _mintHeight As Integer = 32
    Private _mblnVisible As Boolean = True
    Friend ForeColor As Color = Color.White
    Private _mFont As New Font("ARIAL", 14, FontStyle.Bold, GraphicsUnit.Pixel)
    'ProgressBar
    Private _aapProgressBarVisible As Boolean = False
    Private _aapProgressBarValue As Decimal = Decimal.Zero
    ''' <summary>
    ''' The alpha of 64 out of 255 makes the progress fill mostly transparent over the title
    ''' background.
    ''' </summary>
    Private _aapProgressBarBrush As New SolidBrush(Color.FromArgb(64, 32, 32, 64))

    Friend Property aapText() As String
        Get
            Return _mstrText
        End Get
        Set(ByVal Value As String)
            _mstrText = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property

    Friend Property aapHeight() As Integer
        Get
            Return _mintHeight
        End Get
        Set(ByVal Value As Integer)
            _mintHeight = Value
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

    ''' <summary>
    ''' Builds a new two-element array on each read, so changing the returned array never alters
    ''' later results.
    ''' </summary>
    Friend ReadOnly Property aapBackColor() As Color()
        Get
            Return New Color() _
            {Color.FromArgb(203, 225, 252), Color.FromArgb(125, 166, 223)}
        End Get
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

#Region "ProgressBar"
    Friend Property aapProgressBarVisible() As Boolean
        Get
            Return _aapProgressBarVisible
        End Get
        Set(ByVal Value As Boolean)
            'ustawienie wartosci
            If (_aapProgressBarVisible <> Value) Then
                _aapProgressBarVisible = Value
                RaiseEvent aaeDataChanged()
            End If
        End Set
    End Property

    Friend Property aapProgressBarValue() As Decimal
        Get
            Return _aapProgressBarValue
        End Get
        Set(ByVal Value As Decimal)
            'ustawienie wartosci
            If (_aapProgressBarValue <> Value) Then
                ' Clamps the value into 0 to 100: 150 is stored as 100 and -5 as 0. The change
                ' test runs before clamping, so writing 150 while 100 is stored still raises the
                ' event.
                _aapProgressBarValue = _
                Math.Max(Decimal.Zero, Math.Min(Value, New Decimal(100)))
                RaiseEvent aaeDataChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the same brush instance on every call, shared by all callers.
    ''' </summary>
    Friend ReadOnly Property aapProgressBarBrush() As Brush
        Get
            Return _aapProgressBarBrush
        End Get
    End Property
#End Region
End Class
