''' <summary>
''' A modal dialog for editing a filter string: the constructor stores the starting text, Load puts
''' it in the text box, and OK or Clear save the trimmed text before closing with OK. Cancel closes
''' without touching the stored value, so callers read aapFiltr after the dialog closes.
''' </summary>
Public Class ctrDatagridFiltrEdytor

    Private _mstrFiltr As String = ""

    Friend ReadOnly Property aapFiltr As String
        Get
            Return _mstrFiltr
        End Get
    End Property

    Public Sub New(ByVal strFiltr As String)
        InitializeComponent()
        _mstrFiltr = strFiltr
    End Sub

    Private Sub ctrDatagridFiltrEdytor_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.txtFiltr.Text = _mstrFiltr
    End Sub

    Private Sub ctrDatagridFiltrEdytor_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        txtFiltr.Focus()
    End Sub

    Private Sub cbtOK_Click(sender As Object, e As System.EventArgs) Handles cbtOK.Click
        Me._mstrFiltr = txtFiltr.Text.Trim()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cbtClear_Click(sender As Object, e As System.EventArgs) Handles cbtClear.Click
        txtFiltr.Text = ""
        ' Clearing gives the caller an empty string with an OK result, so the filter is removed
        ' rather than kept.
        Me._mstrFiltr = txtFiltr.Text.Trim()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cbtAnuluj_Click(sender As Object, e As System.EventArgs) Handles cbtAnuluj.Click
        ' The stored filter still holds the constructor's value, so aapFiltr returns the original
        ' text.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As Keys) As Boolean
        Dim ret As Boolean = False
        Select Case keyData

            ' Enter and Ctrl+Enter are caught before the focused control sees them, so both
            ' confirm the dialog.
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter
                cbtOK_Click(Me, New System.EventArgs())
                ret = True

            Case System.Windows.Forms.Keys.Escape
                cbtAnuluj_Click(Me, New System.EventArgs())
                ret = True

        End Select
        Return ret
    End Function

End Class
