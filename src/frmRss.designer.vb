<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRss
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
        Me.ctrRss = New PelbeTor.ctrRss()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuKonfiguracja = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbDzial = New PelbeTor.ctrComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctrRss
        '
        Me.ctrRss.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrRss.Location = New System.Drawing.Point(0, 24)
        Me.ctrRss.Name = "ctrRss"
        Me.ctrRss.Size = New System.Drawing.Size(517, 487)
        Me.ctrRss.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKonfiguracja})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(517, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuKonfiguracja
        '
        Me.mnuKonfiguracja.Name = "mnuKonfiguracja"
        Me.mnuKonfiguracja.Size = New System.Drawing.Size(86, 20)
        Me.mnuKonfiguracja.Text = "Konfiguracja"
        '
        'cmbDzial
        '
        Me.cmbDzial.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDzial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDzial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbDzial.FormattingEnabled = True
        Me.cmbDzial.Location = New System.Drawing.Point(147, 1)
        Me.cmbDzial.Name = "cmbDzial"
        Me.cmbDzial.Size = New System.Drawing.Size(150, 21)
        Me.cmbDzial.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(93, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Działy:"
        '
        'frmRss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(517, 511)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbDzial)
        Me.Controls.Add(Me.ctrRss)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "frmStart"
        Me.Text = "QuaviRel"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctrRss As PelbeTor.ctrRss
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuKonfiguracja As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbDzial As ctrComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
