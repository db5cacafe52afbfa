<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKalkulatorPeselNipRegonIban
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctrToolbar = New PelbeTor.ctrToolbar()
        Me.ctrKalkulatorPeselNipRegonIban = New PelbeTor.ctrKalkulatorPeselNipRegonIban()
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.SuspendLayout()
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(531, 70)
        Me.ctrToolbar.TabIndex = 3
        '
        'ctrKalkulatorPeselNipRegonIban
        '
        Me.ctrKalkulatorPeselNipRegonIban.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrKalkulatorPeselNipRegonIban.Location = New System.Drawing.Point(0, 70)
        Me.ctrKalkulatorPeselNipRegonIban.Name = "ctrKalkulatorPeselNipRegonIban"
        Me.ctrKalkulatorPeselNipRegonIban.Size = New System.Drawing.Size(531, 137)
        Me.ctrKalkulatorPeselNipRegonIban.TabIndex = 5
        '
        'frmKalkulatorPeselNipRegonIban
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(531, 209)
        Me.Controls.Add(Me.ctrKalkulatorPeselNipRegonIban)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKalkulatorPeselNipRegonIban"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmKalkulatorPeselNipRegonIban"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctrToolbar As PelbeTor.ctrToolbar
    Friend WithEvents ctrKalkulatorPeselNipRegonIban As PelbeTor.ctrKalkulatorPeselNipRegonIban
    Friend WithEvents ctrToolTipNew As PelbeTor.ctrToolTipNew
End Class
