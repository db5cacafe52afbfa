<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdytorTekstowNietypoweLitery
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
        Me.pnlDane = New System.Windows.Forms.Panel()
        Me.lblLitera = New System.Windows.Forms.Label()
        Me.cmbLitery = New System.Windows.Forms.ComboBox()
        Me.ctrToolbar = New PelbeTor.ctrToolbar()
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.pnlDane.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDane
        '
        Me.pnlDane.Controls.Add(Me.lblLitera)
        Me.pnlDane.Controls.Add(Me.cmbLitery)
        Me.pnlDane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDane.Location = New System.Drawing.Point(0, 70)
        Me.pnlDane.Name = "pnlDane"
        Me.pnlDane.Size = New System.Drawing.Size(341, 63)
        Me.pnlDane.TabIndex = 2
        '
        'lblLitera
        '
        Me.lblLitera.AutoSize = True
        Me.lblLitera.Location = New System.Drawing.Point(12, 27)
        Me.lblLitera.Name = "lblLitera"
        Me.lblLitera.Size = New System.Drawing.Size(36, 13)
        Me.lblLitera.TabIndex = 0
        Me.lblLitera.Text = "Litera:"
        '
        'cmbLitery
        '
        Me.cmbLitery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLitery.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbLitery.FormattingEnabled = True
        Me.cmbLitery.Location = New System.Drawing.Point(88, 15)
        Me.cmbLitery.Name = "cmbLitery"
        Me.cmbLitery.Size = New System.Drawing.Size(240, 33)
        Me.cmbLitery.TabIndex = 1
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(341, 70)
        Me.ctrToolbar.TabIndex = 0
        '
        'frmEdytorTekstowNietypoweLitery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 133)
        Me.Controls.Add(Me.pnlDane)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdytorTekstowNietypoweLitery"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEdytorTekstowLitery"
        Me.pnlDane.ResumeLayout(False)
        Me.pnlDane.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctrToolTipNew As ctrToolTipNew
    Friend WithEvents pnlDane As System.Windows.Forms.Panel
    Friend WithEvents ctrToolbar As ctrToolbar
    Friend WithEvents cmbLitery As System.Windows.Forms.ComboBox
    Friend WithEvents lblLitera As System.Windows.Forms.Label
End Class
