Public Class frmToolbarPanel
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal ctr As ctrToolbarPanelBase)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This adds the form's non-client size to the panel size, so the client area ends up
        ' exactly the size of the panel.
        Width = Width - ClientRectangle.Width + ctr.Width
        Height = Height - ClientRectangle.Height + ctr.Height
        ' The panel is docked only after the form has been sized, so it fills a client area that
        ' already matches its own size.
        ctr.Dock = DockStyle.Fill
        Me.Controls.Add(ctr)
    End Sub

    Private Sub frmToolbarPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim obj As Control = Me.Controls(0)
    End Sub
End Class
