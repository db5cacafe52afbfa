<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorRejentaWypisy
    Inherits ctrKalkulatorRejentaBase

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlNaglowek = New System.Windows.Forms.Panel
        Me.CtrGroupBox21 = New PelbeTor.ctrGroupBox2
        Me.txtVat = New System.Windows.Forms.TextBox
        Me.numIloscStron = New System.Windows.Forms.NumericUpDown
        Me.txtKwota = New System.Windows.Forms.TextBox
        Me.tbMain = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.numIloscSzt = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBrutto = New System.Windows.Forms.TextBox
        Me.pnlNaglowek.SuspendLayout()
        CType(Me.numIloscStron, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.numIloscSzt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlNaglowek
        '
        Me.pnlNaglowek.Controls.Add(Me.CtrGroupBox21)
        Me.pnlNaglowek.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowek.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowek.Name = "pnlNaglowek"
        Me.pnlNaglowek.Size = New System.Drawing.Size(818, 22)
        Me.pnlNaglowek.TabIndex = 0
        '
        'CtrGroupBox21
        '
        Me.CtrGroupBox21.aapLiniaGrubosc = 1.0!
        Me.CtrGroupBox21.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.CtrGroupBox21.aapTekst = "WYPISY"
        Me.CtrGroupBox21.BackColor = System.Drawing.Color.Transparent
        Me.CtrGroupBox21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CtrGroupBox21.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.CtrGroupBox21.Location = New System.Drawing.Point(3, 3)
        Me.CtrGroupBox21.Name = "CtrGroupBox21"
        Me.CtrGroupBox21.Size = New System.Drawing.Size(812, 15)
        Me.CtrGroupBox21.TabIndex = 0
        Me.CtrGroupBox21.TabStop = False
        '
        'txtVat
        '
        Me.txtVat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVat.Enabled = False
        Me.txtVat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtVat.Location = New System.Drawing.Point(627, 4)
        Me.txtVat.Multiline = True
        Me.txtVat.Name = "txtVat"
        Me.txtVat.Size = New System.Drawing.Size(94, 89)
        Me.txtVat.TabIndex = 2
        Me.txtVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numIloscStron
        '
        Me.numIloscStron.Location = New System.Drawing.Point(93, 38)
        Me.numIloscStron.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numIloscStron.Name = "numIloscStron"
        Me.numIloscStron.Size = New System.Drawing.Size(39, 20)
        Me.numIloscStron.TabIndex = 2
        Me.numIloscStron.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKwota
        '
        Me.txtKwota.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtKwota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtKwota.Enabled = False
        Me.txtKwota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKwota.Location = New System.Drawing.Point(526, 4)
        Me.txtKwota.Multiline = True
        Me.txtKwota.Name = "txtKwota"
        Me.txtKwota.Size = New System.Drawing.Size(94, 89)
        Me.txtKwota.TabIndex = 1
        Me.txtKwota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbMain
        '
        Me.tbMain.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tbMain.ColumnCount = 5
        Me.tbMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tbMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 420.0!))
        Me.tbMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tbMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tbMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.tbMain.Controls.Add(Me.txtVat, 3, 0)
        Me.tbMain.Controls.Add(Me.txtKwota, 2, 0)
        Me.tbMain.Controls.Add(Me.Panel1, 1, 0)
        Me.tbMain.Controls.Add(Me.txtBrutto, 4, 0)
        Me.tbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMain.Location = New System.Drawing.Point(0, 22)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.RowCount = 1
        Me.tbMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbMain.Size = New System.Drawing.Size(818, 97)
        Me.tbMain.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.numIloscStron)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.numIloscSzt)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(105, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 89)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(138, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "str."
        '
        'numIloscSzt
        '
        Me.numIloscSzt.Location = New System.Drawing.Point(11, 37)
        Me.numIloscSzt.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numIloscSzt.Name = "numIloscSzt"
        Me.numIloscSzt.Size = New System.Drawing.Size(39, 20)
        Me.numIloscSzt.TabIndex = 0
        Me.numIloscSzt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "szt. x"
        '
        'txtBrutto
        '
        Me.txtBrutto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBrutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBrutto.Enabled = False
        Me.txtBrutto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtBrutto.Location = New System.Drawing.Point(728, 4)
        Me.txtBrutto.Multiline = True
        Me.txtBrutto.Name = "txtBrutto"
        Me.txtBrutto.Size = New System.Drawing.Size(86, 89)
        Me.txtBrutto.TabIndex = 3
        Me.txtBrutto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrKalkulatorRejentaWypisy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.pnlNaglowek)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrKalkulatorRejentaWypisy"
        Me.Size = New System.Drawing.Size(818, 119)
        Me.pnlNaglowek.ResumeLayout(False)
        CType(Me.numIloscStron, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.numIloscSzt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNaglowek As System.Windows.Forms.Panel
    Friend WithEvents CtrGroupBox21 As PelbeTor.ctrGroupBox2
    Friend WithEvents txtVat As System.Windows.Forms.TextBox
    Friend WithEvents numIloscStron As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtKwota As System.Windows.Forms.TextBox
    Friend WithEvents tbMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numIloscSzt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBrutto As System.Windows.Forms.TextBox

End Class
