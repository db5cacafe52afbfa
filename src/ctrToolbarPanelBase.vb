' A user control that switches between a hidden (Ukryj) and a shown (Pokaz) view, resizing itself
' from stored widths and heights. It also switches between Normalny and Toolbar modes, and the
' mode decides whether the hidden view disappears or stays on screen as a strip. Subclasses hook
' in through aafLoad, called on every show, and aafSave, which can veto hiding by returning False.
' When the mouse leaves the control, a timer shrinks its height step by step and then hides it
' through the same view property. Painting draws a gradient header band over a solid body, and key
' clicks reach listeners through aaeKlawiszClick with a handled flag.
Imports System.ComponentModel
Public Class ctrToolbarPanelBase

    Enum enuTryb
        Normalny = 0
        Toolbar = 1
    End Enum

    Enum enuWidok
        Ukryj = 0
        Pokaz = 1
    End Enum

    ''' <summary>
    ''' Width used in the hidden view. The setter resizes at once only when that view is active;
    ''' otherwise the new value waits for the next switch.
    ''' </summary>
    Private _aapWidthUkryj As Integer = 150
    Friend Property aapWidthUkryj As Integer
        Set(value As Integer)
            If _aapWidthUkryj <> value Then
                _aapWidthUkryj = value
                If aapWidok = enuWidok.Ukryj Then
                    Width = _aapWidthUkryj
                End If
            End If
        End Set
        Get
            Return _aapWidthUkryj
        End Get
    End Property

    ''' <summary>
    ''' Width used in the shown view. It is applied immediately only while the panel is shown.
    ''' </summary>
    Private _aapWidthPokaz As Integer = 150
    Friend Property aapWidthPokaz As Integer
        Set(value As Integer)
            If _aapWidthPokaz <> value Then
                _aapWidthPokaz = value
                If aapWidok = enuWidok.Pokaz Then
                    Me.Width = _aapWidthPokaz
                End If
            End If
        End Set
        Get
            Return _aapWidthPokaz
        End Get
    End Property

    ''' <summary>
    ''' Height used in the shown view and by the Normalny branch of aapTryb.
    ''' </summary>
    Private _aapHeightNormal As Integer = 250
    Friend Property aapHeightNormal As Integer
        Set(value As Integer)
            If _aapHeightNormal <> value Then
                _aapHeightNormal = value
                If _aapWidok = enuWidok.Pokaz Then
                    Me.Height = _aapHeightNormal
                End If
            End If
        End Set
        Get
            Return _aapHeightNormal
        End Get
    End Property


    ''' <summary>
    ''' Height of the strip that stays visible when the panel is hidden in Toolbar mode. It also
    ''' marks where the side borders start when painting.
    ''' </summary>
    Private _aapHeightToolbar As Integer = 70
    Friend Property aapHeightToolbar As Integer
        Set(value As Integer)
            If _aapHeightToolbar <> value Then
                _aapHeightToolbar = value
                If _aapWidok = enuWidok.Ukryj Then
                    Me.Height = _aapHeightToolbar
                End If
            End If
        End Set
        Get
            Return _aapHeightToolbar
        End Get
    End Property

    Private _aapWidok As enuWidok = enuWidok.Ukryj
    Friend Property aapWidok As enuWidok
        Set(value As enuWidok)
            ' Taken before any change so the event below reflects a real transition. Setting the
            ' same value still reapplies size and visibility.
            Dim blnChanged As Boolean = (_aapWidok <> value)

            Select Case value
                Case enuWidok.Ukryj
                    'Test czy mogę ukryć
                    If _aapWidok = enuWidok.Ukryj OrElse aafSave() Then
                        _aapWidok = value
                        Me.Width = _aapWidthUkryj
                        ' Normalny mode removes the hidden panel from view entirely. Toolbar mode
                        ' keeps it in front as a strip of aapWidthUkryj by aapHeightToolbar.
                        If aapTryb = enuTryb.Normalny Then
                            Me.Visible = False
                        Else
                            Me.Visible = True
                            Me.BringToFront()
                            Me.Height = _aapHeightToolbar
                        End If
                    Else
                        Return
                    End If

                Case enuWidok.Pokaz
                    ' Showing always resizes and calls aafLoad, even when the panel is already
                    ' shown. The Boolean that aafLoad returns is not checked.
                    _aapWidok = value
                    Me.Width = _aapWidthPokaz
                    Me.Height = _aapHeightNormal
                    aafLoad()
                    Me.Visible = True
                    Me.BringToFront()
            End Select

            If blnChanged Then
                RaiseEvent aaeWidokChange()
            End If
        End Set
        Get
            Return _aapWidok
        End Get
    End Property


    Private _aapTryb As enuTryb = enuTryb.Normalny
    Friend Property aapTryb As enuTryb
        Set(value As enuTryb)
            ' Neither branch looks at the current view: both make the control visible and bring it
            ' to front, and only the height they apply differs.
            _aapTryb = value

            Select Case value
                Case enuTryb.Toolbar
                    Me.Visible = True
                    Me.BringToFront()
                    Me.Height = _aapHeightToolbar

                Case enuTryb.Normalny
                    Me.Visible = True
                    Me.BringToFront()
                    Me.Height = _aapHeightNormal
            End Select
        End Set
        Get
            Return _aapTryb
        End Get
    End Property

    ''' <summary>
    ''' Index 0 is the top colour of the header gradient; index 1 is its bottom colour and also the
    ''' fill of the body below.
    ''' </summary>
    Private _aapBackColor() As Color = {Color.WhiteSmoke, Color.LightGray}
    ''' <summary>
    ''' Drives the collapse animation. It runs only after aafHide starts it and stops itself in its
    ''' Tick handler.
    ''' </summary>
    Private WithEvents _aapTimer As New Timer()

    Friend Event aaeKlawiszClick(ByVal objPanel As ctrToolbarPanelBase, ByVal objKey As Keys, ByRef blnHandled As Boolean)
    Friend Event aaeWidokChange()

    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' A new panel starts invisible until a view or mode setter shows it.
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the backing fields directly, so no resize, aafLoad call, visibility change or event
    ''' happens here. The two heights keep their defaults of 250 and 70.
    ''' </summary>
    Public Sub New(ByVal intTryb As enuTryb, ByVal intWidok As enuWidok, ByVal intWidthUkryj As Integer, ByVal intWidthPokaz As Integer)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Visible = False
        _aapTryb = intTryb
        _aapWidok = intWidok
        _aapWidthUkryj = intWidthUkryj
        _aapWidthPokaz = intWidthPokaz
    End Sub

    ''' <summary>
    ''' Goes through the aapWidok property so the save veto and the load call still apply.
    ''' </summary>
    Friend Sub aafToogleWidok()
        If _aapWidok = enuWidok.Pokaz Then
            aapWidok = enuWidok.Ukryj
        Else
            aapWidok = enuWidok.Pokaz
        End If
    End Sub

    ''' <summary>
    ''' Empty overridable hook; the base class does nothing here.
    ''' </summary>
    Friend Overridable Sub aafLoaded()
        'Przy Pracy z Toolbar Dock
    End Sub

    Private Sub ctrLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.Selectable, True)

        SetStyle(ControlStyles.StandardClick, True)
        SetStyle(ControlStyles.ContainerControl, True)
        BorderStyle = BorderStyle.None
        ' UserPaint with AllPaintingInWmPaint routes all drawing through ctrPaint.
        ' SupportsTransparentBackColor must be set before BackColor becomes Transparent, or
        ' WinForms rejects the colour with an ArgumentException.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint, True)

        BackColor = Color.Transparent
        ResizeRedraw = False
        UpdateStyles()

        Me.Padding = New Padding(0)
        Me.Margin = New Padding(0)
    End Sub

    ''' <summary>
    ''' Called each time the panel is shown; subclasses override it to fill their content.
    ''' </summary>
    Friend Overridable Function aafLoad() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Called before hiding a shown panel. Returning False keeps the panel open.
    ''' </summary>
    Friend Overridable Function aafSave() As Boolean
        Return True
    End Function

    Private Sub ctrPaint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Använda BufferedGraphicsContext detta objekts
        Dim currentContext As BufferedGraphicsContext = BufferedGraphicsManager.Current
        ' Allokera en grafik-buffer det aktuella sammanhanget
        currentContext.MaximumBuffer = New Size(Width + 1, Height + 1)
        ' The buffer is one pixel larger than the control in both directions, because the
        ' rectangles below start at x = -1 and are Width + 1 wide.
        Dim myBuffKronor As BufferedGraphics = currentContext.Allocate(e.Graphics, New Rectangle(0, 0, Width + 1, Height + 1))

        Try
            Dim g As Graphics = myBuffKronor.Graphics
            Dim objPdf As New clsPdfFromNetGraphics(g, Nothing)

            ' The header band is a fixed 71 pixels tall, and the body overlaps it by 2 pixels.
            ' With Height 250, the header covers y 0 to 71 and the body starts at 69 with height
            ' 181, ending at 250.
            Dim objRectWizytowka As New Rectangle(-1, 0, Width + 1, 71)
            Dim objRectZawartosc As New Rectangle(-1, objRectWizytowka.Bottom - 2, Width + 1, Height - objRectWizytowka.Height + 2)

            Dim objLinerGrandientBrush As New Drawing2D.LinearGradientBrush(objRectWizytowka, _aapBackColor(0), _aapBackColor(1), Drawing2D.LinearGradientMode.Vertical)
            Dim objGrandientBrush As New SolidBrush(_aapBackColor(1))

            objPdf.aafFillRectangle(objLinerGrandientBrush, objRectWizytowka)
            objPdf.aafFillRectangle(objGrandientBrush, objRectZawartosc)
            objPdf.aafDrawLine(Pens.DarkGray, objRectWizytowka.Left, objRectWizytowka.Top, objRectWizytowka.Right - 1, objRectWizytowka.Top)

            ' The frame is drawn only in the shown view. In Toolbar mode the side lines start at
            ' aapHeightToolbar, for example y = 70, so the strip at the top stays unframed.
            If aapWidok = enuWidok.Pokaz Then
                Dim intTop As Integer = ClientRectangle.Top
                If aapTryb = enuTryb.Toolbar Then intTop = ClientRectangle.Top + aapHeightToolbar
                objPdf.aafDrawLine(Pens.DimGray, ClientRectangle.Left, intTop, ClientRectangle.Left, ClientRectangle.Bottom - 1)
                objPdf.aafDrawLine(Pens.DimGray, ClientRectangle.Left, ClientRectangle.Bottom - 1, ClientRectangle.Right - 1, ClientRectangle.Bottom - 1)
                objPdf.aafDrawLine(Pens.DimGray, ClientRectangle.Right - 1, ClientRectangle.Bottom - 1, ClientRectangle.Right - 1, intTop)
            End If

            ' Brushes are released before rendering. If an exception occurs, only the buffer is
            ' disposed and the exception is rethrown.
            objGrandientBrush.Dispose()
            objLinerGrandientBrush.Dispose()

            ' Återge grafik-buffer
            myBuffKronor.Render()
            ' Dispose buffer
            myBuffKronor.Dispose()
        Catch ex As Exception
            myBuffKronor.Dispose()
            Throw ex
        End Try
    End Sub

    Private Sub _aapTimer_Tick(sender As Object, e As EventArgs) Handles _aapTimer.Tick
        ' Shrinks 20 pixels per tick and never goes below 0. From 250 the steps are 230, 210 and
        ' so on down to 10 after 12 ticks, which falls under 20 and ends the animation.
        Height = Math.Max(0, Height - 20)
        If Height < 20 Then
            _aapTimer.Stop()
            ' Hiding goes through the property, so aafSave can still veto. If it does, the view
            ' stays Pokaz and the next line restores the full height.
            aapWidok = enuWidok.Ukryj
            If _aapWidok = enuWidok.Pokaz Then Height = _aapHeightNormal
        End If
    End Sub

    Private Sub aafCtrLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        ' MouseLeave also fires when the pointer moves onto a child control. Checking the pointer
        ' against the client area in screen coordinates collapses the panel only when the pointer
        ' has really left it.
        If Not RectangleToScreen(ClientRectangle).Contains(Control.MousePosition) Then
            aafHide()
        End If
    End Sub

    Private Sub aafHide()
        _aapTimer.Interval = 3
        ' The timer starts only from the shown view, so leaving an already hidden panel does
        ' nothing.
        If _aapWidok = enuWidok.Pokaz Then _aapTimer.Start()
    End Sub

    Protected Function aafKeyClick(ByVal objPanel As ctrToolbarPanelBase, ByVal objKey As Keys)
        aafKeyClick = False
        Dim blnHandled As Boolean = False
        ' Listeners may set blnHandled through ByRef, and the function returns that flag. It stays
        ' False when nobody handles the key.
        RaiseEvent aaeKlawiszClick(Me, objKey, blnHandled)
        aafKeyClick = blnHandled
    End Function

End Class
