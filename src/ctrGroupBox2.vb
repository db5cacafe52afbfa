''' <summary>
''' Kontrolka, która rysuje tekst i linię obok niego.
''' </summary>
Public Class ctrGroupBox2
    ''' <summary>
    ''' The default text is the runtime type name, so a derived control shows its own class name
    ''' until the text is set.
    ''' </summary>
    Private _aapTekst As String = Me.GetType.Name
    '''<summary>Tekst, który ctrGroupBox wyświetla</summary>
    Public Property aapTekst() As String
        Get
            Return _aapTekst
        End Get
        Set(ByVal value As String)
            ' Repaints only when the text actually changes.
            If _aapTekst <> value Then
                _aapTekst = value
                Me.Refresh()
            End If
        End Set
    End Property
    Private _aapLiniaKolor As Color = Color.CornflowerBlue
    ''' <summary>Kolor linii</summary>
    Public Property aapLiniaKolor() As Color
        Get
            Return _aapLiniaKolor
        End Get
        Set(ByVal value As Color)
            _aapLiniaKolor = value
            ' Unlike the text setter, this always rebuilds the pen and repaints, even if the
            ' colour is unchanged.
            aafInit()
        End Set
    End Property
    Private _aapLiniaGrubosc As Single = 1.0F
    ''' <summary>Grubosc linii</summary>
    Public Property aapLiniaGrubosc() As Single
        Get
            Return _aapLiniaGrubosc
        End Get
        Set(ByVal value As Single)
            _aapLiniaGrubosc = value
            aafInit()
        End Set
    End Property
    Private _aapBrushB As SolidBrush = New SolidBrush(Me.BackColor)
    ''' <summary>
    ''' Field initializers run in declaration order, so the colour and thickness fields above
    ''' already hold their defaults when this pen is created.
    ''' </summary>
    Private _aapPen As New Pen(_aapLiniaKolor, _aapLiniaGrubosc)

    Public Sub New()
        InitializeComponent()
        ' Keeps the inherited family and size but forces bold.
        Font = New Font(Font.FontFamily, Font.SizeInPoints, FontStyle.Bold, GraphicsUnit.Point)
    End Sub
    Private Sub ctrGroupBox2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These styles must be set before the next line, because assigning a transparent BackColor
        ' without SupportsTransparentBackColor raises an exception.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        Me.BackColor = Color.Transparent
    End Sub
    Private Sub aafInit()
        ' The old pen is disposed before being replaced, so each colour or thickness change
        ' releases its GDI handle.
        _aapPen.Dispose()
        _aapPen = New Pen(_aapLiniaKolor, _aapLiniaGrubosc)
        Me.Refresh()
    End Sub
    Private Sub ctrGroupBox2_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ForeColorChanged, Me.BackColorChanged
        Me.Refresh()
    End Sub
    Private Sub ctrGroupBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim G As Graphics = e.Graphics
        Dim pdfG As New clsPdfFromNetGraphics(G, Nothing)

        ' R is the client area shrunk by Padding; for a 200x30 client with padding 3 on every
        ' side, R is (3, 3, 194, 24).
        Dim R As Rectangle = New Rectangle(Me.ClientRectangle.Left + Me.Padding.Left, _
                                      Me.ClientRectangle.Top + Me.Padding.Top, _
                                      Me.ClientRectangle.Width - Me.Padding.Left - Me.Padding.Right, _
                                      Me.ClientRectangle.Height - Me.Padding.Top - Me.Padding.Bottom)
        Dim aapBrush As SolidBrush = New SolidBrush(Me.ForeColor)
        Dim aapPrzestrzen As SizeF = pdfG.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.pozycjonujOkreslone, _
                                                        aapTekst, R, ContentAlignment.MiddleLeft, True, Me.Font, aapBrush, "", False, "", "")
        ' The temporary brush is disposed right after drawing.
        aapBrush.Dispose()

        'wyrównanie wysokosci do prostokąta
        Me.Height = aapPrzestrzen.Height + Me.Padding.Top + Me.Padding.Bottom


        ' The line starts 10 px past the measured text and runs at R's vertical middle (integer
        ' division); with text width 60 and the R above, it goes from x=73 to x=197 at y=15.
        pdfG.aafDrawLine(_aapPen, R.Left + aapPrzestrzen.Width + 10, R.Top + R.Height \ 2, R.Right, R.Top + R.Height \ 2)

    End Sub
End Class
