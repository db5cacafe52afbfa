<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorRejentaOplSad
    Inherits PelbeTor.ctrKalkulatorRejentaBase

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
        Me.pnlNaglowek = New System.Windows.Forms.Panel
        Me.grpOplSadowa = New PelbeTor.ctrGroupBox2
        Me.num200 = New System.Windows.Forms.NumericUpDown
        Me.numKwota = New System.Windows.Forms.NumericUpDown
        Me.lbl1000zl = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.num100 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.num50 = New System.Windows.Forms.NumericUpDown
        Me.num150 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.num60 = New System.Windows.Forms.NumericUpDown
        Me.num75 = New System.Windows.Forms.NumericUpDown
        Me.lbl200zl = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtNetto = New System.Windows.Forms.TextBox
        Me.pnlNaglowek.SuspendLayout()
        CType(Me.num200, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKwota, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.num100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num150, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num75, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNaglowek
        '
        Me.pnlNaglowek.Controls.Add(Me.grpOplSadowa)
        Me.pnlNaglowek.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowek.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowek.Name = "pnlNaglowek"
        Me.pnlNaglowek.Size = New System.Drawing.Size(818, 22)
        Me.pnlNaglowek.TabIndex = 0
        '
        'grpOplSadowa
        '
        Me.grpOplSadowa.aapLiniaGrubosc = 1.0!
        Me.grpOplSadowa.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpOplSadowa.aapTekst = "OPŁATA SĄDOWA"
        Me.grpOplSadowa.BackColor = System.Drawing.Color.Transparent
        Me.grpOplSadowa.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpOplSadowa.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpOplSadowa.Location = New System.Drawing.Point(3, 3)
        Me.grpOplSadowa.Name = "grpOplSadowa"
        Me.grpOplSadowa.Size = New System.Drawing.Size(812, 15)
        Me.grpOplSadowa.TabIndex = 0
        Me.grpOplSadowa.TabStop = False
        '
        'num200
        '
        Me.num200.Location = New System.Drawing.Point(16, 16)
        Me.num200.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num200.Name = "num200"
        Me.num200.Size = New System.Drawing.Size(42, 20)
        Me.num200.TabIndex = 0
        '
        'numKwota
        '
        Me.numKwota.DecimalPlaces = 2
        Me.numKwota.Location = New System.Drawing.Point(255, 42)
        Me.numKwota.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.numKwota.Name = "numKwota"
        Me.numKwota.Size = New System.Drawing.Size(140, 20)
        Me.numKwota.TabIndex = 13
        Me.numKwota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numKwota.ThousandsSeparator = True
        '
        'lbl1000zl
        '
        Me.lbl1000zl.AutoSize = True
        Me.lbl1000zl.Location = New System.Drawing.Point(61, 19)
        Me.lbl1000zl.Name = "lbl1000zl"
        Me.lbl1000zl.Size = New System.Drawing.Size(45, 13)
        Me.lbl1000zl.TabIndex = 1
        Me.lbl1000zl.Text = "x 200 zł"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.num200)
        Me.pnlMain.Controls.Add(Me.numKwota)
        Me.pnlMain.Controls.Add(Me.lbl1000zl)
        Me.pnlMain.Controls.Add(Me.Label5)
        Me.pnlMain.Controls.Add(Me.num100)
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.num50)
        Me.pnlMain.Controls.Add(Me.num150)
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.num60)
        Me.pnlMain.Controls.Add(Me.num75)
        Me.pnlMain.Controls.Add(Me.lbl200zl)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(105, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(414, 77)
        Me.pnlMain.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(210, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "kwota:"
        '
        'num100
        '
        Me.num100.Location = New System.Drawing.Point(116, 16)
        Me.num100.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num100.Name = "num100"
        Me.num100.Size = New System.Drawing.Size(42, 20)
        Me.num100.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(161, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "x 50 zł"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(161, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "x 100 zł"
        '
        'num50
        '
        Me.num50.Location = New System.Drawing.Point(116, 42)
        Me.num50.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num50.Name = "num50"
        Me.num50.Size = New System.Drawing.Size(42, 20)
        Me.num50.TabIndex = 10
        '
        'num150
        '
        Me.num150.Location = New System.Drawing.Point(213, 16)
        Me.num150.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num150.Name = "num150"
        Me.num150.Size = New System.Drawing.Size(42, 20)
        Me.num150.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(61, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "x 60 zł"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(259, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "x 150 zł"
        '
        'num60
        '
        Me.num60.Location = New System.Drawing.Point(16, 42)
        Me.num60.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num60.Name = "num60"
        Me.num60.Size = New System.Drawing.Size(42, 20)
        Me.num60.TabIndex = 8
        '
        'num75
        '
        Me.num75.Location = New System.Drawing.Point(310, 16)
        Me.num75.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num75.Name = "num75"
        Me.num75.Size = New System.Drawing.Size(42, 20)
        Me.num75.TabIndex = 6
        '
        'lbl200zl
        '
        Me.lbl200zl.AutoSize = True
        Me.lbl200zl.Location = New System.Drawing.Point(356, 18)
        Me.lbl200zl.Name = "lbl200zl"
        Me.lbl200zl.Size = New System.Drawing.Size(39, 13)
        Me.lbl200zl.TabIndex = 7
        Me.lbl200zl.Text = "x 75 zł"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 420.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 98.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlMain, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNetto, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 22)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(818, 85)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtNetto
        '
        Me.txtNetto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNetto.Enabled = False
        Me.txtNetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtNetto.Location = New System.Drawing.Point(526, 4)
        Me.txtNetto.Multiline = True
        Me.txtNetto.Name = "txtNetto"
        Me.txtNetto.Size = New System.Drawing.Size(94, 77)
        Me.txtNetto.TabIndex = 1
        Me.txtNetto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrKalkulatorRejentaOplSad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlNaglowek)
        Me.Name = "ctrKalkulatorRejentaOplSad"
        Me.Size = New System.Drawing.Size(818, 107)
        Me.pnlNaglowek.ResumeLayout(False)
        CType(Me.num200, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKwota, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.num100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num75, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNaglowek As System.Windows.Forms.Panel
    Friend WithEvents grpOplSadowa As PelbeTor.ctrGroupBox2
    Friend WithEvents num200 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numKwota As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl1000zl As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num100 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents num50 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num150 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents num60 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num75 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl200zl As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtNetto As System.Windows.Forms.TextBox

End Class
