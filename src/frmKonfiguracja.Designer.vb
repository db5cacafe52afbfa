<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonfiguracja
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKonfiguracja))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cbtOK = New System.Windows.Forms.ToolStripButton()
        Me.cbtAnuluj = New System.Windows.Forms.ToolStripButton()
        Me.lblWybierz = New System.Windows.Forms.Label()
        Me.cmbRIN = New PelbeTor.ctrComboBox()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbtOK, Me.cbtAnuluj})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(284, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "tbToolbar"
        '
        'cbtOK
        '
        Me.cbtOK.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cbtOK.Image = CType(resources.GetObject("cbtOK.Image"), System.Drawing.Image)
        Me.cbtOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cbtOK.Name = "cbtOK"
        Me.cbtOK.Size = New System.Drawing.Size(27, 22)
        Me.cbtOK.Text = "OK"
        '
        'cbtAnuluj
        '
        Me.cbtAnuluj.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cbtAnuluj.Image = CType(resources.GetObject("cbtAnuluj.Image"), System.Drawing.Image)
        Me.cbtAnuluj.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cbtAnuluj.Name = "cbtAnuluj"
        Me.cbtAnuluj.Size = New System.Drawing.Size(46, 22)
        Me.cbtAnuluj.Text = "Anuluj"
        '
        'lblWybierz
        '
        Me.lblWybierz.Location = New System.Drawing.Point(12, 48)
        Me.lblWybierz.Name = "lblWybierz"
        Me.lblWybierz.Size = New System.Drawing.Size(260, 33)
        Me.lblWybierz.TabIndex = 1
        Me.lblWybierz.Text = "Wybierz Radę Izby Notarialnej, do której należy kancelaria:"
        '
        'cmbRIN
        '
        Me.cmbRIN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRIN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRIN.FormattingEnabled = True
        Me.cmbRIN.Location = New System.Drawing.Point(12, 84)
        Me.cmbRIN.Name = "cmbRIN"
        Me.cmbRIN.Size = New System.Drawing.Size(260, 21)
        Me.cmbRIN.TabIndex = 2
        '
        'frmKonfiguracja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(284, 134)
        Me.Controls.Add(Me.cmbRIN)
        Me.Controls.Add(Me.lblWybierz)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKonfiguracja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmKonfiguracja"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cbtOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbtAnuluj As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblWybierz As System.Windows.Forms.Label
    Friend WithEvents cmbRIN As PelbeTor.ctrComboBox
End Class
