' Provides an owner-drawn ComboBox that shows items either as plain entries with an optional
' image, or as a multi-select list with check marks. Items are clsComboBoxItem objects stored in
' the base control's list and reached through the clsComboboxItems wrapper. In checkbox mode, each
' selection change toggles the chosen item's check state. The edit area then summarises the
' checked count with text and one of three images. All painting goes through
' clsPdfFromNetGraphics, which wraps the Graphics supplied by DrawItem.
Imports System.Drawing
Imports System.Windows.Forms
Public Class ctrComboBox
    Inherits ComboBox
    Friend Enum enuTryb
        Combobox = 0
        ComboboxWithCheckbox = 1
    End Enum

    ''' <summary>
    ''' These images appear in the edit area in checkbox mode for zero, one, and two or more checked
    ''' items respectively.
    ''' </summary>
    Friend Property aapObrazekSelected0 As Image
    Friend Property aapObrazekSelected1 As Image
    Friend Property aapObrazekSelected2 As Image

    ''' <summary>
    ''' The wrapper is bound to this control, so it reads and writes the base ComboBox item list.
    ''' </summary>
    Private ReadOnly mItems As clsComboboxItems = New clsComboboxItems(Me)
    Private _aapTryb As enuTryb = enuTryb.Combobox

    Sub New()
        ' Owner drawing is needed so that DrawItem fires and aafDrawItem paints every row and the
        ' edit area.
        MyBase.DrawMode = DrawMode.OwnerDrawFixed
    End Sub
    Friend Property aapTryb As enuTryb
        Set(value As enuTryb)
            _aapTryb = value
            ' Refresh repaints at once so the new mode shows without waiting for another
            ' invalidation.
            Refresh()
        End Set
        Get
            aapTryb = _aapTryb
        End Get
    End Property

    Friend ReadOnly Property Items As clsComboboxItems
        Get
            Return mItems
        End Get
    End Property

    Friend Property aapSelectedItemID As Object
        Get
            ' Returns Nothing when nothing is selected. Otherwise the selected item must be a
            ' clsComboBoxItem, or the cast throws.
            If SelectedIndex < 0 Then
                Return Nothing
            Else
                Return DirectCast(MyBase.SelectedItem, clsComboBoxItem).ID
            End If
        End Get
        Set(value As Object)
            Dim blnFound As Boolean = False
            ' This is a linear scan where the first item with a matching ID wins. If none matches,
            ' the current selection is left unchanged.
            For intI As Integer = 0 To Items.Count - 1
                If Items.Item(intI).ID = value Then
                    SelectedIndex = intI
                    blnFound = True
                    Exit For
                End If
            Next
        End Set
    End Property

    Private Sub aafDrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles MyBase.DrawItem
        ' Any exception while painting is swallowed, so a failure leaves the row partly drawn
        ' instead of propagating out of the paint cycle.
        Try
            Dim g As Graphics = e.Graphics
            Dim gP As New clsPdfFromNetGraphics(g, Nothing)
            ' An index of -1, for example the edit area with nothing selected, uses a placeholder
            ' unchecked item with an empty name.
            Dim itemT As clsComboBoxItem = If(e.Index >= 0, Items.Item(e.Index), New clsComboBoxItem(CheckState.Unchecked, Nothing, ""))
            Dim intCheckboxState As CheckState = CheckState.Unchecked
            Dim imgObrazek As Image = Nothing

            Dim strNazwa As String = ""
            Select Case aapTryb
                Case enuTryb.Combobox
                    intCheckboxState = CheckState.Unchecked
                    imgObrazek = itemT.aapObrazek
                    strNazwa = itemT.Nazwa
                Case enuTryb.ComboboxWithCheckbox
                    imgObrazek = Nothing
                    ' The ComboBoxEdit flag marks the edit area; without it, the call is for a row
                    ' in the drop-down list.
                    If (e.State And DrawItemState.ComboBoxEdit) = 0 Then
                        intCheckboxState = itemT.aapCheckboxState
                        strNazwa = itemT.Nazwa
                    Else
                        ' The edit-area summary works as follows: no checked items shows a fixed
                        ' prompt; one checked item shows that item's name; two or more show the
                        ' name of the row being drawn with a checked state.
                        Select Case Items.aafCountChecked
                            Case Is = 0
                                strNazwa = "wybierz element"
                                intCheckboxState = CheckState.Unchecked
                            Case Is = 1
                                For intI As Integer = 0 To Items.Count - 1
                                    Dim itemI As clsComboBoxItem = Items.Item(intI)
                                    If itemI.aapCheckboxState = CheckState.Checked Then
                                        intCheckboxState = CheckState.Checked
                                        strNazwa = itemI.Nazwa
                                        Exit For
                                    End If
                                Next
                            Case Else
                                intCheckboxState = CheckState.Checked
                                strNazwa = itemT.Nazwa
                        End Select
                    End If
            End Select

            Dim penObwodka As Pen = Nothing
            Dim penOdznaczony As Pen = Nothing
            Dim brTekst As Brush = Nothing

            ' A disabled state takes precedence, giving gray pens and text and a grayscale image.
            ' Next comes a checked item in checkbox mode, which gets a green tick pen. Otherwise
            ' the text uses the item's own brush, or e.ForeColor if it has none.
            If (e.State And DrawItemState.Disabled) Then
                penObwodka = New Pen(Brushes.LightGray, 1)
                penOdznaczony = New Pen(Brushes.LightGray, 4)
                penOdznaczony.SetLineCap(startCap:=Drawing2D.LineCap.Round, endCap:=Drawing2D.LineCap.Round, dashCap:=Drawing2D.DashCap.Round)
                penOdznaczony.EndCap = Drawing2D.LineCap.Round
                penOdznaczony.LineJoin = Drawing2D.LineJoin.Round
                brTekst = New Drawing.SolidBrush(color:=SystemColors.GrayText)
                If Not IsNothing(imgObrazek) Then
                    imgObrazek = gP.aafImageConvertToGrayScale(imgObrazek)
                End If
            ElseIf aapTryb = enuTryb.ComboboxWithCheckbox AndAlso intCheckboxState = CheckState.Checked Then
                penObwodka = New Pen(Brushes.Gray, 1)
                penOdznaczony = New Pen(Brushes.Green, 4)
                penOdznaczony.SetLineCap(startCap:=Drawing2D.LineCap.Round, endCap:=Drawing2D.LineCap.Round, dashCap:=Drawing2D.DashCap.Round)
                penOdznaczony.EndCap = Drawing2D.LineCap.Round
                penOdznaczony.LineJoin = Drawing2D.LineJoin.Round
                brTekst = penOdznaczony.Brush
            ElseIf Not IsNothing(itemT.aapForeBrush) Then
                brTekst = itemT.aapForeBrush
            Else
                brTekst = New Drawing.SolidBrush(color:=e.ForeColor)
            End If
            ' The fill rectangle extends one pixel above and below the item bounds, so adjacent
            ' rows leave no gap.
            Dim rfControl As Rectangle = New Rectangle(x:=e.Bounds.Left, y:=e.Bounds.Top - 1, width:=e.Bounds.Width, height:=e.Bounds.Height + 2)
            Dim brControl As Brush = Nothing
            ' Without an item brush, the control BackColor is painted first and DrawBackground
            ' then adds the standard selection look.
            If IsNothing(itemT.aapBackBrush) Then
                brControl = New Drawing.SolidBrush(color:=CType(IIf((e.State = DrawItemState.HotLight), SystemColors.MenuHighlight, BackColor), Drawing.Color))
                Using brTlo As New Drawing.SolidBrush(color:=BackColor)
                    Call gP.aafFillRectangle(brTlo, rfControl)
                End Using
                Call e.DrawBackground()
            Else
                Call e.DrawBackground()
                ' An item brush covers the background only while the row is not selected, so the
                ' selection highlight from DrawBackground stays visible.
                If (e.State And DrawItemState.Selected) = 0 Then Call gP.aafFillRectangle(itemT.aapBackBrush, rfControl)
            End If

            ' Padding is 20% of the row height, rounded up. For example, a height of 17 gives 3.4,
            ' which rounds up to 4.
            Dim intTextOffsetY As Integer = CInt(Math.Ceiling(0.2 * e.Bounds.Height))

            Dim rfCheckbox As Rectangle = New Rectangle(x:=e.Bounds.Left, y:=e.Bounds.Top, width:=0, height:=0)
            If aapTryb = enuTryb.ComboboxWithCheckbox Then
                ' The check box is a square 4 pixels shorter than the row, centred vertically. For
                ' a 17-pixel row it is 13 wide, with its top 2 pixels below the row top.
                Dim intCheckboxWidth As Integer = e.Bounds.Height - 4
                rfCheckbox = New Rectangle(x:=e.Bounds.Left + intTextOffsetY, y:=e.Bounds.Top + (e.Bounds.Height - intCheckboxWidth) \ 2, width:=intCheckboxWidth, height:=intCheckboxWidth)

                ' In the edit area, an image chosen by the checked count replaces the tick mark.
                If (e.State And DrawItemState.ComboBoxEdit) Then
                    Select Case Items.aafCountChecked
                        Case Is = 0
                            If Not IsNothing(aapObrazekSelected0) Then Call gP.aafDrawImageUnscaled(aapObrazekSelected0, rfCheckbox)
                        Case Is = 1
                            If Not IsNothing(aapObrazekSelected1) Then Call gP.aafDrawImageUnscaled(aapObrazekSelected1, rfCheckbox)
                        Case Else
                            If Not IsNothing(aapObrazekSelected2) Then Call gP.aafDrawImageUnscaled(aapObrazekSelected2, rfCheckbox)
                    End Select
                Else 'dla item
                    Select Case intCheckboxState
                        Case Is = CheckState.Checked
                            ' The tick is drawn in two strokes. The first runs from 4 pixels in at
                            ' mid-height down to a point a quarter of the width further right, 4
                            ' pixels above the bottom. The second rises from there to 4 pixels
                            ' inside the top-right corner. With width 13, the quarter step is 13\4
                            ' = 3.
                            Call gP.aafDrawLine(penOdznaczony, CType(rfCheckbox.Left + 4, Single), CType(rfCheckbox.Top + rfCheckbox.Height \ 2, Single), _
                                                CType(rfCheckbox.Left + 4 + rfCheckbox.Width \ 4, Single), CType(rfCheckbox.Bottom - 4, Single))
                            Call gP.aafDrawLine(penOdznaczony, CType(rfCheckbox.Left + 4 + rfCheckbox.Width \ 4, Single), CType(rfCheckbox.Bottom - 4, Single), _
                                                CType(rfCheckbox.Right - 4, Single), CType(rfCheckbox.Top + 4, Single))
                        ' An indeterminate state shows a light blue filled box with a border,
                        ' while an unchecked state draws nothing.
                        Case Is = CheckState.Indeterminate
                            Call gP.aafFillRectangle(Brushes.LightBlue, rfCheckbox)
                            Call gP.aafDrawRectangle(If(penObwodka, Pens.Gray), rfCheckbox)
                    End Select
                End If
            End If

            ' An image column is reserved only when the first item has an image. Its width equals
            ' the row height, so text lines up even for items without an image. Otherwise the
            ' column has zero width.
            Dim rfImge As Rectangle = New Rectangle(x:=rfCheckbox.Right + IIf(rfCheckbox.Width = 0, 0, intTextOffsetY), y:=e.Bounds.Top, width:=0, height:=0)
            If Items.Count > 0 AndAlso Not IsNothing(Items.Item(0).aapObrazek) Then
                rfImge = New Rectangle(x:=rfCheckbox.Right + IIf(rfCheckbox.Width = 0, 0, intTextOffsetY), y:=e.Bounds.Top, width:=e.Bounds.Height, height:=e.Bounds.Height)
                If Not IsNothing(imgObrazek) Then
                    ' The image is drawn at its natural size, centred vertically in the column and
                    ' aligned to its left edge.
                    Dim rf As Rectangle = New Rectangle(rfImge.Left, rfImge.Top + (rfImge.Height - imgObrazek.Height) \ 2, imgObrazek.Width, imgObrazek.Height)
                    Call gP.aafDrawImageUnscaled(imgObrazek, rf)
                    rf = Nothing
                End If
            End If
            ' Text starts one padding past the image column and runs to the right edge of the row.
            Dim rfTekst As Rectangle = New Rectangle(x:=rfImge.Right + intTextOffsetY, y:=e.Bounds.Top, width:=e.Bounds.Width - rfImge.Right - intTextOffsetY, height:=e.Bounds.Height)

            Call gP.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, strNazwa, rfTekst, ContentAlignment.MiddleLeft, True, e.Font, brTekst, "", False, "", "")

            If (e.State And DrawItemState.Focus) Then e.DrawFocusRectangle()

            If penObwodka IsNot Nothing Then penObwodka.Dispose()
            If penOdznaczony IsNot Nothing Then penOdznaczony.Dispose()
            If brControl IsNot Nothing Then brControl.Dispose()
            ' The item's own ForeBrush belongs to the item and is reused on every paint, so it is
            ' not disposed here.
            If brTekst IsNot Nothing AndAlso brTekst IsNot itemT.aapForeBrush Then brTekst.Dispose()
            penObwodka = Nothing
            penOdznaczony = Nothing
            rfCheckbox = Nothing
            rfImge = Nothing
            rfTekst = Nothing
            brTekst = Nothing
            gP = Nothing
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ctrComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MyBase.SelectedIndexChanged
        Try
            ' In checkbox mode, choosing a row flips that item between checked and unchecked, and
            ' an indeterminate item becomes checked.
            If SelectedIndex > -1 AndAlso aapTryb = enuTryb.ComboboxWithCheckbox Then
                Dim itemT As clsComboBoxItem = Items.Item(SelectedIndex)
                If itemT.aapCheckboxState = CheckState.Checked Then
                    itemT.aapCheckboxState = CheckState.Unchecked
                Else
                    itemT.aapCheckboxState = CheckState.Checked
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class

''' <summary>
''' Wraps a ComboBox's own item list so that callers work with clsComboBoxItem values instead of
''' plain objects.
''' </summary>
Public Class clsComboboxItems
    Private mOwner As ComboBox
    'Declare a new Delegate type:
    Public Delegate Function aafAddCallback(ByVal Item As clsComboBoxItem) As Integer

    Friend Sub New(ByVal Owner As System.Windows.Forms.ComboBox)
        mOwner = Owner
    End Sub

    Friend Sub Clear()
        mOwner.Items.Clear()
    End Sub

    Friend Function Add(ByVal Item As clsComboBoxItem) As Integer
        ' A call from a non-UI thread is re-invoked on the owner's thread, and the index returned
        ' by the base Add is passed back through Invoke.
        If mOwner.InvokeRequired Then
            ' Create an instance of the Delegate type defined above:
            Dim I As New aafAddCallback(AddressOf Add)
            Add = CInt(mOwner.Invoke(I, New Object() {Item}))
        Else
            Add = mOwner.Items.Add(Item)
        End If
    End Function
    Friend ReadOnly Property Count
        Get
            Return mOwner.Items.Count
        End Get
    End Property
    Friend ReadOnly Property aafCountChecked As Integer
        Get
            Dim intCheckedCountT As Integer = 0
            Dim itemT As clsComboBoxItem
            ' Counts by scanning every item, so the cost grows with the list size. Every item must
            ' be a clsComboBoxItem.
            For intI As Integer = 0 To mOwner.Items.Count - 1
                itemT = mOwner.Items.Item(intI)
                If itemT.aapCheckboxState = CheckState.Checked Then intCheckedCountT = intCheckedCountT + 1
            Next
            Return intCheckedCountT
        End Get
    End Property
    Friend Default ReadOnly Property Item(ByVal index As Integer) As clsComboBoxItem
        Get
            ' DirectCast throws if the stored item is not a clsComboBoxItem.
            Return DirectCast(mOwner.Items.Item(index:=index), clsComboBoxItem)
        End Get
    End Property
    ''' <summary>
    ''' Returns the first item whose ID equals the given number, or Nothing when none matches.
    ''' </summary>
    Public ReadOnly Property ItemById(ByVal ID As Integer) As clsComboBoxItem
        Get
            Dim itemT As clsComboBoxItem = Nothing
            For intI As Integer = 0 To Count - 1
                If DirectCast(mOwner.Items.Item(index:=intI), clsComboBoxItem).ID = ID Then
                    itemT = DirectCast(mOwner.Items.Item(index:=intI), clsComboBoxItem)
                    Exit For
                End If
            Next
            Return itemT
        End Get
    End Property

    Public ReadOnly Property aapItemsChecked As clsComboboxItems
        Get
            ' Each read builds a new wrapper over a separate, detached ComboBox. The result is a
            ' snapshot: adding to it does not change this list, though the item objects themselves
            ' are shared.
            aapItemsChecked = New clsComboboxItems(New ComboBox)
            Dim itemT As clsComboBoxItem
            For intI As Integer = 0 To Count - 1
                itemT = DirectCast(mOwner.Items.Item(index:=intI), clsComboBoxItem)
                If itemT.aapCheckboxState = CheckState.Checked Then aapItemsChecked.Add(itemT)
            Next
        End Get
    End Property

End Class
''' <summary>
''' The ID, name, image and brushes are fixed at construction, and only the check state can change
''' later.
''' </summary>
Public Class clsComboBoxItem
    Friend ReadOnly ID As Object
    Friend ReadOnly Nazwa As String
    Friend ReadOnly aapObrazek As Image = Nothing
    Friend ReadOnly aapBackBrush As Brush = Nothing
    Friend ReadOnly aapForeBrush As Brush = Nothing
    Friend Property aapCheckboxState As CheckState
    Sub New(intCheckboxState As CheckState, objID As Object, strNazwa As String, Optional imgObrazek As Image = Nothing, Optional brBackBrush As Brush = Nothing, Optional brForeBrush As Brush = Nothing)
        aapCheckboxState = intCheckboxState
        ID = objID
        Nazwa = strNazwa
        aapObrazek = imgObrazek
        aapBackBrush = brBackBrush
        aapForeBrush = brForeBrush
    End Sub
    ''' <summary>
    ''' The ComboBox uses ToString for an item's default text, so the name shows wherever the
    ''' control formats the item itself.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Nazwa
    End Function
End Class
