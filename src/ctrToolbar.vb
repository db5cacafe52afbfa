' Draws a horizontal toolbar of buttons and separators from the _aapObiekty collection into an
' off-screen buffer, and turns mouse releases over buttons into aaeButtonClick events. Panels
' attached to buttons, and the two scroll-arrow buttons, are placed in the parent's Controls
' rather than this control's. The paint pass positions them in parent coordinates. _aapScrollbar
' holds the index of the first item shown. The arrow click handlers change it, aafPaintWszystko
' skips items before it, and aafCalculateScrollbar uses it to show or hide the arrows. A mouse-up
' runs an extra paint pass in LClick mode, where the same layout code that draws each button also
' hit-tests the cursor and raises events. Load and adding an item with a panel both use Me.Parent,
' so the control must already sit in a parent by then.
Partial Public Class ctrToolbar
    Inherits UserControl

    ''' <summary>
    ''' Raised from the LClick paint pass and from the Enter key in a panel. Every raise in this
    ''' class passes enuButtonClickObszar.Klawisz as the second argument.
    ''' </summary>
    Friend Event aaeButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As enuButtonClickObszar)
    ''' <summary>
    ''' Event OnPaint - analogicznie jak w zwykłej kontrolce 
    ''' użytkownik może zdefiniować swoje rysowanie w tym miejscu
    ''' </summary>
    Friend Event aaeOnPaint(ByRef g As clsPdfFromNetGraphics, ByVal rToolbar As System.Drawing.Rectangle)
    ''' <summary>
    ''' Names the area of a click: the main button face or its drop-down arrow. Only Klawisz is
    ''' raised by the code in this class.
    ''' </summary>
    Friend Enum enuButtonClickObszar
        Klawisz
        Strzalka
    End Enum
