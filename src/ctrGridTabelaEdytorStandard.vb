''' <summary>
''' Standardowy ctrDatagrid'owy edytor pola ze zintegrowaną listą wyboru do pracy w trybie klasycznych TextBoxy.
''' </summary>
''' <remarks>
''' DATA: kwiecień 2013 / październik 2014
''' </remarks>
Public Class ctrGridTabelaEdytorStandard
    Inherits ctrGridTabelaEdytorBase

#Region " KONSTRUKTORY "

    ''' <summary>
    ''' All state goes to the base constructor first, so the fields are set before this class's
    ''' designer controls are created.
    ''' </summary>
    Public Sub New(ByVal rParent As Drawing.Rectangle, _
                   ByRef dg As ctrGridTabela, _
                   ByVal sListaSize As Drawing.Size, _
                   ByVal objInit As clsWynik, _
                   ByVal blnSelect As Boolean)

        MyBase.New(rParent, dg, sListaSize, objInit, blnSelect)

        InitializeComponent()

    End Sub

#End Region

#Region " EVENTS "

    ''' <summary>
    ''' Places the editor over the cell. Without a list it covers exactly the cell rectangle; with a
    ''' list it is sized to fit the list's visible columns.
    ''' </summary>
    Private Sub aafLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Location = _aapParentRect.Location

        If IsNothing(_aapDatagridLista) Then
            Me.Width = _aapParentRect.Width           'Dodano żeby zatarło DataGridView gdy jest DialogEdytor.
            Me.Height = _aapParentRect.Height
        Else
            Me.Width = Math.Max(_aapParentRect.Width, _aapListaSize.Width)
            Dim lWidthControl As Integer = IIf(_aapDatagridLista.aapNaglowekWierszy.aapVisible, _aapDatagridLista.aapNaglowekWierszy.aapWidth, 0) + _aapCienOffset
            For i As Integer = 0 To _aapDatagridLista.aapKolumny.Count - 1
                If _aapDatagridLista.aapKolumny(i).Visible Then
                    lWidthControl += _aapDatagridLista.aapKolumny(i).Width
                End If
            Next

            ' Width is the row header width (if visible) plus the shadow offset plus every visible
            ' column width plus 2; for example 20 + 3 + 50 + 80 + 2 = 155.
            Me.Width = lWidthControl + 2
            ' Height is at least the cell height plus two row-header heights. Above that it is the
            ' smaller of cell plus list height and rows times row height plus 50. Example: cell
            ' 20, header 18, list 200, 5 rows of 18 gives max(56, min(220, 140)) = 140.
            Me.Height = Math.Max(_aapParentRect.Height + 2 * _aapDatagridLista.aapNaglowekWierszy.aapHeight, Math.Min(_aapParentRect.Height + _aapListaSize.Height, _aapDatagridLista.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) * _aapDatagridLista.aapNaglowekKolumn.aapHeight2 + 50))

            ' Read-only with header, filter and column header hidden, the list works only as a
            ' pick list.
            _aapDatagridLista.aapReadOnly = True

            _aapDatagridLista.aapNaglowek.aapVisible = False
            _aapDatagridLista.aapFiltr.aapVisible = False
            _aapDatagridLista.aapNaglowekKolumn.aapVisible = False

        End If

        Me.txtPole.Text = _aapWynik.Value

        If Not _aapSelect Then
            Me.txtPole.SelectionStart = txtPole.Text.Length
            Me.txtPole.SelectionLength = 0
        Else
            Me.txtPole.SelectionStart = 0
            Me.txtPole.SelectionLength = txtPole.Text.Length
        End If

        'Przywracanie zaznaczenia wiersza.
        If Not IsNothing(_aapDatagridLista) Then
            ' A stored row index is restored directly. Otherwise only the first visible column of
            ' each row is compared with the value. A match selects that row and pushes the row
            ' counter past the end to stop the search.
            If _aapWynik.SelectedRow >= 0 Then
                _aapDatagridLista.aapWiersze.aapSelectedIndex.aafSet(_aapWynik.SelectedRow)
            Else
                For wiersz As Integer = 0 To _aapDatagridLista.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
                    For kolumna As Integer = 0 To _aapDatagridLista.aapKolumny.Count - 1
                        If _aapDatagridLista.aapKolumny(kolumna).Visible Then
                            If _aapDatagridLista.aapWiersze(wiersz).aapKomorki(kolumna).aapValue = _aapWynik.Value Then
                                _aapDatagridLista.aapWiersze.aapSelectedIndex.aafSet(wiersz)
                                wiersz = _aapDatagridLista.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All)
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If
        End If

        If _aapDropDownList Then
            txtPole.ReadOnly = True
        End If

        ' Runs the layout once every field is set, because the size may not have changed and then
        ' SizeChanged would not fire.
        ctrDatagridEdytor_SizeChanged(Me, New EventArgs)

    End Sub

    ''' <summary>
    ''' Puts the text box at the top with the cell's height and the list under it with a one-pixel
    ''' gap for the gray border. Both leave the shadow offset free at right and bottom; list height
    ''' is clamped to 0.
    ''' </summary>
    Private Sub ctrDatagridEdytor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        If Not IsNothing(txtPole) Then
            txtPole.Left = Me.ClientRectangle.Left
            txtPole.Top = Me.ClientRectangle.Top
            txtPole.Width = Me.ClientRectangle.Width - _aapCienOffset
            txtPole.Height = _aapParentRect.Height - _aapCienOffset
            If Not IsNothing(_aapDatagridLista) Then
                _aapDatagridLista.Left = Me.ClientRectangle.Left + 1
                _aapDatagridLista.Top = txtPole.Bottom + _aapCienOffset + 1
                _aapDatagridLista.Width = Me.ClientRectangle.Width - 1 - _aapCienOffset
                _aapDatagridLista.Height = Math.Max(0, Me.ClientRectangle.Bottom - 1 - _aapDatagridLista.Top - _aapCienOffset)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only for Escape and Enter, so every other key still reaches the text box. For
    ''' those keys Text still holds the state from before this keystroke; Enter reads it again
    ''' before committing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Dim blnReturn As Boolean = False

        Select Case keyData
            Case Keys.Escape
                aafEndEdit(_aapWynik, False)
                blnReturn = True
            Case Keys.Enter
                _aapWynik.Value = Me.txtPole.Text.Trim
                If Not IsNothing(_aapDatagridLista) Then
                    _aapWynik.SelectedRow = _aapDatagridLista.aapWiersze.aapSelectedIndex.aafGetFirstSelection
                End If
                aafEndEdit(_aapWynik, True)
                blnReturn = True
            Case Keys.Down
                If Not IsNothing(_aapDatagridLista) Then
                    ' Moves the list selection down but never past the last row: with 5 rows and
                    ' row 4 selected it stays at 4.
                    _aapDatagridLista.aapWiersze.aapSelectedIndex.aafSet(Math.Min(_aapDatagridLista.aapWiersze.aapSelectedIndex.aafGetFirstSelection + 1, _aapDatagridLista.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1))
                    _aapDatagridLista.Refresh()
                End If
            Case Keys.Up
                If Not IsNothing(_aapDatagridLista) Then
                    ' The lower bound is 0 for a non-empty list and -1 for an empty one; from row
                    ' 0, Up gives max(-1, 0) = 0.
                    _aapDatagridLista.aapWiersze.aapSelectedIndex.aafSet(Math.Max(_aapDatagridLista.aapWiersze.aapSelectedIndex.aafGetFirstSelection - 1, Math.Min(_aapDatagridLista.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1, 0)))
                    _aapDatagridLista.Refresh()
                End If
            Case Else
                _aapWynik.SelectedRow = -1
                _aapWynik.Value = Me.txtPole.Text.Trim
        End Select

        Return blnReturn

    End Function

    ''' <summary>
    ''' Keys the list did not handle itself are treated as if typed in the editor.
    ''' </summary>
    Private Sub aafProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys, ByRef blnProcessCmdKey As Boolean) Handles _aapDatagridLista.aaeProcessCmdKey
        If Not blnProcessCmdKey Then
            Me.ProcessCmdKey(msg, keyData)
        End If
    End Sub

    ''' <summary>
    ''' Commits through the Enter path only when focus has left both the editor and all its child
    ''' controls, not when it moves between the text box and the list.
    ''' </summary>
    Private Sub ctrDatagridEdytor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus, txtPole.LostFocus
        If Not Me.ContainsFocus Then
            Me.ProcessCmdKey(New Message, Keys.Enter)
        End If
    End Sub

    ''' <summary>
    ''' Paints black rectangles offset by the shadow depth behind the text box and the list, then
    ''' gray lines just outside the list's top and left edges.
    ''' </summary>
    Private Sub ctrDatagridEdytor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim brBrush As Brush

        'Podłoże - wypełnienie pod TextBox'em.
        brBrush = Brushes.Black
        Dim rTxtPole As Rectangle = txtPole.Bounds
        rTxtPole.Offset(_aapCienOffset, _aapCienOffset)
        e.Graphics.FillRectangle(brBrush, rTxtPole)

        If Not IsNothing(_aapDatagridLista) Then
            Dim rDataGridLista As Rectangle = _aapDatagridLista.Bounds
            rDataGridLista.Offset(_aapCienOffset, _aapCienOffset)
            e.Graphics.FillRectangle(brBrush, rDataGridLista)
            e.Graphics.DrawLine(Pens.Gray, _aapDatagridLista.Bounds.Left - 1, _aapDatagridLista.Bounds.Top - 1, _aapDatagridLista.Bounds.Right - 1, _aapDatagridLista.Bounds.Top - 1)
            e.Graphics.DrawLine(Pens.Gray, _aapDatagridLista.Bounds.Left - 1, _aapDatagridLista.Bounds.Top - 1, _aapDatagridLista.Bounds.Left - 1, _aapDatagridLista.Bounds.Bottom - 1)
        End If

        brBrush = Nothing

    End Sub

    Private Sub ctrDataGridLista_aaeSelectedRowChanged(ByVal intWiersz As Integer) Handles _aapDatagridLista.aaeSelectedRowChanged

        If Not IsNothing(_aapDatagridLista) Then
            If intWiersz > -1 Then

                ' Shows the picked row's first visible column in the text box and gives focus back
                ' to the text box so typing can go on.
                Me.txtPole.Text = _aapDatagridLista.aapWiersze(intWiersz).aapKomorki(_aapDatagridLista.aapKolumny.aafFirstVisibleKolumnaIndex).aapValue.ToString

                Me.txtPole.Focus()

                If IsNothing(_aapDatagridLista) Then
                    _aapWynik.SelectedRow = -1
                    _aapWynik.Value = Nothing
                Else
                    If _aapWynik.SelectedRow < 0 Then
                        _aapWynik.SelectedRow = -1
                        _aapWynik.Value = Nothing
                    Else
                        _aapWynik.SelectedRow = _aapDatagridLista.aapWiersze.aapSelectedIndex.aafGetFirstSelection
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' A click in the list commits at once; the Enter path saves the text and the list's current
    ''' selection.
    ''' </summary>
    Private Sub _aapDatagridLista_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _aapDatagridLista.MouseClick
        _aapWynik.Value = txtPole.Text.Trim
        Me.ProcessCmdKey(New Message, Keys.Enter)
    End Sub

#End Region

End Class
