<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdytorTekstowRozwiniecia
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
        Me.txtLiczba = New System.Windows.Forms.TextBox
        Me.lblLiczba = New System.Windows.Forms.Label
        Me.lblPrzypadek = New System.Windows.Forms.Label
        Me.lblTyp = New System.Windows.Forms.Label
        Me.pnlDane = New System.Windows.Forms.Panel
        Me.dtData = New System.Windows.Forms.DateTimePicker
        Me.cmbTyp = New PelbeTor.ctrComboBox
        Me.cmbPrzypadek = New PelbeTor.ctrComboBox
        Me.ctrToolbar = New PelbeTor.ctrToolbar
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.pnlDane.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLiczba
        '
        Me.txtLiczba.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtLiczba.Location = New System.Drawing.Point(32, 27)
        Me.txtLiczba.Name = "txtLiczba"
        Me.txtLiczba.Size = New System.Drawing.Size(371, 31)
        Me.txtLiczba.TabIndex = 7
        '
        'lblLiczba
        '
        Me.lblLiczba.AutoSize = True
        Me.lblLiczba.Location = New System.Drawing.Point(12, 9)
        Me.lblLiczba.Name = "lblLiczba"
        Me.lblLiczba.Size = New System.Drawing.Size(41, 13)
        Me.lblLiczba.TabIndex = 0
        Me.lblLiczba.Text = "Liczba:"
        '
        'lblPrzypadek
        '
        Me.lblPrzypadek.AutoSize = True
        Me.lblPrzypadek.Location = New System.Drawing.Point(12, 74)
        Me.lblPrzypadek.Name = "lblPrzypadek"
        Me.lblPrzypadek.Size = New System.Drawing.Size(60, 13)
        Me.lblPrzypadek.TabIndex = 2
        Me.lblPrzypadek.Text = "Przypadek:"
        '
        'lblTyp
        '
        Me.lblTyp.AutoSize = True
        Me.lblTyp.Location = New System.Drawing.Point(12, 131)
        Me.lblTyp.Name = "lblTyp"
        Me.lblTyp.Size = New System.Drawing.Size(28, 13)
        Me.lblTyp.TabIndex = 4
        Me.lblTyp.Text = "Typ:"
        '
        'pnlDane
        '
        Me.pnlDane.Controls.Add(Me.dtData)
        Me.pnlDane.Controls.Add(Me.cmbTyp)
        Me.pnlDane.Controls.Add(Me.cmbPrzypadek)
        Me.pnlDane.Controls.Add(Me.lblLiczba)
        Me.pnlDane.Controls.Add(Me.lblTyp)
        Me.pnlDane.Controls.Add(Me.lblPrzypadek)
        Me.pnlDane.Controls.Add(Me.txtLiczba)
        Me.pnlDane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDane.Location = New System.Drawing.Point(0, 70)
        Me.pnlDane.Name = "pnlDane"
        Me.pnlDane.Size = New System.Drawing.Size(415, 191)
        Me.pnlDane.TabIndex = 1
        '
        'dtData
        '
        Me.dtData.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtData.Location = New System.Drawing.Point(32, 27)
        Me.dtData.Name = "dtData"
        Me.dtData.Size = New System.Drawing.Size(371, 31)
        Me.dtData.TabIndex = 1
        Me.dtData.Visible = False
        '
        'cmbTyp
        '
        Me.cmbTyp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbTyp.FormattingEnabled = True
        Me.cmbTyp.Location = New System.Drawing.Point(32, 147)
        Me.cmbTyp.Name = "cmbTyp"
        Me.cmbTyp.Size = New System.Drawing.Size(371, 32)
        Me.cmbTyp.TabIndex = 5
        '
        'cmbPrzypadek
        '
        Me.cmbPrzypadek.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrzypadek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrzypadek.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPrzypadek.FormattingEnabled = True
        Me.cmbPrzypadek.Location = New System.Drawing.Point(32, 90)
        Me.cmbPrzypadek.Name = "cmbPrzypadek"
        Me.cmbPrzypadek.Size = New System.Drawing.Size(371, 32)
        Me.cmbPrzypadek.TabIndex = 3
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(415, 70)
        Me.ctrToolbar.TabIndex = 0
        '
        'frmEdytorTekstowRozwiniecia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 261)
        Me.Controls.Add(Me.pnlDane)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdytorTekstowRozwiniecia"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEdytorTekstowRozwiniecia"
        Me.pnlDane.ResumeLayout(False)
        Me.pnlDane.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctrToolbar As PelbeTor.ctrToolbar
    Friend WithEvents txtLiczba As System.Windows.Forms.TextBox
    Friend WithEvents lblLiczba As System.Windows.Forms.Label
    Friend WithEvents lblPrzypadek As System.Windows.Forms.Label
    Friend WithEvents lblTyp As System.Windows.Forms.Label
    Friend WithEvents ctrToolTipNew As PelbeTor.ctrToolTipNew
    Friend WithEvents pnlDane As System.Windows.Forms.Panel
    Friend WithEvents cmbPrzypadek As PelbeTor.ctrComboBox
    Friend WithEvents cmbTyp As PelbeTor.ctrComboBox
    Friend WithEvents dtData As System.Windows.Forms.DateTimePicker
End Class
