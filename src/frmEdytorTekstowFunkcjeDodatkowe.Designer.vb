<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdytorTekstowFunkcjeDodatkowe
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
        Me.components = New System.ComponentModel.Container
        Me.pnlDane = New System.Windows.Forms.Panel
        Me.txtOpis = New System.Windows.Forms.TextBox
        Me.cmbFunkcja = New PelbeTor.ctrComboBox
        Me.lblOpis = New System.Windows.Forms.Label
        Me.lblFunkcja = New System.Windows.Forms.Label
        Me.ctrToolbar = New PelbeTor.ctrToolbar
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.CtrToolTipNew1 = New PelbeTor.ctrToolTipNew(Me.components)
        Me.pnlDane.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDane
        '
        Me.pnlDane.Controls.Add(Me.txtOpis)
        Me.pnlDane.Controls.Add(Me.cmbFunkcja)
        Me.pnlDane.Controls.Add(Me.lblOpis)
        Me.pnlDane.Controls.Add(Me.lblFunkcja)
        Me.pnlDane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDane.Location = New System.Drawing.Point(0, 70)
        Me.pnlDane.Name = "pnlDane"
        Me.pnlDane.Size = New System.Drawing.Size(422, 230)
        Me.pnlDane.TabIndex = 2
        '
        'txtOpis
        '
        Me.txtOpis.BackColor = System.Drawing.SystemColors.Info
        Me.txtOpis.Location = New System.Drawing.Point(26, 85)
        Me.txtOpis.Multiline = True
        Me.txtOpis.Name = "txtOpis"
        Me.txtOpis.Size = New System.Drawing.Size(384, 134)
        Me.txtOpis.TabIndex = 3
        '
        'cmbFunkcja
        '
        Me.cmbFunkcja.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunkcja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunkcja.FormattingEnabled = True
        Me.cmbFunkcja.Location = New System.Drawing.Point(26, 25)
        Me.cmbFunkcja.Name = "cmbFunkcja"
        Me.cmbFunkcja.Size = New System.Drawing.Size(384, 21)
        Me.cmbFunkcja.TabIndex = 1
        '
        'lblOpis
        '
        Me.lblOpis.AutoSize = True
        Me.lblOpis.Location = New System.Drawing.Point(12, 69)
        Me.lblOpis.Name = "lblOpis"
        Me.lblOpis.Size = New System.Drawing.Size(31, 13)
        Me.lblOpis.TabIndex = 2
        Me.lblOpis.Text = "Opis:"
        '
        'lblFunkcja
        '
        Me.lblFunkcja.AutoSize = True
        Me.lblFunkcja.Location = New System.Drawing.Point(12, 9)
        Me.lblFunkcja.Name = "lblFunkcja"
        Me.lblFunkcja.Size = New System.Drawing.Size(86, 13)
        Me.lblFunkcja.TabIndex = 0
        Me.lblFunkcja.Text = "Wybierz funkcję:"
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(422, 70)
        Me.ctrToolbar.TabIndex = 0
        '
        'frmEdytorTekstowFunkcjeDodatkowe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 300)
        Me.Controls.Add(Me.pnlDane)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdytorTekstowFunkcjeDodatkowe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEdytorTekstowFunkcje"
        Me.pnlDane.ResumeLayout(False)
        Me.pnlDane.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctrToolTipNew As PelbeTor.ctrToolTipNew
    Friend WithEvents pnlDane As System.Windows.Forms.Panel
    Friend WithEvents ctrToolbar As PelbeTor.ctrToolbar
    Friend WithEvents CtrToolTipNew1 As PelbeTor.ctrToolTipNew
    Friend WithEvents txtOpis As System.Windows.Forms.TextBox
    Friend WithEvents cmbFunkcja As PelbeTor.ctrComboBox
    Friend WithEvents lblOpis As System.Windows.Forms.Label
    Friend WithEvents lblFunkcja As System.Windows.Forms.Label
End Class
