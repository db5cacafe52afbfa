' Windows Forms user control that merges the messages of the RSS sources held in a clsRssZrodla,
' filters them by the selected section and paints them as a scrollable list with clickable titles.
' Painting stores each message's title rectangle and whole-item rectangle on the message itself,
' and the click, hover and selection code hit-tests against those stored rectangles. Scrolling is
' just the index of the first painted item, moved by the wheel, arrow keys, page keys and the
' prev/next buttons; _aapScrollbarMax, set during painting, blocks further downward moves. The
' sources' completion notification may arrive on another thread, so it is marshalled to the UI
' thread before count and category events are raised, and a 15-minute timer clears and reloads all
' messages.
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Public Class ctrRss
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new instance in aafZrodlaZmien moves the
    ''' completion handler to the new object and drops it from the old one.
    ''' </summary>
    Private WithEvents _aapRssZrodla As clsRssZrodla = New clsRssZrodla

    ''' <summary>
    ''' Raised on the UI thread after each completed read; the control handles it itself in
    ''' aafWiadomosciFromUrlComplete to raise the count and category events.
    ''' </summary>
    Public Event aafReadWiadomosciFromUrlComplete()

    ''' <summary>
    ''' Lets the completion handler call itself again through Invoke when the sources report from a
    ''' thread other than the control's.
    ''' </summary>
    Public Delegate Sub aafRssZrodlaReadWiadomosciFromUrlCompleteCallback()

    ''' <summary>
    ''' Sizes are in pixels rather than points: 14 px for titles, 12 px for the date and source
    ''' line, 13 px for descriptions and the empty-list message.
    ''' </summary>
    Private _aapFontTytul As Font = New Font("VERDANA", 14, FontStyle.Bold, GraphicsUnit.Pixel)
    Private _aapFontDataAutor As Font = New Font("VERDANA", 12, FontStyle.Regular, GraphicsUnit.Pixel)
    Private _aapFontOpis As Font = New Font("VERDANA", 13, FontStyle.Regular, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Set by paint when the last filtered message was laid out above the bottom edge; while True,
    ''' aafMouseWheel refuses to move further down.
    ''' </summary>
    Private _aapScrollbarMax As Boolean = False
    ''' <summary>
    ''' Index, in the filtered list, of the first painted message; every change clamps it at 0 from
    ''' below.
    ''' </summary>
    Private _aapScrolbarPos As Integer = 0
    Private WithEvents _aapTimer As Windows.Forms.Timer = New Windows.Forms.Timer()
    Private WithEvents _aapTimerRefresh As Windows.Forms.Timer = New Windows.Forms.Timer()
    ''' <summary>
    ''' While True, paint shows the error panel and draws no messages.
    ''' </summary>
    Private _aapBladKomunikacji As Boolean = False
    ''' <summary>
    ''' An empty string or "WSZYSTKIE" shows everything; any other value must equal a message's
    ''' trimmed, uppercased aapDzial to keep it.
    ''' </summary>
    Private _aapSelectedKategoria As String = ""
    ''' <summary>
    ''' Total message count across all sources at the previous completion, compared with the new
    ''' total to decide whether aaeWiadomosciCountChanged fires.
    ''' </summary>
    Private _aapWiadomosciLicznikTmp As Integer = 0
    ''' <summary>
    ''' Index in the filtered list of the message painted with the SeaShell background; -1 means
    ''' none.
    ''' </summary>
    Private aapWiadomoscSlelectedIdx As Integer = -1

    ''' <summary>
    ''' ±120 mimics one wheel notch: negative moves down one item and positive moves up one item.
    ''' </summary>
    Private _aapMuseWheelDelta As Integer = 0
    Private _aapTimerTickElapsed As Integer = 0

    Friend Property aapBladKomunikacji() As Boolean
        Get
            Return _aapBladKomunikacji
        End Get
        Set(ByVal value As Boolean)
            _aapBladKomunikacji = value
        End Set
    End Property

    Friend Property aapSelectedKategoria() As String
        Get
            Return _aapSelectedKategoria
        End Get
        Set(ByVal value As String)
            ' Repaints before returning. The scroll position and selected index are reset to the
            ' top of the newly filtered list.
            _aapSelectedKategoria = value
            _aapScrolbarPos = 0
            aapWiadomoscSlelectedIdx = -1
            Me.Refresh()
            Application.DoEvents()
            Me.Refresh()
        End Set
    End Property
    Friend Event aaeWiadomosciCountChanged()
    Friend Event aaeKategorieChanged(ByVal arKategorie As ArrayList)

    Private Sub aafCtrLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' Selectable lets the control take focus so ProcessCmdKey sees keys; the other three
            ' styles make painting go through one double-buffered Paint call. Failures are
            ' ignored.
            Me.SetStyle(ControlStyles.Selectable, True)
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub aafCtrLoaded()
        ' Starts the first read and the reload timer; 1000 * 60 * 15 = 900000 ms, so the timer
        ' fires every 15 minutes.
        Try
            _aapRssZrodla.aafReadWiadomosciFromUrl()
            _aapTimerRefresh.Interval = 1000 * 60 * 15
            _aapTimerRefresh.Start()
            Me.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BŁĄD", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub aafMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Try


            Dim i As Integer = 0
            Dim wiadomosciFiltered As clsRssWiadomosci = aafGetWiadomosciFiltered()

            ' Starts at the scroll position because only items from there on were laid out in the
            ' latest paint.
            For i = _aapScrolbarPos To wiadomosciFiltered.Count - 1
                Dim wiadomosc As clsRssWiadomosc = wiadomosciFiltered(i)
                If wiadomosc.aapWiadomoscRect.Contains(e.Location) Then
                    ' Any click inside an item selects it; only a click inside its title also
                    ' opens the link.
                    aapWiadomoscSlelectedIdx = i
                    If wiadomosc.aapTytulRect.Contains(e.Location) Then
                        If wiadomosc.aapUrl.Trim.Length > 0 Then
                            Dim adres As System.Uri = Nothing
                            ' Only absolute http or https addresses are passed on, as an absolute
                            ' URI, to modNarzedzia.aafShell.
                            If aafTryGetWebUri(wiadomosc.aapUrl, adres) Then
                                modNarzedzia.aafShell("iexplore.exe", "", adres.AbsoluteUri, False, ProcessWindowStyle.Maximized)
                            End If
                            i = Int32.MaxValue - 1
                        End If
                    End If
                    Me.Refresh()
                    Me.Refresh()
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BŁĄD", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Shared Function aafTryGetWebUri(ByVal url As String, ByRef adres As System.Uri) As Boolean
        ' A relative path or a URI with any other scheme fails here and leaves adres as Nothing
        ' with a False result.
        If System.Uri.TryCreate(url.Trim, System.UriKind.Absolute, adres) Then
            If adres.Scheme = System.Uri.UriSchemeHttp OrElse adres.Scheme = System.Uri.UriSchemeHttps Then
                Return True
            End If
        End If
        adres = Nothing
        Return False
    End Function

    Private Sub aafMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            ' Walks every source's messages with the same section filter as
            ' aafGetWiadomosciFiltered and sets the hand cursor while the pointer is over a title
            ' that has a non-blank URL.
            Dim tytulFound As Boolean = False
            Dim i As Integer = 0
            For i = 0 To _aapRssZrodla.Count - 1
                ' A failure while reading one source skips the rest of that source and keeps the
                ' scan going.
                Try
                    Dim kanal As clsRssZrodlo = _aapRssZrodla(i)
                    Dim j As Integer = 0
                    For j = 0 To kanal.aapWiadomosci.Count - 1
                        Dim wiadomosc As clsRssWiadomosc = kanal.aapWiadomosci(j)

                        If _aapSelectedKategoria <> "" Then
                            If _aapSelectedKategoria = "WSZYSTKIE" Then
                            ElseIf _aapSelectedKategoria <> wiadomosc.aapDzial.Trim.ToUpper Then
                                Continue For
                            End If
                        End If

                        If wiadomosc.aapTytulRect.Contains(e.Location) Then
                            If wiadomosc.aapUrl.Trim.Length > 0 Then
                                tytulFound = True
                                ' Exit For only leaves the inner loop; pushing i near
                                ' Int32.MaxValue makes the outer loop end on its next test without
                                ' overflowing.
                                i = Int32.MaxValue - 1
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
            If tytulFound = True Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception

        End Try
    End Sub


    Friend Sub aafMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Try
            ' Moving up is always allowed; moving down only while the last item is not yet in
            ' view. A zero delta counts as upward, so it moves up one item unless already at 0.
            If _aapScrollbarMax = False OrElse e.Delta >= 0 Then
                _aapScrolbarPos = Math.Max(0, _aapScrolbarPos + IIf(e.Delta < 0, 1, -1))
                Me.Refresh()
                Me.Refresh()
            End If
            ' Runs even when no move happened, so the buttons reflect the current position and the
            ' state paint just computed.
            cbtPrev.Enabled = _aapScrolbarPos > 0
            cbtNext.Enabled = _aapScrollbarMax = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub aafButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtNext.MouseDown, cbtPrev.MouseDown
        If sender Is cbtNext Then
            _aapMuseWheelDelta = -120
        Else
            _aapMuseWheelDelta = 120
        End If
        ' Restarts the hold counter so each press waits for the same delay before repeating.
        _aapTimerTickElapsed = 0
        _aapTimer.Interval = 75
        _aapTimer.Start()
    End Sub


    Private Sub aafButtonMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtNext.MouseUp, cbtPrev.MouseUp
        _aapTimer.Stop()
    End Sub

    Private Sub _aapTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _aapTimer.Tick
        _aapTimerTickElapsed += 1
        ' Ticks are 75 ms apart and the first ten do nothing, so repeat scrolling starts on the
        ' eleventh tick, about 825 ms after the press, then moves one item per tick.
        If _aapTimerTickElapsed > 10 Then
            aafMouseWheel(Me, New MouseEventArgs(Windows.Forms.MouseButtons.None, 0, 0, 0, _aapMuseWheelDelta))
        End If
        ' Stops repeating once the button for the current direction has been disabled at either
        ' end of the list.
        If _aapMuseWheelDelta >= 0 AndAlso cbtPrev.Enabled = False Then
            _aapTimer.Stop()
        ElseIf _aapMuseWheelDelta < 0 AndAlso cbtNext.Enabled = False Then
            _aapTimer.Stop()
        End If
    End Sub

    Private Sub aafPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If _aapBladKomunikacji = True Then
            pnlKomunikatBlad.Visible = True
            picObrazekBlad.BackgroundImage = PelbeTor.clsObrazki.aafGetImage(PelbeTor.clsObrazki.enuIDTyp.Rss_64_wykrzyknik, "png")
            picObrazekBlad.BackgroundImageLayout = ImageLayout.Center
        Else
            pnlKomunikatBlad.Visible = False
            ' All drawing goes to an off-screen buffer sized one pixel larger than the client area
            ' and is copied to the screen by Render at the end; the buffer is disposed on both the
            ' normal and the exception path.
            Dim currentContext As BufferedGraphicsContext = BufferedGraphicsManager.Current
            currentContext.MaximumBuffer = New Size(Me.ClientRectangle.Width + 1, Me.ClientRectangle.Height + 1)
            Dim myBuffer As BufferedGraphics = currentContext.Allocate(If(IsNothing(e.Graphics), Me.CreateGraphics(), e.Graphics), New Rectangle(-1, -1, Me.ClientRectangle.Width + 1, Me.Height + 1))
            Try
                ' Cleared before layout and set again only if the list ends above the bottom edge
                ' in this pass.
                _aapScrollbarMax = False
                Dim aSolidBrush As New System.Drawing.SolidBrush(Me.BackColor)
                Dim pdfFromNetGraphics As New PelbeTor.clsPdfFromNetGraphics(myBuffer.Graphics)
                pdfFromNetGraphics.aafFillRectangle(aSolidBrush, Me.ClientRectangle)

                ' Layout rectangle: client area less one pixel, then inset 10 px on every side;
                ' its top moves down as each message is placed.
                Dim rect As Rectangle = New Rectangle(Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)

                rect.Inflate(-10, -10)
                Dim h As Integer = 0
                Dim i As Integer = 0

                Dim wiadomosciFiltered As clsRssWiadomosci = aafGetWiadomosciFiltered()

                ' With no messages after filtering, a silver notice about connecting to the RSS
                ' sources replaces the list.
                If wiadomosciFiltered.Count = 0 Then
                    Dim rect2 As New Rectangle(Me.ClientRectangle.Left, Me.ClientRectangle.Top + 10, Me.ClientRectangle.Width, Me.ClientRectangle.Height - 20)
                    pdfFromNetGraphics.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.GdiText, "Trwa nawiązywanie połączenia ze źródłami RSS. Pobieranie wiadomości jest możliwe tylko wtedy, gdy program może nawiązać połączenie z siecią Internet.", rect2, ContentAlignment.TopCenter, False, _aapFontOpis, Brushes.Silver)
                    rect2 = Nothing
                Else
                    ' Clearing every title rectangle first means items scrolled out of view no
                    ' longer match hover or click tests.
                    For i = 0 To wiadomosciFiltered.Count - 1
                        wiadomosciFiltered(i).aapTytulRect = Rectangle.Empty
                    Next
                    For i = _aapScrolbarPos To wiadomosciFiltered.Count - 1
                        Dim wiadomosc As clsRssWiadomosc = wiadomosciFiltered(i)

                        Dim hilightedItemBrush As New System.Drawing.SolidBrush(Color.FromArgb(255, 226, 247, 255))
                        ' Priority 1 messages get a light blue background, drawn with the item
                        ' rectangle from the previous paint; a rectangle with no height, as before
                        ' an item's first layout, is skipped.
                        If wiadomosc.aapPriorytet = 1 Then
                            If wiadomosc.aapWiadomoscRect.Height > 0 Then
                                pdfFromNetGraphics.aafFillRectangle(hilightedItemBrush, wiadomosc.aapWiadomoscRect)
                            End If
                        End If
                        hilightedItemBrush.Dispose()

                        If i = aapWiadomoscSlelectedIdx Then
                            If wiadomosc.aapWiadomoscRect.Height > 0 Then
                                pdfFromNetGraphics.aafFillRectangle(Brushes.SeaShell, wiadomosc.aapWiadomoscRect)
                            End If
                        End If

                        ' Top of the whole-item rectangle, 5 px above the title so the highlight
                        ' has a margin.
                        Dim rectceil As Integer = rect.Top - 5
                        Dim left As Integer = 0

                        ' Titles from the enuRssZrodla.Omnis_Studio source start 40 px further
                        ' right than the others.
                        If wiadomosc.aapRssZrodlo.ID = enuRssZrodla.Omnis_Studio Then
                            Dim logoRect As New Rectangle(rect.Left, rect.Top, 32, 32)
                            logoRect = Nothing
                            left = 40
                        End If

                        Dim rect3 As New Rectangle(rect.Left + left, rect.Top, rect.Width - left, rect.Height)

                        ' Titles are numbered from 1 by their position in the filtered list, so
                        ' index 0 shows as "1. ".
                        Dim DrawStringResultSize As SizeF = pdfFromNetGraphics.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.PdfBoundaries, i + 1 & ". " & wiadomosc.aapTytul.Trim.ToUpper, rect3, ContentAlignment.TopLeft, False, _aapFontTytul, Brushes.Blue)
                        h = Math.Ceiling(DrawStringResultSize.Height)

                        ' Saved for click and hover tests; it covers only the measured title text,
                        ' not the full line width.
                        wiadomosc.aapTytulRect = New Rectangle(rect3.Left, rect3.Top, DrawStringResultSize.Width, DrawStringResultSize.Height)
                        rect3 = Nothing

                        h = h + 2
                        ' Offset(20, 0) then Inflate(-20, -h) moves the left edge 40 px right,
                        ' keeps the right edge, and moves the top down by h. Example: top 10 and a
                        ' 17 px title give h = 19 and a new top of 29.
                        rect.Offset(20, 0)
                        rect.Inflate(-20, -h)

                        h = Math.Ceiling(pdfFromNetGraphics.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.PdfBoundaries, Format(wiadomosc.aapData, "yyyy-MM-dd  HH:mm") + "         " & wiadomosc.aapRssZrodlo.aapNazwa + "         " & wiadomosc.aapRssZrodlo.aapOpis, rect, ContentAlignment.TopLeft, False, _aapFontDataAutor, Brushes.Gray).Height)
                        h = h + 10
                        ' Continuing the example: a 14 px date line gives h = 24 and moves the top
                        ' from 29 to 53, where the description starts.
                        rect.Inflate(0, -h)
                        Dim opisResultSize As SizeF = pdfFromNetGraphics.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.PdfBoundaries, wiadomosc.aapOpis, rect, ContentAlignment.TopLeft, False, _aapFontOpis, Brushes.Brown)
                        h = Math.Ceiling(opisResultSize.Height)

                        ' Continuing the example: rectceil 5 and a 30 px description give a height
                        ' of 53 - 5 + 30 + 10 = 88, so the item spans 5 to 93.
                        wiadomosc.aapWiadomoscRect = New Rectangle(Me.ClientRectangle.Left, rectceil, Me.ClientRectangle.Width, rect.Top - rectceil + h + 10)

                        h = h + 20
                        ' Undoes the 40 px indent and moves the top past the description plus 20
                        ' px; in the example h = 50 and the next item starts at 103.
                        rect.Offset(-20, 0)
                        rect.Inflate(20, -h)

                        ' Items below the visible area are not laid out, so they keep cleared
                        ' title rectangles until scrolled into view.
                        If rect.Top > Me.ClientRectangle.Bottom Then
                            Exit For
                        End If
                    Next
                    ' Ending above the bottom means the last filtered item fits, so scrolling down
                    ' is blocked until the next paint.
                    If rect.Top < Me.ClientRectangle.Bottom Then
                        _aapScrollbarMax = True
                    End If
                End If

                pdfFromNetGraphics = Nothing
                aSolidBrush.Dispose()
                aSolidBrush = Nothing
                myBuffer.Render()
                myBuffer.Dispose()
            Catch ex As Exception
                myBuffer.Dispose()
            End Try
        End If
    End Sub

    Private Sub aafSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            ' Stacks the prev and next buttons in the top-right corner, 3 px in from the edges,
            ' with next directly under prev.
            cbtPrev.Left = Me.ClientRectangle.Right - cbtPrev.Width - 3
            cbtPrev.Top = Me.ClientRectangle.Top + 3
            cbtNext.Left = cbtPrev.Left
            cbtNext.Top = cbtPrev.Bottom
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A plain click moves one item through the same path as a wheel notch; holding the button
    ''' repeats through the timer.
    ''' </summary>
    Private Sub aafScrollbarClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbtNext.Click, cbtPrev.Click
        Try
            Dim MyDelta As Integer = 0
            If sender Is cbtNext Then
                MyDelta = -120
            Else
                MyDelta = 120
            End If
            aafMouseWheel(Me, New MouseEventArgs(Windows.Forms.MouseButtons.None, 0, 0, 0, MyDelta))
        Catch ex As Exception

        End Try
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Dim handled As Boolean = False
        Try

            handled = False
            Select Case keyData
                Case Keys.Up
                    ' Arrow keys move one item, the same as a wheel notch; marking them handled
                    ' keeps the base class from using them for focus navigation.
                    aafMouseWheel(Me, New MouseEventArgs(Windows.Forms.MouseButtons.None, 0, 0, 0, 120))
                    handled = True
                Case Keys.Down
                    aafMouseWheel(Me, New MouseEventArgs(Windows.Forms.MouseButtons.None, 0, 0, 0, -120))
                    handled = True
                Case Keys.PageDown
                    ' Keeps at least six items ahead. For example, with 20 messages and position
                    ' 12 the result is min(18, 14) = 14. The count is the filtered one.
                    _aapScrolbarPos = Math.Max(0, Math.Min(_aapScrolbarPos + 6, aafGetWiadomosciFiltered().Count - 6))
                    Me.Refresh()
                    Me.Refresh()
                    cbtPrev.Enabled = _aapScrolbarPos > 0
                    cbtNext.Enabled = _aapScrollbarMax = False
                    handled = True
                Case Keys.PageUp
                    _aapScrolbarPos = Math.Max(0, _aapScrolbarPos - 6)
                    Me.Refresh()
                    Me.Refresh()
                    cbtPrev.Enabled = _aapScrolbarPos > 0
                    cbtNext.Enabled = _aapScrollbarMax = False
                    handled = True
            End Select

        Catch ex As Exception

        End Try
        ' Keys this control does not use, and keys met after an exception, still go to the base
        ' class.
        Return handled OrElse MyBase.ProcessCmdKey(msg, keyData)
    End Function


    Private Sub aafRssZrodlaReadWiadomosciFromUrlComplete() Handles _aapRssZrodla.aaeReadWiadomosciFromUrlComplete
        Try
            ' When called off the UI thread, the handler calls itself through Invoke, so the else
            ' branch always runs on the control's thread.
            If Me.InvokeRequired Then
                Try
                    Dim d As New aafRssZrodlaReadWiadomosciFromUrlCompleteCallback(AddressOf aafRssZrodlaReadWiadomosciFromUrlComplete)
                    Me.Invoke(d)
                Catch ex As Exception

                End Try
            Else
                RaiseEvent aafReadWiadomosciFromUrlComplete()
                ' A zero delta only refreshes the position and the prev/next button states after
                ' new data, moving up one item unless already at the top.
                aafMouseWheel(Me, New MouseEventArgs(Windows.Forms.MouseButtons.None, 0, 0, 0, 0))
                Me.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After a change of chamber the sources are built anew (clsRssZrodla reads IDRin) and loaded.
    ''' </summary>
    Friend Sub aafZrodlaZmien()
        ' The new sources object starts empty and is loaded from scratch; the old one no longer
        ' reaches this control's completion handler.
        _aapRssZrodla = New clsRssZrodla
        _aapRssZrodla.aafReadWiadomosciFromUrl()
        Me.Refresh()
    End Sub

    Private Sub _aapTimerRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _aapTimerRefresh.Tick
        Try
            Dim i As Integer = 0
            ' Clears every source's messages before the new read, so messages that are gone from a
            ' feed disappear after reloading.
            For i = 0 To _aapRssZrodla.Count - 1
                _aapRssZrodla(i).aapWiadomosci.Clear()
            Next
            _aapRssZrodla.aafReadWiadomosciFromUrl()
            Me.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BŁĄD", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function aafWiadomosciCount() As Integer
        Dim result As Integer = 0
        Dim i As Integer = 0
        ' Counts all messages of all sources, ignoring the section filter.
        For i = 0 To _aapRssZrodla.Count - 1
            Dim ii As clsRssZrodlo = _aapRssZrodla.aapItem(i)
            result += ii.aapWiadomosci.Count
        Next
        Return result
    End Function

    ''' <summary>
    ''' The messages of the selected section, in the order of aafGetWiadomosciZeWszystkichZrodel.
    ''' Paint, click and paging use the same list, so their indices point at the same items.
    ''' </summary>
    Private Function aafGetWiadomosciFiltered() As clsRssWiadomosci
        Dim i As Integer = 0
        Dim wiadomosci As clsRssWiadomosci = _aapRssZrodla.aafGetWiadomosciZeWszystkichZrodel()
        Dim wiadomosciFiltered As New clsRssWiadomosci
        For i = 0 To wiadomosci.Count - 1
            ' The same filter rule as the hover test in aafMouseMove, so both agree on which
            ' messages are visible.
            If _aapSelectedKategoria <> "" Then
                If _aapSelectedKategoria = "WSZYSTKIE" Then
                ElseIf _aapSelectedKategoria <> wiadomosci(i).aapDzial.Trim.ToUpper Then
                    Continue For
                End If
            End If
            wiadomosciFiltered.aafAdd(wiadomosci(i))
        Next
        Return wiadomosciFiltered
    End Function

    Private Sub aafWiadomosciFromUrlComplete() Handles Me.aafReadWiadomosciFromUrlComplete
        ' Compares the new total with the previous one; the first completion with any messages
        ' fires the event because the stored count starts at 0.
        If aafWiadomosciCount() <> _aapWiadomosciLicznikTmp Then
            RaiseEvent aaeWiadomosciCountChanged()
        End If
        _aapWiadomosciLicznikTmp = aafWiadomosciCount()
        Dim dzialy As ArrayList = aafGetDzialyWszystkieZrodla()
        ' Fires after every completed read, even when the set of sections is unchanged.
        RaiseEvent aaeKategorieChanged(dzialy)
    End Sub

    Friend Function aafGetDzialyWszystkieZrodla() As ArrayList
        Dim dzialy As New ArrayList
        Dim tmpDzialy As New ArrayList
        Dim i As Integer = 0
        For i = 0 To _aapRssZrodla.Count - 1
            Dim zrodlo As clsRssZrodlo = _aapRssZrodla.aapItem(i)
            Dim ii As Integer = 0
            For ii = 0 To zrodlo.aapWiadomosci.Count - 1
                ' Values are trimmed but compared case-sensitively, so entries differing only in
                ' letter case are both kept.
                If tmpDzialy.Contains(zrodlo.aapWiadomosci(ii).aapDzial.Trim) = False Then
                   tmpDzialy.Add(zrodlo.aapWiadomosci(ii).aapDzial.Trim)
                End If
            Next
        Next
        ' Sorts with the ArrayList default comparer; the result is returned as is, without the
        ' uppercasing that the filter applies.
        tmpDzialy.Sort()

        Return tmpDzialy
    End Function
End Class
