' Shows a custom tooltip window for registered controls. clsTooltipItems keeps one item per
' control, hooks each control's MouseMove and MouseLeave, and raises them again as its own events.
' The component handles those events: it lets aaeOnMouseMove subscribers rewrite the content and
' rectangle, places frmTooltipControl inside the screen working area, and fades it in from a 25 ms
' timer after a delay. A separate 1 s timer hides the tooltip when a different child of the parent
' form comes under the cursor. Items of type Blad also get a red frame painted on their parent
' control.
Imports System.ComponentModel

Partial Public Class ctrToolTipNew
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Taken from the first added item's FindForm. Used as the owner when the window is shown and
    ''' for the hit test in _aapTimer_Tick.
    ''' </summary>
    Private WithEvents _ParentForm As Form = Nothing

    Private WithEvents _ctrTooltipControl As New frmTooltipControl()
    Private WithEvents _Items As New clsTooltipItems

    ''' <summary>
    ''' Snapshot of what the tooltip is showing now. aafMouseMove compares new values against it to
    ''' choose between restarting the fade and only repainting. aafHide resets it to Brak with empty
    ''' strings.
    ''' </summary>
    Private Structure typDkCurrent
        Public Typ As clsTooltipItem.enuTyp
        Public Naglowek As String
        Public Tresc As String
        Public Obszar As Rectangle
    End Structure
    ''' <summary>
    ''' Each array is a gradient pair: index 0 is the top colour and index 1 the bottom colour of
    ''' the vertical LinearGradientBrush in the paint handler.
    ''' </summary>
    Private _BackColorInfo() As Color = {Color.WhiteSmoke, Color.Silver}
    Private _BackColorOstrzez() As Color = {Color.FromArgb(255, 255, 255, 255), Color.FromArgb(255, 255, 242, 206)}
    Private _BackColorBlad() As Color = {Color.FromArgb(255, 255, 245, 244), Color.FromArgb(255, 255, 186, 186)}
    Private WithEvents _aapTimerShow As Timer = Nothing
    Private WithEvents _aapTimer As Timer = Nothing
    Private _DkCurrent As typDkCurrent
    Private _FontTytul As New Font("ARIAL", 9, FontStyle.Bold)
    Private _FontTresc As New Font("ARIAL", 9, FontStyle.Regular)
    Private _imgInfo As Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Tooltip_16_Info, "png")
    Private _imgOtrzezenie As Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Tooltip_16_Ostrzezenie, "png")
    Private _imgBlad As Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Tooltip_16_Blad, "png")

    ''' <summary>
    ''' Header, text, type and rectangle are passed ByRef, so handlers can overwrite them before
    ''' aafMouseMove tests and uses them.
    ''' </summary>
    Friend Delegate Sub aaeOnMouseMoveEventHandler(ByVal sender As Control,
            ByVal ptMouse As Point, ByRef intTyp As clsTooltipItem.enuTyp, ByRef strNaglowek As String, ByRef strTresc As String, ByRef rObszar As Rectangle, ByRef blnAutoResize As Boolean)
    Friend Event aaeOnMouseMove As aaeOnMouseMoveEventHandler

    ''' <summary>
    ''' Both values are in seconds. At 25 ms per tick a delay of 1 takes 40 ticks. Blad and
    ''' Ostrzezenie start at 0.8, so they appear after (1 - 0.8) / 0.025 = 8 ticks.
    ''' </summary>
    Private _TooltipDelay As Single = 1
    Private _TooltipDelayState As Single = 0

    Friend ReadOnly Property aapItems As clsTooltipItems
        Get
            Return _Items
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

        ' The timers exist only outside design mode. aafShow and aafHide use _aapTimerShow, so
        ' they rely on this branch having run.
        If Not DesignMode Then
            _aapTimer = New Timer
            _aapTimer.Interval = 1000
            _aapTimer.Start()

            _aapTimerShow = New Timer
            _aapTimerShow.Interval = 25
        End If
        _ctrTooltipControl.Visible = False

    End Sub
    ''' <summary>
    ''' Runs once a second. The Static IDControl keeps the handle of the last control seen under the
    ''' cursor across ticks, and any change of that control hides the tooltip. GetChildAtPoint only
    ''' returns direct children of the form. Exceptions are swallowed.
    ''' </summary>
    Private Sub _aapTimer_Tick(sender As Object, e As EventArgs) Handles _aapTimer.Tick
        Try
            Static IDControl As Long = 0
            If Not IsNothing(_ParentForm) Then
                Dim ctrMouse As Control = _ParentForm.GetChildAtPoint(_ParentForm.PointToClient(Cursor.Position))
                If Not IsNothing(ctrMouse) Then
                    If IDControl <> ctrMouse.Handle Then
                        IDControl = ctrMouse.Handle
                        aafHide()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The tick has two phases. First it adds 0.025 s per tick until the delay is reached, with
    ''' Math.Min capping the value, and then shows the window at the opacity of 0 set by aafShow.
    ''' After that, each tick adds 0.1 opacity, so the fade takes about 10 ticks (250 ms). The cap
    ''' at 1 lets the equality test succeed despite rounding, and the timer then stops.
    ''' </summary>
    Private Sub aafTimerShowTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _aapTimerShow.Tick
        If _TooltipDelayState < _TooltipDelay Then
            _TooltipDelayState = Math.Min(_TooltipDelay, _TooltipDelayState + (_aapTimerShow.Interval / 1000))
            ' Show is only called while the window is hidden. A restarted fade on a window that is
            ' already visible just raises the opacity again.
            If Not _ctrTooltipControl.Visible AndAlso _TooltipDelayState >= _TooltipDelay Then
                _ctrTooltipControl.Show(_ParentForm)
            End If
        Else
            _ctrTooltipControl.Opacity = Math.Min(1, _ctrTooltipControl.Opacity + 0.1)
            If _ctrTooltipControl.Opacity = 1 Then
                _aapTimerShow.Stop()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs _DkCurrent.Typ set first, because that type decides the shortened delay. Opacity is
    ''' reset to 0 even if the window is visible, so new content fades in again.
    ''' </summary>
    Friend Sub aafShow()
        If _DkCurrent.Typ = clsTooltipItem.enuTyp.Blad OrElse _DkCurrent.Typ = clsTooltipItem.enuTyp.Ostrzezenie Then
            _TooltipDelayState = 0.8 * _TooltipDelay
        Else
            _TooltipDelayState = 0
        End If
        _ctrTooltipControl.Opacity = 0
        _aapTimerShow.Start()
    End Sub

    ''' <summary>
    ''' Clearing _DkCurrent makes the next mouse move count as new content even if the text is the
    ''' same, so aafShow runs again.
    ''' </summary>
    Friend Sub aafHide()
        _aapTimerShow.Stop()
        _ctrTooltipControl.Visible = False
        _DkCurrent.Typ = clsTooltipItem.enuTyp.Brak
        _DkCurrent.Naglowek = ""
        _DkCurrent.Tresc = ""
    End Sub

    ''' <summary>
    ''' Each added item attaches aafPaintIkona to its control's parent Paint event. The window is
    ''' given a 100x100 placeholder bounds here; the real bounds are set on mouse move.
    ''' </summary>
    Private Sub aafOnAddNewItem(ByVal Item As clsTooltipItem) Handles _Items.aaeOnAddNew
        If IsNothing(_ParentForm) Then
            _ParentForm = Item.aapKontrolka.FindForm
        End If
        AddHandler Item.aapKontrolka.Parent.Paint, AddressOf aafPaintIkona

        _ctrTooltipControl.Left = 100
        _ctrTooltipControl.Top = 100
        _ctrTooltipControl.Width = 100
        _ctrTooltipControl.Height = 100
    End Sub

    ''' <summary>
    ''' Draws a 2 px red frame one pixel outside each Blad control whose parent is the sender. For
    ''' example, a control at (10,20) of size 80x24 gets the rectangle (9,19,82,26). The Static pen
    ''' is shared by all calls.
    ''' </summary>
    Private Sub aafPaintIkona(ByVal sender As Control, ByVal e As System.Windows.Forms.PaintEventArgs)
        Static pn As New Pen(Color.Red, 2)
        Dim x As Integer = 0

        For x = 0 To aapItems.Count - 1
            With aapItems.aapItem(x)
                If .aapKontrolka.Parent Is sender Then
                    Select Case .aapTyp
                        Case clsTooltipItem.enuTyp.Blad
                            Dim rObszar As New Rectangle(.aapKontrolka.Left - 1, .aapKontrolka.Top - 1, .aapKontrolka.Width + 2, .aapKontrolka.Height + 2)
                            e.Graphics.DrawRectangle(pn, rObszar)
                            rObszar = Nothing
                    End Select
                End If
            End With
        Next
    End Sub

    Private Sub aafMouseMove(ByVal Item As clsTooltipItem, ByVal ptMouse As Point) Handles _Items.aaeOnMouseMove
        If Not IsNothing(_ParentForm) Or True Then
            ' Item is Nothing when the control under the mouse is not registered in the
            ' collection.
            If IsNothing(Item) Then
                aafHide()
            Else
                Dim intTyp As clsTooltipItem.enuTyp = Item.aapTyp
                Dim strNaglowek As String = Item.aapNaglowek
                Dim strTresc As String = Item.aapTresc
                ' ptMouse is in screen coordinates. The default box starts 16 px right of and
                ' below the cursor and is 300x100.
                Dim rObszar As Rectangle = New Rectangle(ptMouse.X + 16, ptMouse.Y + 16, 300, 100)
                Dim blnAutoResize As Boolean = True

                RaiseEvent aaeOnMouseMove(Item.aapKontrolka, ptMouse, intTyp, strNaglowek, strTresc, rObszar, blnAutoResize)

                ' Blank header or text, after trimming, hides the tooltip instead of showing an
                ' empty box.
                If strNaglowek.Trim.Length = 0 OrElse strTresc.Trim.Length = 0 Then
                    aafHide()
                Else
                    ' Keeps the right edge inside the working area. With a working-area right of
                    ' 1920 and the mouse at x=1800, Left = Min(1920-300, 1816) = 1620.
                    _ctrTooltipControl.Left = Math.Min(Screen.GetWorkingArea(ptMouse).Right - rObszar.Width, rObszar.Left)
                    ' When the box would pass the bottom of the working area it is moved above the
                    ' cursor: mouse y=1000 and height 100 give Top = 880.
                    If rObszar.Bottom > Screen.GetWorkingArea(ptMouse).Bottom Then
                        'W dol
                        _ctrTooltipControl.Top = ptMouse.Y - 20 - rObszar.Height
                    Else
                        _ctrTooltipControl.Top = rObszar.Top
                    End If
                    _ctrTooltipControl.Width = rObszar.Width
                    _ctrTooltipControl.Height = rObszar.Height

                    ' Changed content is stored, repainted, and shown with a new delay and fade.
                    ' The stored rectangle is the unclamped rObszar.
                    If _DkCurrent.Typ <> intTyp OrElse _DkCurrent.Naglowek <> strNaglowek OrElse _DkCurrent.Tresc <> strTresc Then
                        _DkCurrent.Typ = intTyp
                        _DkCurrent.Naglowek = strNaglowek
                        _DkCurrent.Tresc = strTresc
                        _DkCurrent.Obszar = rObszar

                        _ctrTooltipControl.Refresh()
                        If _DkCurrent.Typ = clsTooltipItem.enuTyp.Brak AndAlso _DkCurrent.Naglowek = "" AndAlso _DkCurrent.Tresc = "" Then
                            aafHide()
                        Else
                            aafShow()
                        End If

                    ElseIf _DkCurrent.Obszar <> rObszar Then
                        _DkCurrent.Obszar = rObszar
                        _ctrTooltipControl.Refresh()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub aafMouseLeave(ByVal Item As clsTooltipItem, ByVal ptMouse As Point) Handles _Items.aaeOnMouseLeave
        aafHide()
    End Sub

    ''' <summary>
    ''' Repaints the parent so the red Blad frame follows the item's new type.
    ''' </summary>
    Private Sub aafOnToolTipChange(ByVal Item As clsTooltipItem) Handles _Items.aaeOnChange
        Item.aapKontrolka.Parent.Refresh()
    End Sub

    Private Sub _TooltipControl_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _ctrTooltipControl.MouseClick
        aafHide()
    End Sub

    Private Sub _TooltipControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _ctrTooltipControl.Paint
        ' The paint work is skipped while the window is hidden.
        If _ctrTooltipControl.Visible Then
            Dim sbText As SolidBrush
            Dim sbBackColor As Brush
            Dim objPDF As New clsPdfFromNetGraphics(e.Graphics, Nothing)

            Dim rObszar As Rectangle = _ctrTooltipControl.ClientRectangle
            ' Draws a black shadow 4 px down and right, then moves the rectangle back to the
            ' origin for the background. For a 300x100 client area: shadow (4,4,296,96),
            ' background (0,0,296,96).
            Dim rObszarTlo As New Rectangle(rObszar.Left + 4, rObszar.Top + 4, rObszar.Width - 4, rObszar.Height - 4)
            objPDF.aafFillRectangleRounded(Brushes.Black, rObszarTlo, 10)
            rObszarTlo.Offset(-4, -4)

            Dim img As Image = Nothing

            sbText = New SolidBrush(Color.Black)
            ' The Info colours are the default. Brak keeps this brush and draws no icon.
            sbBackColor = New System.Drawing.Drawing2D.LinearGradientBrush(rObszarTlo, _BackColorInfo(0), _BackColorInfo(1), Drawing2D.LinearGradientMode.Vertical)

            Select Case _DkCurrent.Typ
                Case clsTooltipItem.enuTyp.Brak

                Case clsTooltipItem.enuTyp.Informacja
                    img = _imgInfo
                    sbBackColor.Dispose()
                    sbBackColor = New System.Drawing.Drawing2D.LinearGradientBrush(rObszarTlo, _BackColorInfo(0), _BackColorInfo(1), Drawing2D.LinearGradientMode.Vertical)

                Case clsTooltipItem.enuTyp.Ostrzezenie
                    img = _imgOtrzezenie
                    sbBackColor.Dispose()
                    sbBackColor = New System.Drawing.Drawing2D.LinearGradientBrush(rObszarTlo, _BackColorOstrzez(0), _BackColorOstrzez(1), Drawing2D.LinearGradientMode.Vertical)

                Case clsTooltipItem.enuTyp.Blad
                    img = _imgBlad
                    sbBackColor.Dispose()
                    sbBackColor = New System.Drawing.Drawing2D.LinearGradientBrush(rObszarTlo, _BackColorBlad(0), _BackColorBlad(1), Drawing2D.LinearGradientMode.Vertical)

            End Select

            objPDF.aafFillRectangleRounded(sbBackColor, rObszarTlo, 10)
            objPDF.aafDrawRectangleRounded(Pens.LightGray, rObszarTlo, 10)

            ' Layout: a 24 px title band with a 24x24 icon cell on its left, the title text in the
            ' rest of the band, and the body below it, indented 10 px past the icon column. For a
            ' 296x96 background the body is (34,24,262,72).
            Dim rObszarTytul As New Rectangle(rObszarTlo.Left, rObszarTlo.Top, rObszarTlo.Width, 24)
            Dim rObszarTytulIkona As New Rectangle(rObszarTytul.Left, rObszarTytul.Top, 24, rObszarTytul.Height)
            Dim rObszarTytulTekst As New Rectangle(rObszarTytul.Left + rObszarTytulIkona.Width, rObszarTytul.Top, rObszarTytul.Width - rObszarTytulIkona.Width, rObszarTytul.Height)
            Dim rObszarTresc As New Rectangle(rObszarTlo.Left + rObszarTytulIkona.Width + 10, rObszarTlo.Top + rObszarTytul.Height, rObszarTlo.Width - rObszarTytulIkona.Width - 10, rObszarTlo.Height - rObszarTytul.Height)

            If Not IsNothing(img) Then
                ' Centres the image in the icon cell without scaling. A 16x16 image lands 4 px in
                ' on each side.
                Dim rObszarImgPaint As New Rectangle(rObszarTytulIkona.Left + (rObszarTytulIkona.Width - img.Width) \ 2, rObszarTytulIkona.Top + (rObszarTytulIkona.Height - img.Height) \ 2, img.Width, img.Height)
                objPDF.aafDrawImageUnscaled(img, rObszarImgPaint)
            End If

            Dim objhtml As New clsHtml
            ' The header is wrapped in <b> for clsHtml. The body text is passed unchanged.
            objhtml.aafPaintHTML("<b>" & _DkCurrent.Naglowek & "</b>", e.Graphics, rObszarTytulTekst, StringAlignment.Near, StringAlignment.Center, True, True)
            objhtml.aafPaintHTML(_DkCurrent.Tresc, e.Graphics, rObszarTresc, StringAlignment.Near, StringAlignment.Near, True, True)
            objhtml = Nothing

            sbBackColor.Dispose()
            sbBackColor = Nothing
            rObszarTytul = Nothing
            rObszarTytulIkona = Nothing
            rObszarTytulTekst = Nothing
            rObszarTresc = Nothing

            sbText.Dispose()
            sbText = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Resizing repaints so the layout follows the new client size.
    ''' </summary>
    Private Sub _TooltipControl_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _ctrTooltipControl.SizeChanged
        _ctrTooltipControl.Refresh()
    End Sub

End Class

''' <summary>
''' Collection of tooltip items built on CollectionBase. aafAdd hooks each item's control and raises
''' aaeOnAddNew, which the component handles. Mouse events are raised again with the matching item,
''' found by a linear search on the control.
''' </summary>
Friend Class clsTooltipItems
    Inherits System.Collections.CollectionBase

    Friend Delegate Sub aaeOnChangeEventHandler(ByVal Item As clsTooltipItem)
    Friend Event aaeOnChange As aaeOnChangeEventHandler
    Friend Delegate Sub aaeOnAddNewEventHandler(ByVal Item As clsTooltipItem)
    Friend Event aaeOnAddNew As aaeOnAddNewEventHandler

    Friend Delegate Sub aaeOnMouseMoveEventHandler(ByVal Item As clsTooltipItem, ByVal ptMouse As Point)
    Friend Event aaeOnMouseMove As aaeOnMouseMoveEventHandler
    Friend Delegate Sub aaeOnMouseLeaveEventHandler(ByVal Item As clsTooltipItem, ByVal ptMouse As Point)
    Friend Event aaeOnMouseLeave As aaeOnMouseLeaveEventHandler
    Friend Delegate Sub aaeOnPaintEventHandler(ByVal g As Graphics, ByVal Item As clsTooltipItem, ByVal ptMouse As Point)
    Friend Event aaeOnPaint As aaeOnPaintEventHandler

    ''' <summary>
    ''' Returns the index from List.Add. aaeOnAddNew is raised after the mouse hooks are attached.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsTooltipItem) As Integer
        Dim IDItem As Integer = MyBase.List.Add(Item)
        AddHandler Item.aapKontrolka.MouseMove, AddressOf aafOnMouseMove
        AddHandler Item.aapKontrolka.MouseLeave, AddressOf aafOnMouseLeave

        RaiseEvent aaeOnAddNew(Item)
        Return IDItem
    End Function

    ''' <summary>
    ''' Updates the existing item for the control or adds a new one, found by reference. aaeOnChange
    ''' is raised in both cases, so the parent repaints. objZakladka is only used when a new item is
    ''' created.
    ''' </summary>
    Friend Sub aafChangeTooltip(ByVal objKontrolka As Control, ByVal objZakladka As Control, ByVal intTyp As clsTooltipItem.enuTyp, ByVal strNaglowek As String, ByVal strTresc As String)
        Dim toolTip As clsTooltipItem = aapItemByControl(objKontrolka)
        If IsNothing(toolTip) Then
            toolTip = New clsTooltipItem(objKontrolka, objZakladka, intTyp, strNaglowek, strTresc)
            aafAdd(toolTip)
        End If

        toolTip.aapTyp = intTyp
        toolTip.aapNaglowek = strNaglowek
        toolTip.aapTresc = strTresc
        RaiseEvent aaeOnChange(toolTip)
    End Sub

    ''' <summary>
    ''' Retypes every item that currently has intTypFiltr. No aaeOnChange is raised, so parents are
    ''' not repainted by this call.
    ''' </summary>
    Friend Sub aafResetTyp(ByVal intTypFiltr As clsTooltipItem.enuTyp, ByVal intNewTyp As clsTooltipItem.enuTyp)
        Dim x As Integer = 0

        For x = 0 To List.Count - 1
            With CType(List.Item(x), clsTooltipItem)
                If .aapTyp = intTypFiltr Then
                    .aapTyp = intNewTyp
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Counts items of the given type; an empty list gives 0.
    ''' </summary>
    Friend Function aafCount(ByVal intTyp As clsTooltipItem.enuTyp) As Integer
        aafCount = 0

        For x = 0 To List.Count - 1
            With CType(List.Item(x), clsTooltipItem)
                If .aapTyp = intTyp Then
                    aafCount += 1
                End If
            End With
        Next
    End Function

    ''' <summary>
    ''' Returns the first match in insertion order, or Nothing when none matches.
    ''' </summary>
    Friend Function aafGetFirstItem(ByVal intTyp As clsTooltipItem.enuTyp) As clsTooltipItem
        Dim Item As clsTooltipItem = Nothing
        Dim x As Integer = 0

        For x = 0 To List.Count - 1
            With CType(List.Item(x), clsTooltipItem)
                If .aapTyp = intTyp Then
                    Item = List.Item(x)
                    Exit For
                End If
            End With
        Next
        Return Item
    End Function

    ''' <summary>
    ''' Compares controls by reference with Is and returns the first match, or Nothing for a control
    ''' that is not registered.
    ''' </summary>
    Private ReadOnly Property aapItemByControl(ByVal sender As Control) As clsTooltipItem
        Get
            Dim TooltipItem As clsTooltipItem = Nothing
            Dim x As Integer = 0

            For x = 0 To List.Count - 1
                With Me.aapItem(x)
                    If .aapKontrolka Is sender Then
                        TooltipItem = List.Item(x)
                        Exit For
                    End If
                End With
            Next
            Return TooltipItem
        End Get
    End Property

    ''' <summary>
    ''' Default property. An index outside the list throws from List.Item.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal index As Integer) As clsTooltipItem
        Get
            Return CType(List.Item(index), clsTooltipItem)
        End Get
    End Property

    Private Sub aafOnMouseMove(ByVal sender As Control, ByVal e As MouseEventArgs)
        ' Converts the client location to screen coordinates, which aafMouseMove needs for
        ' placement and Screen.GetWorkingArea.
        RaiseEvent aaeOnMouseMove(aapItemByControl(sender), sender.PointToScreen(e.Location))
    End Sub

    Private Sub aafOnMouseLeave(ByVal sender As Control, ByVal e As EventArgs)
        ' Unlike mouse move, this passes the cursor in client coordinates of the sender. The
        ' component's handler ignores the point.
        RaiseEvent aaeOnMouseLeave(aapItemByControl(sender), sender.PointToClient(Cursor.Position))
    End Sub

End Class
