<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ctrKalkulatorRejentaTaksa
        Inherits ctrKalkulatorRejentaBase

        'UserControl overrides dispose to clean up the component list.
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
        Me.grpTaksa = New PelbeTor.ctrGroupBox2
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.txtKwotaProtestu = New System.Windows.Forms.TextBox
        Me.lblKwotaProtestu = New System.Windows.Forms.Label
        Me.lbl20zl = New System.Windows.Forms.Label
        Me.num20zl = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.num30zl = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.num40zl = New System.Windows.Forms.NumericUpDown
        Me.lbl50zl = New System.Windows.Forms.Label
        Me.num50zl = New System.Windows.Forms.NumericUpDown
        Me.lbl60zl = New System.Windows.Forms.Label
        Me.num60zl = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.num80zl = New System.Windows.Forms.NumericUpDown
        Me.lbl100zl = New System.Windows.Forms.Label
        Me.num100zl = New System.Windows.Forms.NumericUpDown
        Me.lbl150zl = New System.Windows.Forms.Label
        Me.num150zl = New System.Windows.Forms.NumericUpDown
        Me.lbl200zl = New System.Windows.Forms.Label
        Me.num200zl = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.num300zl = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.num600zl = New System.Windows.Forms.NumericUpDown
        Me.lbl1000zl = New System.Windows.Forms.Label
        Me.num1000zl = New System.Windows.Forms.NumericUpDown
        Me.chk1GrPodatkowa = New System.Windows.Forms.CheckBox
        Me.rbUlamekKwota = New System.Windows.Forms.RadioButton
        Me.rbUlamekDziesietna = New System.Windows.Forms.RadioButton
        Me.rbUlamekCwierc = New System.Windows.Forms.RadioButton
        Me.rbUlamekPolowa = New System.Windows.Forms.RadioButton
        Me.rbUlamekCalosc = New System.Windows.Forms.RadioButton
        Me.txtVat = New System.Windows.Forms.TextBox
        Me.txtBrutto = New System.Windows.Forms.TextBox
        Me.txtNetto = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtPodstawa = New System.Windows.Forms.TextBox
        Me.pnlNaglowek.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.num20zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num30zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num40zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num50zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num60zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num80zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num100zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num150zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num200zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num300zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num600zl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num1000zl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNaglowek
        '
        Me.pnlNaglowek.Controls.Add(Me.grpTaksa)
        Me.pnlNaglowek.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowek.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowek.Name = "pnlNaglowek"
        Me.pnlNaglowek.Size = New System.Drawing.Size(818, 22)
        Me.pnlNaglowek.TabIndex = 0
        '
        'grpTaksa
        '
        Me.grpTaksa.aapLiniaGrubosc = 1.0!
        Me.grpTaksa.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpTaksa.aapTekst = "TAKSA"
        Me.grpTaksa.BackColor = System.Drawing.Color.Transparent
        Me.grpTaksa.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpTaksa.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpTaksa.Location = New System.Drawing.Point(3, 4)
        Me.grpTaksa.Name = "grpTaksa"
        Me.grpTaksa.Size = New System.Drawing.Size(812, 15)
        Me.grpTaksa.TabIndex = 0
        Me.grpTaksa.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.txtKwotaProtestu)
        Me.pnlMain.Controls.Add(Me.lblKwotaProtestu)
        Me.pnlMain.Controls.Add(Me.lbl20zl)
        Me.pnlMain.Controls.Add(Me.num20zl)
        Me.pnlMain.Controls.Add(Me.Label5)
        Me.pnlMain.Controls.Add(Me.num30zl)
        Me.pnlMain.Controls.Add(Me.Label6)
        Me.pnlMain.Controls.Add(Me.num40zl)
        Me.pnlMain.Controls.Add(Me.lbl50zl)
        Me.pnlMain.Controls.Add(Me.num50zl)
        Me.pnlMain.Controls.Add(Me.lbl60zl)
        Me.pnlMain.Controls.Add(Me.num60zl)
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.num80zl)
        Me.pnlMain.Controls.Add(Me.lbl100zl)
        Me.pnlMain.Controls.Add(Me.num100zl)
        Me.pnlMain.Controls.Add(Me.lbl150zl)
        Me.pnlMain.Controls.Add(Me.num150zl)
        Me.pnlMain.Controls.Add(Me.lbl200zl)
        Me.pnlMain.Controls.Add(Me.num200zl)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.num300zl)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.num600zl)
        Me.pnlMain.Controls.Add(Me.lbl1000zl)
        Me.pnlMain.Controls.Add(Me.num1000zl)
        Me.pnlMain.Controls.Add(Me.chk1GrPodatkowa)
        Me.pnlMain.Controls.Add(Me.rbUlamekKwota)
        Me.pnlMain.Controls.Add(Me.rbUlamekDziesietna)
        Me.pnlMain.Controls.Add(Me.rbUlamekCwierc)
        Me.pnlMain.Controls.Add(Me.rbUlamekPolowa)
        Me.pnlMain.Controls.Add(Me.rbUlamekCalosc)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(105, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(414, 143)
        Me.pnlMain.TabIndex = 0
        '
        'txtKwotaProtestu
        '
        Me.txtKwotaProtestu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKwotaProtestu.Location = New System.Drawing.Point(209, 116)
        Me.txtKwotaProtestu.Name = "txtKwotaProtestu"
        Me.txtKwotaProtestu.Size = New System.Drawing.Size(139, 20)
        Me.txtKwotaProtestu.TabIndex = 31
        Me.txtKwotaProtestu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKwotaProtestu
        '
        Me.lblKwotaProtestu.AutoSize = True
        Me.lblKwotaProtestu.Location = New System.Drawing.Point(109, 119)
        Me.lblKwotaProtestu.Name = "lblKwotaProtestu"
        Me.lblKwotaProtestu.Size = New System.Drawing.Size(80, 13)
        Me.lblKwotaProtestu.TabIndex = 30
        Me.lblKwotaProtestu.Text = "kwota protestu:"
        '
        'lbl20zl
        '
        Me.lbl20zl.AutoSize = True
        Me.lbl20zl.Location = New System.Drawing.Point(352, 88)
        Me.lbl20zl.Name = "lbl20zl"
        Me.lbl20zl.Size = New System.Drawing.Size(39, 13)
        Me.lbl20zl.TabIndex = 29
        Me.lbl20zl.Text = "x 20 zł"
        '
        'num20zl
        '
        Me.num20zl.Location = New System.Drawing.Point(306, 86)
        Me.num20zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num20zl.Name = "num20zl"
        Me.num20zl.Size = New System.Drawing.Size(42, 20)
        Me.num20zl.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(255, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "x 30 zł"
        '
        'num30zl
        '
        Me.num30zl.Location = New System.Drawing.Point(209, 86)
        Me.num30zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num30zl.Name = "num30zl"
        Me.num30zl.Size = New System.Drawing.Size(42, 20)
        Me.num30zl.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(157, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "x 40 zł"
        '
        'num40zl
        '
        Me.num40zl.Location = New System.Drawing.Point(112, 86)
        Me.num40zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num40zl.Name = "num40zl"
        Me.num40zl.Size = New System.Drawing.Size(42, 20)
        Me.num40zl.TabIndex = 24
        '
        'lbl50zl
        '
        Me.lbl50zl.AutoSize = True
        Me.lbl50zl.Location = New System.Drawing.Point(57, 89)
        Me.lbl50zl.Name = "lbl50zl"
        Me.lbl50zl.Size = New System.Drawing.Size(39, 13)
        Me.lbl50zl.TabIndex = 23
        Me.lbl50zl.Text = "x 50 zł"
        '
        'num50zl
        '
        Me.num50zl.Location = New System.Drawing.Point(12, 86)
        Me.num50zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num50zl.Name = "num50zl"
        Me.num50zl.Size = New System.Drawing.Size(42, 20)
        Me.num50zl.TabIndex = 22
        '
        'lbl60zl
        '
        Me.lbl60zl.AutoSize = True
        Me.lbl60zl.Location = New System.Drawing.Point(352, 62)
        Me.lbl60zl.Name = "lbl60zl"
        Me.lbl60zl.Size = New System.Drawing.Size(39, 13)
        Me.lbl60zl.TabIndex = 21
        Me.lbl60zl.Text = "x 60 zł"
        '
        'num60zl
        '
        Me.num60zl.Location = New System.Drawing.Point(306, 60)
        Me.num60zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num60zl.Name = "num60zl"
        Me.num60zl.Size = New System.Drawing.Size(42, 20)
        Me.num60zl.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(255, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "x 80 zł"
        '
        'num80zl
        '
        Me.num80zl.Location = New System.Drawing.Point(209, 60)
        Me.num80zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num80zl.Name = "num80zl"
        Me.num80zl.Size = New System.Drawing.Size(42, 20)
        Me.num80zl.TabIndex = 18
        '
        'lbl100zl
        '
        Me.lbl100zl.AutoSize = True
        Me.lbl100zl.Location = New System.Drawing.Point(157, 63)
        Me.lbl100zl.Name = "lbl100zl"
        Me.lbl100zl.Size = New System.Drawing.Size(45, 13)
        Me.lbl100zl.TabIndex = 17
        Me.lbl100zl.Text = "x 100 zł"
        '
        'num100zl
        '
        Me.num100zl.Location = New System.Drawing.Point(112, 60)
        Me.num100zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num100zl.Name = "num100zl"
        Me.num100zl.Size = New System.Drawing.Size(42, 20)
        Me.num100zl.TabIndex = 16
        '
        'lbl150zl
        '
        Me.lbl150zl.AutoSize = True
        Me.lbl150zl.Location = New System.Drawing.Point(57, 63)
        Me.lbl150zl.Name = "lbl150zl"
        Me.lbl150zl.Size = New System.Drawing.Size(45, 13)
        Me.lbl150zl.TabIndex = 15
        Me.lbl150zl.Text = "x 150 zł"
        '
        'num150zl
        '
        Me.num150zl.Location = New System.Drawing.Point(12, 60)
        Me.num150zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num150zl.Name = "num150zl"
        Me.num150zl.Size = New System.Drawing.Size(42, 20)
        Me.num150zl.TabIndex = 14
        '
        'lbl200zl
        '
        Me.lbl200zl.AutoSize = True
        Me.lbl200zl.Location = New System.Drawing.Point(352, 36)
        Me.lbl200zl.Name = "lbl200zl"
        Me.lbl200zl.Size = New System.Drawing.Size(45, 13)
        Me.lbl200zl.TabIndex = 13
        Me.lbl200zl.Text = "x 200 zł"
        '
        'num200zl
        '
        Me.num200zl.Location = New System.Drawing.Point(306, 34)
        Me.num200zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num200zl.Name = "num200zl"
        Me.num200zl.Size = New System.Drawing.Size(42, 20)
        Me.num200zl.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(255, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "x 300 zł"
        '
        'num300zl
        '
        Me.num300zl.Location = New System.Drawing.Point(209, 34)
        Me.num300zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num300zl.Name = "num300zl"
        Me.num300zl.Size = New System.Drawing.Size(42, 20)
        Me.num300zl.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(157, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "x 600 zł"
        '
        'num600zl
        '
        Me.num600zl.Location = New System.Drawing.Point(112, 34)
        Me.num600zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num600zl.Name = "num600zl"
        Me.num600zl.Size = New System.Drawing.Size(42, 20)
        Me.num600zl.TabIndex = 8
        '
        'lbl1000zl
        '
        Me.lbl1000zl.AutoSize = True
        Me.lbl1000zl.Location = New System.Drawing.Point(57, 37)
        Me.lbl1000zl.Name = "lbl1000zl"
        Me.lbl1000zl.Size = New System.Drawing.Size(51, 13)
        Me.lbl1000zl.TabIndex = 7
        Me.lbl1000zl.Text = "x 1000 zł"
        '
        'num1000zl
        '
        Me.num1000zl.Location = New System.Drawing.Point(12, 34)
        Me.num1000zl.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.num1000zl.Name = "num1000zl"
        Me.num1000zl.Size = New System.Drawing.Size(42, 20)
        Me.num1000zl.TabIndex = 6
        '
        'chk1GrPodatkowa
        '
        Me.chk1GrPodatkowa.AutoSize = True
        Me.chk1GrPodatkowa.Location = New System.Drawing.Point(270, 9)
        Me.chk1GrPodatkowa.Name = "chk1GrPodatkowa"
        Me.chk1GrPodatkowa.Size = New System.Drawing.Size(100, 17)
        Me.chk1GrPodatkowa.TabIndex = 5
        Me.chk1GrPodatkowa.Text = "I gr. podatkowa"
        Me.chk1GrPodatkowa.UseVisualStyleBackColor = True
        '
        'rbUlamekKwota
        '
        Me.rbUlamekKwota.AutoSize = True
        Me.rbUlamekKwota.Location = New System.Drawing.Point(210, 8)
        Me.rbUlamekKwota.Name = "rbUlamekKwota"
        Me.rbUlamekKwota.Size = New System.Drawing.Size(54, 17)
        Me.rbUlamekKwota.TabIndex = 4
        Me.rbUlamekKwota.TabStop = True
        Me.rbUlamekKwota.Text = "kwota"
        Me.rbUlamekKwota.UseVisualStyleBackColor = True
        '
        'rbUlamekDziesietna
        '
        Me.rbUlamekDziesietna.AutoSize = True
        Me.rbUlamekDziesietna.Location = New System.Drawing.Point(156, 8)
        Me.rbUlamekDziesietna.Name = "rbUlamekDziesietna"
        Me.rbUlamekDziesietna.Size = New System.Drawing.Size(48, 17)
        Me.rbUlamekDziesietna.TabIndex = 3
        Me.rbUlamekDziesietna.TabStop = True
        Me.rbUlamekDziesietna.Text = "1/10"
        Me.rbUlamekDziesietna.UseVisualStyleBackColor = True
        '
        'rbUlamekCwierc
        '
        Me.rbUlamekCwierc.AutoSize = True
        Me.rbUlamekCwierc.Location = New System.Drawing.Point(108, 8)
        Me.rbUlamekCwierc.Name = "rbUlamekCwierc"
        Me.rbUlamekCwierc.Size = New System.Drawing.Size(42, 17)
        Me.rbUlamekCwierc.TabIndex = 2
        Me.rbUlamekCwierc.TabStop = True
        Me.rbUlamekCwierc.Text = "1/4"
        Me.rbUlamekCwierc.UseVisualStyleBackColor = True
        '
        'rbUlamekPolowa
        '
        Me.rbUlamekPolowa.AutoSize = True
        Me.rbUlamekPolowa.Location = New System.Drawing.Point(60, 8)
        Me.rbUlamekPolowa.Name = "rbUlamekPolowa"
        Me.rbUlamekPolowa.Size = New System.Drawing.Size(42, 17)
        Me.rbUlamekPolowa.TabIndex = 1
        Me.rbUlamekPolowa.TabStop = True
        Me.rbUlamekPolowa.Text = "1/2"
        Me.rbUlamekPolowa.UseVisualStyleBackColor = True
        '
        'rbUlamekCalosc
        '
        Me.rbUlamekCalosc.AutoSize = True
        Me.rbUlamekCalosc.Location = New System.Drawing.Point(12, 8)
        Me.rbUlamekCalosc.Name = "rbUlamekCalosc"
        Me.rbUlamekCalosc.Size = New System.Drawing.Size(42, 17)
        Me.rbUlamekCalosc.TabIndex = 0
        Me.rbUlamekCalosc.TabStop = True
        Me.rbUlamekCalosc.Text = "1/1"
        Me.rbUlamekCalosc.UseVisualStyleBackColor = True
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
        Me.txtVat.Size = New System.Drawing.Size(94, 143)
        Me.txtVat.TabIndex = 3
        Me.txtVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.txtBrutto.Size = New System.Drawing.Size(86, 143)
        Me.txtBrutto.TabIndex = 4
        Me.txtBrutto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.txtNetto.Size = New System.Drawing.Size(94, 143)
        Me.txtNetto.TabIndex = 2
        Me.txtNetto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 420.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtBrutto, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtVat, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNetto, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlMain, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPodstawa, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 22)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(818, 151)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'txtPodstawa
        '
        Me.txtPodstawa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPodstawa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPodstawa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPodstawa.Location = New System.Drawing.Point(4, 4)
        Me.txtPodstawa.Multiline = True
        Me.txtPodstawa.Name = "txtPodstawa"
        Me.txtPodstawa.Size = New System.Drawing.Size(94, 143)
        Me.txtPodstawa.TabIndex = 1
        Me.txtPodstawa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrKalkulatorRejentaTaksa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlNaglowek)
        Me.Name = "ctrKalkulatorRejentaTaksa"
        Me.Size = New System.Drawing.Size(818, 173)
        Me.pnlNaglowek.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.num20zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num30zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num40zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num50zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num60zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num80zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num100zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num150zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num200zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num300zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num600zl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num1000zl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNaglowek As System.Windows.Forms.Panel
    Friend WithEvents grpTaksa As ctrGroupBox2
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtKwotaProtestu As System.Windows.Forms.TextBox
    Friend WithEvents lblKwotaProtestu As System.Windows.Forms.Label
    Friend WithEvents lbl20zl As System.Windows.Forms.Label
    Friend WithEvents num20zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num30zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num40zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl50zl As System.Windows.Forms.Label
    Friend WithEvents num50zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl60zl As System.Windows.Forms.Label
    Friend WithEvents num60zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents num80zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl100zl As System.Windows.Forms.Label
    Friend WithEvents num100zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl150zl As System.Windows.Forms.Label
    Friend WithEvents num150zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl200zl As System.Windows.Forms.Label
    Friend WithEvents num200zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents num300zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents num600zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl1000zl As System.Windows.Forms.Label
    Friend WithEvents num1000zl As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk1GrPodatkowa As System.Windows.Forms.CheckBox
    Friend WithEvents rbUlamekKwota As System.Windows.Forms.RadioButton
    Friend WithEvents rbUlamekDziesietna As System.Windows.Forms.RadioButton
    Friend WithEvents rbUlamekCwierc As System.Windows.Forms.RadioButton
    Friend WithEvents rbUlamekPolowa As System.Windows.Forms.RadioButton
    Friend WithEvents rbUlamekCalosc As System.Windows.Forms.RadioButton
    Friend WithEvents txtVat As System.Windows.Forms.TextBox
    Friend WithEvents txtBrutto As System.Windows.Forms.TextBox
    Friend WithEvents txtNetto As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPodstawa As System.Windows.Forms.TextBox

End Class