#Region "Deklaracje zmiennych"
    ''' <summary>
    ''' Created in Load and added to the parent, so it is Nothing before Load. aafPaintWszystko and
    ''' aafCalculateScrollbar check for that before touching it.
    ''' </summary>
    Private WithEvents _cbtScrollbarLeft As Button
    Private WithEvents _cbtScrollbarRight As Button
    ''' <summary>
    ''' Declared WithEvents below, so adding an object raises aaeAfterAddNew. aafObiektyAfterAddNew
    ''' handles it and attaches any button panel to the parent.
    ''' </summary>
    Friend ReadOnly Property aapObiekty As clsToolbarObiekty
        Get
            Return _aapObiekty
        End Get
    End Property
    Private WithEvents _aapObiekty As New clsToolbarObiekty
    Friend ReadOnly Property aapHeight As Integer
        Get
            Return _aapHeight
        End Get
    End Property
    ''' <summary>
    ''' Fixed at 70 because the property has no setter. It sets the control height, the button row
    ''' height (66 after the 2-pixel margins) and the drop-down offset below the toolbar.
    ''' </summary>
    Private _aapHeight As Integer = 70
    Friend Property aapBackColor As Drawing.Color()
        Get
            Return _aapBackColor
        End Get
        Set(value As Drawing.Color())
            ' Exactly two colours are required, upper bound 1: the top and bottom of the vertical
            ' background gradient. Any other length throws, and a Nothing array throws from
            ' GetUpperBound. The setter does not repaint.
            If value.GetUpperBound(0) = 1 Then
                _aapBackColor = value
            Else
                Throw New Exception("Niepoprawny rozmiar parametru !!!")
            End If
        End Set
    End Property
    Private _aapBackColor As Drawing.Color() = New Drawing.Color() {Drawing.Color.WhiteSmoke, Drawing.Color.LightGray}
    Friend Property aapTekstCzcionka As System.Drawing.Font
        Get
            Return _aapTekstCzcionka
        End Get
        Set(value As System.Drawing.Font)
            _aapTekstCzcionka = value
            ' Captions are drawn only while painting, so a new font is shown immediately through
            ' Refresh.
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' The size is in pixels rather than points, so caption height stays the same whatever the
    ''' screen scaling.
    ''' </summary>
    Private _aapTekstCzcionka As New System.Drawing.Font("ARIAL", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
    ''' <summary>
    ''' Serves as the target window of the key message posted in Load. Its KeyPress handler,
    ''' aafCalculateScrolbarKeyPress, recalculates the scroll arrows once that message arrives.
    ''' </summary>
    Private WithEvents _cbtCalculateScrolbar As New Button
    ''' <summary>
    ''' Index into _aapObiekty of the first item drawn. 0 means nothing is scrolled off to the left.
    ''' Only the arrow click handlers change it.
    ''' </summary>
    Private _aapScrollbar As Integer = 0
#End Region
#Region "Klasy"
    Public Sub New()
        InitializeComponent()

        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.Selectable, True)
        Me.SetStyle(ControlStyles.StandardClick, True)
        Me.SetStyle(ControlStyles.ContainerControl, True)
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        ' Each size handler calls Refresh itself, so automatic repaint on resize is turned off.
        Me.ResizeRedraw = False
        Me.UpdateStyles()
        ' Only the control's own Font is set here; button captions use _aapTekstCzcionka instead.
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
    End Sub
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Runs once the control is loaded. Me.Parent must be set, because both arrow buttons are added
    ''' to the parent, where they can overlay the toolbar edges. They start hidden until
    ''' aafCalculateScrollbar decides their visibility.
    ''' </summary>
    Private Sub aafCtrLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.ContainerControl, True)
        Me.Margin = New Padding(0)
        Me.Padding = New Padding(0)
        ' The height is fixed here so every layout rectangle built from _aapHeight matches the
        ' control's real height.
        Me.Height = _aapHeight

        _cbtScrollbarLeft = New Windows.Forms.Button
        _cbtScrollbarLeft.FlatStyle = Windows.Forms.FlatStyle.Flat
        _cbtScrollbarLeft.FlatAppearance.BorderSize = 0
        _cbtScrollbarLeft.BackColor = Drawing.Color.LightGray
        _cbtScrollbarLeft.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_ScrollbarL, "png")
        _cbtScrollbarLeft.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        _cbtScrollbarLeft.Padding = New Padding(0)
        _cbtScrollbarLeft.Margin = New Padding(0)
        _cbtScrollbarLeft.Visible = False
        ' The button lives in the parent, so aafPaintWszystko later converts its bounds from
        ' toolbar coordinates through screen coordinates.
        Me.Parent.Controls.Add(_cbtScrollbarLeft)
        _cbtScrollbarLeft.BringToFront()

        _cbtScrollbarRight = New Windows.Forms.Button
        _cbtScrollbarRight.FlatStyle = Windows.Forms.FlatStyle.Flat
        _cbtScrollbarRight.FlatAppearance.BorderSize = 0
        _cbtScrollbarRight.BackColor = Drawing.Color.LightGray
        _cbtScrollbarRight.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_ScrollbarR, "png")
        _cbtScrollbarRight.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        _cbtScrollbarRight.Padding = New Padding(0)
        _cbtScrollbarRight.Margin = New Padding(0)
        _cbtScrollbarRight.Visible = False
        Me.Parent.Controls.Add(_cbtScrollbarRight)
        _cbtScrollbarRight.BringToFront()

        ' WM_KEYDOWN is posted rather than sent, so it is handled only after Load returns
        ' and the parent has laid out the toolbar. The message loop turns it into a character
        ' message, which raises KeyPress on the hidden button and runs aafCalculateScrollbar.
        ' Where user32 is missing (not Windows) the scroll arrows wait for the next resize.
        Try : PostMessage(_cbtCalculateScrolbar.Handle, WM_KEYDOWN, Keys.A, 0) : Catch : End Try

    End Sub
    ''' <summary>
    ''' Recalculating visibility, repainting, then recalculating again means visibility and z-order
    ''' are set once more after the repaint has moved the arrow buttons to the new edges.
    ''' </summary>
    Private Sub aafResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        aafCalculateScrollbar()
        Me.Refresh()
        aafCalculateScrollbar()
    End Sub
    ''' <summary>
    ''' Repeats the Resize sequence. A size change raises both SizeChanged and Resize, so the
    ''' sequence runs twice for one change.
    ''' </summary>
    Private Sub aafSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        aafCalculateScrollbar()
        Me.Refresh()
        aafCalculateScrollbar()
    End Sub
    ''' <summary>
    ''' The repaint shows the pressed gradient, because aafPaintKlawisz reads the live
    ''' Control.MouseButtons state during drawing.
    ''' </summary>
    Private Sub aafMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        aafCalculateScrollbar()
        Me.Refresh()
        aafCalculateScrollbar()
    End Sub
    ''' <summary>
    ''' Click handling for the whole toolbar. A release of any mouse button runs one LClick pass,
    ''' where buttons are hit-tested and events raised. A normal Refresh follows so state changed by
    ''' handlers, such as an OnOff toggle, is redrawn.
    ''' </summary>
    Private Sub aafMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        aafCalculateScrollbar()

        ' aafPaintWszystko renders its buffer to this surface too, so the LClick pass also draws.
        ' The Graphics is disposed right after.
        Dim gr As System.Drawing.Graphics = Me.CreateGraphics
        aafPaintWszystko(gr, enuPaintOperacja.LClick)
        gr.Dispose()

        aafCalculateScrollbar()
        Me.Refresh()
        aafCalculateScrollbar()
    End Sub
    Private Sub aafMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Hover highlighting is computed from Control.MousePosition at paint time, so every move and
    ''' leave repaints the whole control.
    ''' </summary>
    Private Sub aafMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Static locals in an instance method are kept per control instance. So only the first paint
    ''' of each toolbar runs an extra scroll calculation and repaint. The flag stops that Refresh
    ''' from looping.
    ''' </summary>
    Private Sub aafPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        aafPaintWszystko(e.Graphics, enuPaintOperacja.Rysowanie)

        Static blnStart As Boolean = False
        If Not blnStart Then
            blnStart = True
            aafCalculateScrollbar()
            Me.Refresh()
        End If
    End Sub
#End Region
#Region "Rysowanie"
    ''' <summary>
    ''' Rysowanie only draws. LClick draws and also hit-tests the cursor, toggles panels and raises
    ''' aaeButtonClick from aafPaintKlawisz.
    ''' </summary>
    Private Enum enuPaintOperacja
        Rysowanie
        LClick
    End Enum
    ''' <summary>
    ''' Paints one full frame into a buffer. It fills the background, places the arrow buttons, and
    ''' lays out visible items left to right from intStartLeft. It moves attached panels, raises
    ''' aaeOnPaint and renders. With a Nothing gr it renders to a new Graphics of the control.
    ''' </summary>
    Private Sub aafPaintWszystko(ByRef gr As System.Drawing.Graphics, ByVal intOperacja As enuPaintOperacja)
        'Buffer
        Dim gPaint As Drawing.BufferedGraphics
        With Drawing.BufferedGraphicsManager.Current
            ' The buffer is one pixel wider and taller than the control, matching the rectangle r
            ' below, which starts at -1.
            .MaximumBuffer = New Size(Me.Width + 1, Me.Height + 1)
            gPaint = .Allocate(If(IsNothing(gr), Me.CreateGraphics, gr), New Rectangle(0, 0, Me.Width + 1, Me.Height + 1))
        End With

        ' On any exception the buffer is disposed and the exception rethrown, so a failing event
        ' handler does not leave the buffer allocated.
        Try
            Dim g As New clsPdfFromNetGraphics(gPaint.Graphics, Nothing)

            ' Starting at (-1,-1) puts the border lines on the edge pixel rows. With height 70, r
            ' spans y -1 to 70, so the lines fall at y 0 (Top+1) and y 69 (Bottom-1).
            Dim r As New Rectangle(-1, -1, Me.Width + 1, Me.Height + 1)
            Dim ptMysz As New Point
            ' Outside the control, ptMysz stays (0,0). Every button rectangle starts at y 2, so no
            ' button is hovered or hit.
            If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) Then
                ptMysz = Me.PointToClient(Control.MousePosition)
            End If
            Dim ptKursor As Point = Me.PointToClient(Control.MousePosition)

            Dim myLGB = New Drawing.Drawing2D.LinearGradientBrush(r, _aapBackColor(0), _aapBackColor(1), Drawing.Drawing2D.LinearGradientMode.Vertical)
            g.aafFillRectangle(myLGB, r)
            myLGB.Dispose()
            g.aafDrawLine(Pens.DarkGray, r.Left, r.Top + 1, r.Right - 1, r.Top + 1)
            g.aafDrawLine(Pens.DarkGray, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)

            'Setup
            Dim intButtonPanelCount As Integer = 0
            Dim blnButtonDelit As Boolean = False
            For i = 0 To _aapObiekty.Count - 1
                If _aapObiekty(i).aapObiektTyp = clsToolbarObiektBase.enuObiektTyp.Klawisz Then
                    Dim objKlawisz As clsToolbarObiektKlawisz = CType(_aapObiekty(i), clsToolbarObiektKlawisz)
                    If Not IsNothing(objKlawisz.aapPanel) Then
                        intButtonPanelCount += 1
                    End If
                End If
            Next
            If Me.Controls.Count <> intButtonPanelCount Then
                blnButtonDelit = True
            End If


            ' Running x position of the next item in toolbar client coordinates. Each drawn item
            ' adds the width it used.
            Dim intStartLeft As Integer = 0

            Dim margin As New Padding(0, 2, 0, 1)
            ' rScrollR is the 20-pixel strip at the left edge that holds _cbtScrollbarLeft, inset
            ' 2 pixels at the top and 1 at the bottom. For height 70 it spans x -1 to 19 and y 1
            ' to 69.
            Dim rScrollR As New Rectangle(r.Left + margin.Left, r.Top + margin.Top, 20, r.Height - margin.Top - margin.Bottom)
            ' Once items are scrolled off, drawing starts after the left arrow, at x 19.
            If _aapScrollbar > 0 Then
                intStartLeft += rScrollR.Right
            End If
            ' rScrollL is the matching strip at the right edge, where _cbtScrollbarRight goes.
            ' r.Right equals Width, so it spans Width-20 to Width.
            Dim rScrollL As New Rectangle(r.Right - rScrollR.Width, rScrollR.Top, rScrollR.Width, rScrollR.Height)


            Dim blnScrolbat As Boolean = False
            'Szerokosc elementow
            Dim intSzerokosc As Integer = intStartLeft
            For i = _aapScrollbar To _aapObiekty.Count - 1
                Dim objObiekt As clsToolbarObiektBase = _aapObiekty(i)
                If objObiekt.aapVisible Then
                    If objObiekt.aapObiektTyp = clsToolbarObiektBase.enuObiektTyp.Klawisz Then
                        Dim objKlawisz As clsToolbarObiektKlawisz = CType(objObiekt, clsToolbarObiektKlawisz)
                        If Not IsNothing(objKlawisz.aapPanel) Then
                            intSzerokosc += objKlawisz.aapPanel.Width
                        End If
                        If objKlawisz.aapKlawiszTyp = clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel Then
                            intSzerokosc += objKlawisz.aapStrzalkaWidth + objKlawisz.aapStrzalkaMargines.Left + objKlawisz.aapStrzalkaMargines.Right
                        End If
                    End If
                    intSzerokosc += objObiekt.aapWidth
                End If
            Next
            If intSzerokosc > r.Width Then
                blnScrolbat = True
            End If

            If Not IsNothing(Me.Parent) Then
                If Not IsNothing(_cbtScrollbarLeft) AndAlso Not IsNothing(_cbtScrollbarRight) Then
                    If Me.RectangleToScreen(_cbtScrollbarLeft.Bounds) <> Me.RectangleToScreen(rScrollR) Then
                        ' Toolbar-client rectangles are mapped to screen coordinates and then into
                        ' the arrow's parent, because the arrows are children of the parent rather
                        ' than of the toolbar.
                        _cbtScrollbarLeft.Bounds = _cbtScrollbarLeft.Parent.RectangleToClient(Me.RectangleToScreen(rScrollR))
                    End If
                    If Me.RectangleToScreen(_cbtScrollbarRight.Bounds) <> Me.RectangleToScreen(rScrollL) Then
                        _cbtScrollbarRight.Bounds = _cbtScrollbarRight.Parent.RectangleToClient(Me.RectangleToScreen(rScrollL))
                    End If
                End If
            End If

            'Elementy & Sortowanie
            For i = 0 To _aapObiekty.Count - 1
                ' Second pass over all items. It hides the panels of scrolled-off items, then
                ' draws separators and buttons in order, advancing intStartLeft by what each
                ' returns.
                Dim objObiekt As clsToolbarObiektBase = _aapObiekty(i)

                ' Scrolled-off items are not drawn and take no width. Their panels are moved to x
                ' -1000 in the parent, so they leave the visible area.
                If i < _aapScrollbar Then
                    Select Case objObiekt.aapObiektTyp
                        Case clsToolbarObiektBase.enuObiektTyp.Klawisz
                            If Not IsNothing(CType(objObiekt, clsToolbarObiektKlawisz).aapPanel) Then
                                Dim objPanel As ctrToolbarPanelBase = CType(objObiekt, clsToolbarObiektKlawisz).aapPanel
                                objPanel.Left = -1000
                            End If
                    End Select
                    Continue For
                End If

                ' Invisible items use no space, and their panels keep their last position.
                If objObiekt.aapVisible Then
                    Select Case objObiekt.aapObiektTyp
                        Case clsToolbarObiektBase.enuObiektTyp.Separator
                            intStartLeft += aafPaintSeparator(g, intStartLeft, objObiekt)
                            Continue For
                        ' Buttons leave the Select and go on to the placement code below. Types
                        ' other than separator and button are skipped.
                        Case clsToolbarObiektBase.enuObiektTyp.Klawisz

                        Case Else
                            Continue For
                    End Select

                    Dim objKlawisz As clsToolbarObiektKlawisz = CType(objObiekt, clsToolbarObiektKlawisz)
                    If Not IsNothing(CType(objObiekt, clsToolbarObiektKlawisz).aapPanel) Then
                        Dim objPanel As ctrToolbarPanelBase = CType(objObiekt, clsToolbarObiektKlawisz).aapPanel
                        ' X is in toolbar coordinates and Y is Me.Top, already in parent
                        ' coordinates. Adding Me.Left to X puts the panel in the parent's
                        ' coordinate space.
                        Dim pt As New Point(intStartLeft, Me.Top)
                        ' An inline (Widoczny) panel, like any panel in Toolbar mode (a strip of
                        ' toolbar height), sits in the row itself and takes its own width plus the
                        ' button's width.
                        If objKlawisz.aapPanelTyp = clsToolbarObiektKlawisz.enuPanelTyp.Widoczny OrElse objPanel.aapTryb = ctrToolbarPanelBase.enuTryb.Toolbar Then
                            CType(objObiekt, clsToolbarObiektKlawisz).aapPanel.Left = Me.Left + pt.X
                            CType(objObiekt, clsToolbarObiektKlawisz).aapPanel.Top = pt.Y
                            ' The panel is sized 2 pixels shorter than the toolbar, so 68 at the
                            ' default height.
                            CType(objObiekt, clsToolbarObiektKlawisz).aapPanel.aapHeightToolbar = _aapHeight - 2
                            ' The panel takes the slot at the current x, so its button is drawn to
                            ' the right of it.
                            intStartLeft += CType(objObiekt, clsToolbarObiektKlawisz).aapPanel.Width
                        Else
                            ' A drop-down panel goes just below the toolbar, centred on the
                            ' button's left x and clamped to [0, Width-panel width] relative to
                            ' the toolbar. For example,
                            ' Width 500, panel 200, x 450 gives Max(0,350)=350 and then
                            ' Min(300,350)=300. A panel wider than the toolbar starts left of the
                            ' toolbar. The / yields a Double that is rounded when assigned to Left.
                            CType(objObiekt, clsToolbarObiektKlawisz).aapPanel.Left = Me.Left + Math.Min(Me.Width - objPanel.Width, Math.Max(0, pt.X - objPanel.Width / 2))
                            ' Me.Top plus the toolbar height puts the drop-down panel's top edge
                            ' on the toolbar's bottom edge.
                            CType(objObiekt, clsToolbarObiektKlawisz).aapPanel.Top = pt.Y + _aapHeight
                        End If
                    End If
                    ' The button returns its full width including margins, which moves the cursor
                    ' to the next slot.
                    intStartLeft += aafPaintKlawisz(g, intOperacja, intStartLeft, objObiekt, ptMysz)
                    
                End If
            Next
            If blnScrolbat Then
                intStartLeft += rScrollL.Width
            End If

            ' Handlers draw after every item, so their drawing lands on top in the buffer. They
            ' receive the same (-1,-1) based rectangle used for the background.
            RaiseEvent aaeOnPaint(g, r)

            ' Rendering is skipped once the control is disposed. Handlers of events raised during
            ' this pass run before the check.
            If Not Me.IsDisposed Then
                gPaint.Render()
            End If
            gPaint.Dispose()
        Catch ex As Exception
            gPaint.Dispose()
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The total covers only visible items from _aapScrollbar onward, like the paint pass.
    ''' </summary>
    Private Sub aafCalculateScrollbar()
        ' Does nothing until Load has created both arrows. The sum counts only inline or
        ' Toolbar-mode panels, since drop-down panels take no row space, plus the arrow strip of
        ' ZwyklyPlusPanel buttons.
        Dim intIndex As Integer = 0
        If Not IsNothing(_cbtScrollbarLeft) AndAlso Not IsNothing(_cbtScrollbarRight) Then

            '===Szerokosc elementow
            Dim intStartLeft As Integer = 0
            If Not IsNothing(_aapObiekty) Then
                For intIndex = _aapScrollbar To _aapObiekty.Count - 1
                    If Not _aapObiekty(intIndex).aapVisible Then Continue For
                    If _aapObiekty(intIndex).aapObiektTyp = clsToolbarObiektBase.enuObiektTyp.Klawisz Then
                        Dim objKlawisz As clsToolbarObiektKlawisz = CType(_aapObiekty(intIndex), clsToolbarObiektKlawisz)
                        If Not IsNothing(objKlawisz.aapPanel) AndAlso (objKlawisz.aapPanelTyp = clsToolbarObiektKlawisz.enuPanelTyp.Widoczny OrElse objKlawisz.aapPanel.aapTryb = ctrToolbarPanelBase.enuTryb.Toolbar) Then
                            Dim objPanel As ctrToolbarPanelBase = objKlawisz.aapPanel
                            intStartLeft += objKlawisz.aapPanel.Width
                        End If
                        If objKlawisz.aapKlawiszTyp = clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel Then
                            intStartLeft += objKlawisz.aapStrzalkaWidth + objKlawisz.aapStrzalkaMargines.Left + objKlawisz.aapStrzalkaMargines.Right
                        End If
                    End If
                    intStartLeft += _aapObiekty(intIndex).aapWidth
                Next
            End If


            ' The left arrow shows whenever at least one item is scrolled off the left.
            _cbtScrollbarLeft.Visible = _aapScrollbar > 0
            ' The right arrow shows when the remaining items fill or overflow the client width.
            ' Width 500 with items of 300 and 250 gives 550, which shows it. Exactly 500 also
            ' shows it because of <=.
            _cbtScrollbarRight.Visible = Me.ClientRectangle.Width <= intStartLeft

            ' Panels added to the parent are brought to front too, so the arrows are raised again
            ' each time to stay above them.
            _cbtScrollbarLeft.BringToFront()
            _cbtScrollbarRight.BringToFront()

        End If
    End Sub
    Private Enum enuObiektStan
        Normal
        Hoover
        Selected
    End Enum
    ''' <summary>
    ''' Lays out and draws one button starting at intLeft and returns the horizontal space it used.
    ''' In the LClick pass it also hit-tests ptMysz: it toggles OnOff state, shows or hides the
    ''' button's panel, and raises aaeButtonClick.
    ''' </summary>
    Private Function aafPaintKlawisz(ByRef g As clsPdfFromNetGraphics, ByVal intOperacja As enuPaintOperacja, ByVal intLeft As Integer, ByVal objKlawisz As clsToolbarObiektKlawisz, ByVal ptMysz As Drawing.Point) As Integer
        Dim intWidthTotal As Integer = 0

        Dim rClient As New Rectangle
        Dim rKlawisz As New Rectangle
        Dim rImage As Rectangle
        Dim rText As Rectangle
        Dim rStrzalka As New Rectangle
        ' If evaluates only the chosen branch, so the image for the current state must be set.
        ' Clone gives this paint its own image, which grayscale conversion may
        ' replace.
        Dim objObrazek As Image = If(objKlawisz.aapWcisniety, objKlawisz.aapObrazekDown.Clone, objKlawisz.aapObrazekUp.Clone)
        ' Disabled buttons replace this brush with gray below.
        Dim objTekstBrush As Brush = objKlawisz.aapTekstBrush

        If Not objKlawisz.aapEnabled Then
            Dim objKolor As Image = objObrazek
            objObrazek = g.aafImageConvertToGrayScale(objObrazek)
            ' Grayscale conversion may return the same object. Disposing the original only when a
            ' new image came back keeps the final Dispose from freeing one image twice.
            If objKolor IsNot objObrazek Then objKolor.Dispose()
            objTekstBrush = Brushes.Gray
        End If

        ' A 2-pixel margin on each side. The returned width adds it back, so a Zwykly button with
        ' aapWidth 60 gets a 56-pixel face and returns 60.
        Dim marginKlawisz As New Padding(2, 2, 2, 2)
        Select Case objKlawisz.aapKlawiszTyp
            Case clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly
                ' The face is 66 pixels high at the default height, from y 2 to y 68.
                rClient = New Rectangle(intLeft + marginKlawisz.Left, marginKlawisz.Top, objKlawisz.aapWidth - marginKlawisz.Left - marginKlawisz.Right, _aapHeight - marginKlawisz.Top - marginKlawisz.Bottom)
                rKlawisz = rClient
            Case clsToolbarObiektKlawisz.enuKlawiszTyp.OnOff
                rClient = New Rectangle(intLeft + marginKlawisz.Left, marginKlawisz.Top, objKlawisz.aapWidth - marginKlawisz.Left - marginKlawisz.Right, _aapHeight - marginKlawisz.Top - marginKlawisz.Bottom)
                rKlawisz = rClient
            Case clsToolbarObiektKlawisz.enuKlawiszTyp.Panel
                rClient = New Rectangle(intLeft + marginKlawisz.Left, marginKlawisz.Top, objKlawisz.aapWidth - marginKlawisz.Left - marginKlawisz.Right, _aapHeight - marginKlawisz.Top - marginKlawisz.Bottom)
                rKlawisz = rClient
                ' The arrow sits centred near the bottom of the face. A 56-pixel face with a
                ' 10-pixel arrow gives a left offset of (56-10)\2 = 23.
                rStrzalka = New Rectangle(rClient.Left + (rClient.Width - objKlawisz.aapStrzalkaWidth) \ 2, rClient.Bottom - objKlawisz.aapStrzalkaMargines.Bottom - objKlawisz.aapStrzalkaHeight, objKlawisz.aapStrzalkaWidth, objKlawisz.aapStrzalkaHeight)
            Case clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel
                ' The face grows by the arrow strip. aapWidth 60, arrow 10 and side margins 2+2
                ' give a 70-pixel face, and the button returns 74. This matches the sums in
                ' aafCalculateScrollbar.
                rClient = New Rectangle(intLeft + marginKlawisz.Left, marginKlawisz.Top, objKlawisz.aapWidth + objKlawisz.aapStrzalkaWidth + objKlawisz.aapStrzalkaMargines.Left + objKlawisz.aapStrzalkaMargines.Right - marginKlawisz.Left - marginKlawisz.Right, _aapHeight - marginKlawisz.Top - marginKlawisz.Bottom)
                ' rKlawisz is the left part, the main face: 70-10-4 = 56 in the example. rStrzalka
                ' below is the remaining 14-pixel strip on the right.
                rKlawisz = New Rectangle(rClient.Left, rClient.Top, rClient.Width - objKlawisz.aapStrzalkaWidth - objKlawisz.aapStrzalkaMargines.Left - objKlawisz.aapStrzalkaMargines.Right, rClient.Height)
                rStrzalka = New Rectangle(rClient.Left + rKlawisz.Width, rClient.Top, rClient.Width - rKlawisz.Width, rClient.Height)
        End Select

        intWidthTotal += rClient.Width + marginKlawisz.Left + marginKlawisz.Right
        intWidthTotal = intWidthTotal

        '=== RUN obrazek i tekst
        rImage = New Rectangle
        If Not IsNothing(objObrazek) Then
            ' The image is centred horizontally. If it is wider than the face, Math.Max pins it to
            ' the face's left edge instead of starting further left.
            rImage = New Rectangle(rKlawisz.Left + Math.Max(0, (rKlawisz.Width - objObrazek.Width) \ 2), _
                                   rKlawisz.Top + objKlawisz.aapObrazekMargines.Top, _
                                   objObrazek.Width, _
                                   objObrazek.Height)
        End If

        ' Captions use the bottom 25 pixels of the face, y 43 to 68 at the default height.
        rText = New Rectangle(rKlawisz.Left, rKlawisz.Bottom - 25, rKlawisz.Width, 25)

        '==== Rysuj
        Dim BackgrMouseOver As Drawing.Brush = _
            New Drawing.Drawing2D.LinearGradientBrush(rClient, Color.FromArgb(247, 192, 91), Color.FromArgb(255, 255, 220), Drawing.Drawing2D.LinearGradientMode.Vertical)
        Dim BackgrMouseClick As Drawing.Brush = _
            New Drawing.Drawing2D.LinearGradientBrush(rClient, Color.FromArgb(232, 127, 8), Color.FromArgb(247, 218, 124), Drawing.Drawing2D.LinearGradientMode.Vertical)


        ' Disabled buttons get no highlight. A hovered button gets the hover gradient over its
        ' whole face. With the left button held, the pressed gradient covers the half under the
        ' cursor for split buttons, or the whole face otherwise. An OnOff button keeps the pressed
        ' look while latched, even without hover.
        If objKlawisz.aapEnabled Then
            If rClient.Contains(ptMysz) Then
                g.aafFillRectangleRounded(BackgrMouseOver, rClient, 8)
                If (Control.MouseButtons() And Windows.Forms.MouseButtons.Left) <> 0 Then
                    Select Case objKlawisz.aapKlawiszTyp
                        Case clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel
                            If rKlawisz.Contains(ptMysz) Then
                                g.aafFillRectangleRounded(BackgrMouseClick, rKlawisz, 8)
                            Else
                                g.aafFillRectangleRounded(BackgrMouseClick, rStrzalka, 8)
                            End If
                        Case Else
                            g.aafFillRectangleRounded(BackgrMouseClick, rClient, 8)
                    End Select
                End If
            ElseIf objKlawisz.aapKlawiszTyp = clsToolbarObiektKlawisz.enuKlawiszTyp.OnOff AndAlso objKlawisz.aapWcisniety Then
                g.aafFillRectangleRounded(BackgrMouseClick, rClient, 8)
            End If
        End If

        Select Case objKlawisz.aapKlawiszTyp
            Case clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel
                ' A divider line separates the main face from the arrow strip, inset 4 pixels at
                ' the top and bottom.
                g.aafDrawLine(Pens.LightGray, rStrzalka.Left, rStrzalka.Top + 4, rStrzalka.Left, rStrzalka.Bottom - 4)
        End Select

        BackgrMouseOver.Dispose()
        BackgrMouseClick.Dispose()


        Select Case objKlawisz.aapKlawiszTyp
            Case clsToolbarObiektKlawisz.enuKlawiszTyp.Panel, clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel
                aafPaintKlawiszStrzalka(g, rStrzalka, objKlawisz.aapStrzalkaWidth, objKlawisz.aapStrzalkaHeight)
        End Select
        If Not IsNothing(objKlawisz.aapObrazekUp) Then
            g.aafDrawImageUnscaled(objObrazek, rImage)
        End If
        ' Empty or whitespace-only captions are not drawn. aapTekst must not be Nothing, because
        ' Trim is called on it.
        If objKlawisz.aapTekst.Trim.Length > 0 Then
            g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, objKlawisz.aapTekst, rText, ContentAlignment.TopCenter, False, _aapTekstCzcionka, objTekstBrush, Nothing, False, Nothing, Nothing)
        End If
        '=== event
        If objKlawisz.aapEnabled Then
            Select Case intOperacja
                Case enuPaintOperacja.LClick
                    ' When the panel's aafSave returns False, ptMysz is reset to (0,0), outside
                    ' every button. Neither the arrow toggle nor the click below then runs.
                    If Not IsNothing(objKlawisz.aapPanel) Then
                        If Not objKlawisz.aapPanel.aafSave Then
                            ptMysz = New Point
                        End If
                    End If
                    If rKlawisz.Contains(ptMysz) Or rStrzalka.Contains(ptMysz) Then
                        Select Case objKlawisz.aapKlawiszTyp
                            Case clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly
                                RaiseEvent aaeButtonClick(objKlawisz.ID, enuButtonClickObszar.Klawisz)
                            Case clsToolbarObiektKlawisz.enuKlawiszTyp.OnOff
                                ' The state flips before the event is raised, so handlers see the
                                ' new value.
                                objKlawisz.aapWcisniety = Not objKlawisz.aapWcisniety
                                RaiseEvent aaeButtonClick(objKlawisz.ID, enuButtonClickObszar.Klawisz)
                            Case clsToolbarObiektKlawisz.enuKlawiszTyp.Panel, clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel
                                If Not IsNothing(objKlawisz.aapPanel) Then
                                    ' A click on the arrow shows a hidden panel, after closing
                                    ' every other shown panel, or hides a shown one. For
                                    ' Panel-type buttons only the small triangle rectangle counts
                                    ' as the arrow.
                                    If rStrzalka.Contains(ptMysz) Then
                                        If objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Ukryj Then
                                            aafPanelsHideAll()
                                            objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Pokaz
                                        Else
                                            objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Ukryj
                                        End If
                                    ElseIf objKlawisz.aapPanel.aafSave Then
                                        objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Ukryj
                                        ' Processes queued window messages, such as repaints after
                                        ' hiding, before handlers run. Other queued input is
                                        ' dispatched here as well.
                                        System.Windows.Forms.Application.DoEvents()
                                        RaiseEvent aaeButtonClick(objKlawisz.ID, enuButtonClickObszar.Klawisz)
                                    End If
                                End If
                        End Select

                    End If
            End Select
        End If

        'Dispose
        If Not IsNothing(objObrazek) Then objObrazek.Dispose()
        rText = Nothing
        rImage = Nothing
        rStrzalka = Nothing
        rKlawisz = Nothing
        rClient = Nothing

        Return intWidthTotal
    End Function
    ''' <summary>
    ''' Draws a downward triangle centred in r. For r at (100,2) sized 14x66 with width 10 and
    ''' height 6, the corners are (102,32), (112,32) and the apex (107,38).
    ''' </summary>
    Private Sub aafPaintKlawiszStrzalka(ByVal g As clsPdfFromNetGraphics, ByVal r As Rectangle, ByVal intWidth As Integer, ByVal intHeight As Integer)
        Dim intX1 As Integer = r.Left + (r.Width - intWidth) \ 2
        Dim intY1 As Integer = r.Top + (r.Height - intHeight) \ 2
        g.aafDrawTriangle(New System.Drawing.Point(intX1, intY1), New System.Drawing.Point(intX1 + intWidth, intY1), New System.Drawing.Point(intX1 + intWidth \ 2, intY1 + intHeight), Pens.Gray, Brushes.Black)
    End Sub
    Private Function aafPaintSeparator(ByRef g As clsPdfFromNetGraphics, ByVal intLeft As Integer, ByVal objSeparator As clsToolbarObiektSeparator) As Integer
        Dim intWidth As Integer = objSeparator.aapWidth

        ' A white and a gray vertical line one pixel apart give an etched look, from y 4 to y 62
        ' at the default height. The returned width comes from aapWidth, whatever is drawn.
        g.aafDrawLine(Pens.White, intLeft + 1, 4, intLeft + 1, _aapHeight - 8)
        g.aafDrawLine(Pens.Gray, intLeft + 2, 4, intLeft + 2, _aapHeight - 8)

        Return intWidth
    End Function
    ''' <summary>
    ''' Draws a gray edge on the side facing the items, over the button's normal paint: the right
    ''' edge here, the left edge on the right arrow.
    ''' </summary>
    Private Sub aafPaintScrollbarL(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles _cbtScrollbarLeft.Paint
        Dim g As New clsPdfFromNetGraphics(e.Graphics, Nothing)
        g.aafDrawLine(Pens.Gray, _
                      _cbtScrollbarLeft.ClientRectangle.Right - 1, _
                      _cbtScrollbarLeft.ClientRectangle.Top, _
                      _cbtScrollbarLeft.ClientRectangle.Right - 1, _
                      _cbtScrollbarLeft.ClientRectangle.Bottom - 1)
        g = Nothing
    End Sub
    Private Sub aafPaintScrollbarR(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles _cbtScrollbarRight.Paint
        Dim g As New clsPdfFromNetGraphics(e.Graphics, Nothing)
        g.aafDrawLine(Pens.Gray, _
                      _cbtScrollbarRight.ClientRectangle.Left, _
                      _cbtScrollbarRight.ClientRectangle.Top, _
                      _cbtScrollbarRight.ClientRectangle.Left, _
                      _cbtScrollbarRight.ClientRectangle.Bottom - 1)
        g = Nothing
    End Sub
#End Region
#Region "Obiekty events"
    ''' <summary>
    ''' A new button's panel joins the parent's controls, not the toolbar's, so it can extend below
    ''' the toolbar. Its key events route to aafPanelKlawiszClick. Me.Parent must be set by then.
    ''' </summary>
    Private Sub aafObiektyAfterAddNew(ByVal objObiekt As clsToolbarObiektBase) Handles _aapObiekty.aaeAfterAddNew
        '=== Panel ============================================================================
        If objObiekt.aapObiektTyp = clsToolbarObiektBase.enuObiektTyp.Klawisz Then
            Dim objKlawisz As clsToolbarObiektKlawisz = CType(objObiekt, clsToolbarObiektKlawisz)
            If Not IsNothing(objKlawisz.aapPanel) Then
                Me.Parent.Controls.Add(objKlawisz.aapPanel)
                AddHandler objKlawisz.aapPanel.aaeKlawiszClick, AddressOf aafPanelKlawiszClick
                objKlawisz.aapPanel.BringToFront()
            End If
        End If
        If Not IsNothing(_cbtScrollbarLeft) AndAlso Not IsNothing(_cbtScrollbarRight) Then
            _cbtScrollbarLeft.BringToFront()
            _cbtScrollbarRight.BringToFront()
        End If

    End Sub
#End Region
#Region "Funkcje własne"
    ''' <summary>
    ''' Hides every shown panel, then recalculates the arrows, since hiding changes what the row
    ''' holds.
    ''' </summary>
    Private Sub aafPanelsHideAll()
        Dim intIndex As Integer = 0
        For intIndex = 0 To Me.aapObiekty.Count - 1
            If Me.aapObiekty(intIndex).aapObiektTyp = clsToolbarObiektBase.enuObiektTyp.Klawisz Then
                Dim objKlawisz As clsToolbarObiektKlawisz = CType(Me.aapObiekty(intIndex), clsToolbarObiektKlawisz)
                If Not IsNothing(objKlawisz.aapPanel) AndAlso objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Pokaz Then
                    objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Ukryj
                End If
            End If
        Next
        aafCalculateScrollbar()
    End Sub
    ''' <summary>
    ''' Enter and Escape close the panel whose Name matches. If several panels share that name, all
    ''' of them close. Enter also raises the owner's click, but only when aafSave returns True. The
    ''' key is then marked handled. Other keys pass through unhandled.
    ''' </summary>
    Private Sub aafPanelKlawiszClick(ByVal objPanel As ctrToolbarPanelBase, ByVal objKey As System.Windows.Forms.Keys, ByRef blnHandled As Boolean)
        Select Case objKey
            Case Keys.Enter, Keys.Escape
                Dim intIndex As Integer = 0
                For intIndex = 0 To Me.aapObiekty.Count - 1
                    If _aapObiekty(intIndex).aapObiektTyp = clsToolbarObiektBase.enuObiektTyp.Klawisz Then
                        Dim objKlawisz As clsToolbarObiektKlawisz = CType(_aapObiekty(intIndex), clsToolbarObiektKlawisz)
                        If Not IsNothing(objKlawisz.aapPanel) AndAlso objKlawisz.aapPanel.Name = objPanel.Name Then
                            objKlawisz.aapPanel.aapWidok = ctrToolbarPanelBase.enuWidok.Ukryj
                            Select Case objKey
                                Case Keys.Enter
                                    If objKlawisz.aapPanel.aafSave() Then
                                        RaiseEvent aaeButtonClick(objKlawisz.ID, enuButtonClickObszar.Klawisz)
                                    End If
                            End Select
                        End If
                    End If
                Next
                blnHandled = True
        End Select
        aafCalculateScrollbar()
    End Sub
#End Region
#Region "Button scrollbar"
    ''' <summary>
    ''' Advances the first shown index by one, capped at Count-1, then moves forward to the next
    ''' visible non-separator item. With Count 5 and index 3, the cap gives 4. If item 4 is a
    ''' separator, nothing qualifies and the index stays 4.
    ''' </summary>
    Private Sub _cbtScrollbarRight_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _cbtScrollbarRight.MouseClick
        If _cbtScrollbarRight.Visible Then
            _aapScrollbar = Math.Min(_aapScrollbar + 1, _aapObiekty.Count - 1)
            For i = _aapScrollbar To _aapObiekty.Count - 1
                Dim objObiekt As clsToolbarObiektBase = _aapObiekty(i)
                If objObiekt.aapObiektTyp <> clsToolbarObiektBase.enuObiektTyp.Separator AndAlso objObiekt.aapVisible Then
                    _aapScrollbar = i
                    Exit For
                End If
            Next
            aafCalculateScrollbar()
            Me.Refresh()
            Me.Refresh()
            aafCalculateScrollbar()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the right arrow. It steps back one, never below 0, then searches backward for a
    ''' visible non-separator item. If none qualifies, the index stays at the decremented value.
    ''' </summary>
    Private Sub _cbtScrollbarLeft_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _cbtScrollbarLeft.MouseClick
        If _cbtScrollbarLeft.Visible Then
            _aapScrollbar = Math.Max(0, _aapScrollbar - 1)
            For i = _aapScrollbar To 0 Step -1
                Dim objObiekt As clsToolbarObiektBase = _aapObiekty(i)
                If objObiekt.aapObiektTyp <> clsToolbarObiektBase.enuObiektTyp.Separator AndAlso objObiekt.aapVisible Then
                    _aapScrollbar = i
                    Exit For
                End If
            Next
            aafCalculateScrollbar()
            Me.Refresh()
            Me.Refresh()
            aafCalculateScrollbar()
        End If
    End Sub
    Private Enum enuScrollbarKlawiszTyp
        Lewy
        Prawy
    End Enum
    Private Enum enuScrollbarKlawiszStan
        Normal
        Hoovered
        Clicked
    End Enum
    ''' <summary>
    ''' Reached through the key message posted in Load, once the parent has laid out the toolbar.
    ''' </summary>
    Private Sub aafCalculateScrolbarKeyPress(sender As Object, e As System.EventArgs) Handles _cbtCalculateScrolbar.KeyPress
        aafCalculateScrollbar()
    End Sub
#End Region
End Class
