<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorRejentaSiD
    Inherits PelbeTor.ctrKalkulatorRejentaBase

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlNaglowek = New System.Windows.Forms.Panel()
        Me.grpSiD = New PelbeTor.ctrGroupBox2()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rbGrupa1 = New System.Windows.Forms.RadioButton()
        Me.txtMaxWartosc2 = New System.Windows.Forms.TextBox()
        Me.rbGrupa2 = New System.Windows.Forms.RadioButton()
        Me.cmbWiek2 = New PelbeTor.ctrComboBox()
        Me.rbGrupa3 = New System.Windows.Forms.RadioButton()
        Me.txtWartoscRzeczy = New System.Windows.Forms.TextBox()
        Me.rbKwota = New System.Windows.Forms.RadioButton()
        Me.chkUzytkowanie = New System.Windows.Forms.CheckBox()
        Me.numObdarowani = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblObd = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.numDarujacy = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDar = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblArt92 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblWartosc = New System.Windows.Forms.Label()
        Me.txtMaxWartosc = New System.Windows.Forms.TextBox()
        Me.lblPodlegaZapłacie = New System.Windows.Forms.Label()
        Me.txtArt92Wartosc = New System.Windows.Forms.TextBox()
        Me.numMnoznik = New System.Windows.Forms.NumericUpDown()
        Me.cmbWiek = New PelbeTor.ctrComboBox()
        Me.txtPodstawa = New System.Windows.Forms.TextBox()
        Me.txtArt92PodatekZapl = New System.Windows.Forms.TextBox()
        Me.txtWartSwiad = New System.Windows.Forms.TextBox()
        Me.chkArt92 = New System.Windows.Forms.CheckBox()
        Me.chkSluzebnosc = New System.Windows.Forms.CheckBox()
        Me.lblArt16 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkArt16 = New System.Windows.Forms.CheckBox()
        Me.lblSluzebnosc = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtArt16WartoscBud = New System.Windows.Forms.TextBox()
        Me.txtArt16PowDarow = New System.Windows.Forms.TextBox()
        Me.txtArt16PowUzytk = New System.Windows.Forms.TextBox()
        Me.txtNetto = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlNaglowek.SuspendLayout()
        CType(Me.numObdarowani, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDarujacy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMnoznik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNaglowek
        '
        Me.pnlNaglowek.Controls.Add(Me.grpSiD)
        Me.pnlNaglowek.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowek.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowek.Name = "pnlNaglowek"
        Me.pnlNaglowek.Size = New System.Drawing.Size(818, 22)
        Me.pnlNaglowek.TabIndex = 0
        '
        'grpSiD
        '
        Me.grpSiD.aapLiniaGrubosc = 1.0!
        Me.grpSiD.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpSiD.aapTekst = "SiD"
        Me.grpSiD.BackColor = System.Drawing.Color.Transparent
        Me.grpSiD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpSiD.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpSiD.Location = New System.Drawing.Point(3, 4)
        Me.grpSiD.Name = "grpSiD"
        Me.grpSiD.Size = New System.Drawing.Size(812, 15)
        Me.grpSiD.TabIndex = 0
        Me.grpSiD.TabStop = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(326, 121)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 18)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "max. wartość"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbGrupa1
        '
        Me.rbGrupa1.AutoSize = True
        Me.rbGrupa1.Location = New System.Drawing.Point(54, 8)
        Me.rbGrupa1.Name = "rbGrupa1"
        Me.rbGrupa1.Size = New System.Drawing.Size(43, 17)
        Me.rbGrupa1.TabIndex = 0
        Me.rbGrupa1.TabStop = True
        Me.rbGrupa1.Text = "I gr."
        Me.rbGrupa1.UseVisualStyleBackColor = True
        '
        'txtMaxWartosc2
        '
        Me.txtMaxWartosc2.Enabled = False
        Me.txtMaxWartosc2.Location = New System.Drawing.Point(326, 177)
        Me.txtMaxWartosc2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMaxWartosc2.Name = "txtMaxWartosc2"
        Me.txtMaxWartosc2.Size = New System.Drawing.Size(85, 20)
        Me.txtMaxWartosc2.TabIndex = 40
        '
        'rbGrupa2
        '
        Me.rbGrupa2.AutoSize = True
        Me.rbGrupa2.Location = New System.Drawing.Point(103, 8)
        Me.rbGrupa2.Name = "rbGrupa2"
        Me.rbGrupa2.Size = New System.Drawing.Size(46, 17)
        Me.rbGrupa2.TabIndex = 1
        Me.rbGrupa2.TabStop = True
        Me.rbGrupa2.Text = "II gr."
        Me.rbGrupa2.UseVisualStyleBackColor = True
        '
        'cmbWiek2
        '
        Me.cmbWiek2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbWiek2.Enabled = False
        Me.cmbWiek2.FormattingEnabled = True
        Me.cmbWiek2.Location = New System.Drawing.Point(241, 176)
        Me.cmbWiek2.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbWiek2.Name = "cmbWiek2"
        Me.cmbWiek2.Size = New System.Drawing.Size(85, 21)
        Me.cmbWiek2.TabIndex = 39
        '
        'rbGrupa3
        '
        Me.rbGrupa3.AutoSize = True
        Me.rbGrupa3.Location = New System.Drawing.Point(155, 8)
        Me.rbGrupa3.Name = "rbGrupa3"
        Me.rbGrupa3.Size = New System.Drawing.Size(49, 17)
        Me.rbGrupa3.TabIndex = 2
        Me.rbGrupa3.TabStop = True
        Me.rbGrupa3.Text = "III gr."
        Me.rbGrupa3.UseVisualStyleBackColor = True
        '
        'txtWartoscRzeczy
        '
        Me.txtWartoscRzeczy.Enabled = False
        Me.txtWartoscRzeczy.Location = New System.Drawing.Point(94, 177)
        Me.txtWartoscRzeczy.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWartoscRzeczy.Name = "txtWartoscRzeczy"
        Me.txtWartoscRzeczy.Size = New System.Drawing.Size(85, 20)
        Me.txtWartoscRzeczy.TabIndex = 38
        '
        'rbKwota
        '
        Me.rbKwota.AutoSize = True
        Me.rbKwota.Location = New System.Drawing.Point(210, 8)
        Me.rbKwota.Name = "rbKwota"
        Me.rbKwota.Size = New System.Drawing.Size(54, 17)
        Me.rbKwota.TabIndex = 3
        Me.rbKwota.TabStop = True
        Me.rbKwota.Text = "kwota"
        Me.rbKwota.UseVisualStyleBackColor = True
        '
        'chkUzytkowanie
        '
        Me.chkUzytkowanie.AutoSize = True
        Me.chkUzytkowanie.Location = New System.Drawing.Point(43, 180)
        Me.chkUzytkowanie.Name = "chkUzytkowanie"
        Me.chkUzytkowanie.Size = New System.Drawing.Size(15, 14)
        Me.chkUzytkowanie.TabIndex = 37
        Me.chkUzytkowanie.UseVisualStyleBackColor = True
        '
        'numObdarowani
        '
        Me.numObdarowani.Location = New System.Drawing.Point(342, 8)
        Me.numObdarowani.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numObdarowani.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numObdarowani.Name = "numObdarowani"
        Me.numObdarowani.Size = New System.Drawing.Size(35, 20)
        Me.numObdarowani.TabIndex = 6
        Me.numObdarowani.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(326, 159)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 18)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "max. wartość"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblObd
        '
        Me.lblObd.AutoSize = True
        Me.lblObd.Location = New System.Drawing.Point(383, 10)
        Me.lblObd.Name = "lblObd"
        Me.lblObd.Size = New System.Drawing.Size(28, 13)
        Me.lblObd.TabIndex = 7
        Me.lblObd.Text = "obd."
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(241, 159)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 18)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "wiek"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'numDarujacy
        '
        Me.numDarujacy.Location = New System.Drawing.Point(270, 8)
        Me.numDarujacy.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numDarujacy.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDarujacy.Name = "numDarujacy"
        Me.numDarujacy.Size = New System.Drawing.Size(35, 20)
        Me.numDarujacy.TabIndex = 4
        Me.numDarujacy.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(179, 159)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 18)
        Me.Label10.TabIndex = 34
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDar
        '
        Me.lblDar.AutoSize = True
        Me.lblDar.Location = New System.Drawing.Point(311, 10)
        Me.lblDar.Name = "lblDar"
        Me.lblDar.Size = New System.Drawing.Size(25, 13)
        Me.lblDar.TabIndex = 5
        Me.lblDar.Text = "dar."
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(94, 159)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 18)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "wart. rzeczy"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblArt92
        '
        Me.lblArt92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArt92.Location = New System.Drawing.Point(54, 35)
        Me.lblArt92.Margin = New System.Windows.Forms.Padding(0)
        Me.lblArt92.Name = "lblArt92"
        Me.lblArt92.Size = New System.Drawing.Size(65, 18)
        Me.lblArt92.TabIndex = 8
        Me.lblArt92.Text = "art. 9.2"
        Me.lblArt92.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(9, 159)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 18)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "użytkowanie"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWartosc
        '
        Me.lblWartosc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWartosc.Location = New System.Drawing.Point(119, 35)
        Me.lblWartosc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWartosc.Name = "lblWartosc"
        Me.lblWartosc.Size = New System.Drawing.Size(85, 18)
        Me.lblWartosc.TabIndex = 9
        Me.lblWartosc.Text = "wartość"
        Me.lblWartosc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMaxWartosc
        '
        Me.txtMaxWartosc.Enabled = False
        Me.txtMaxWartosc.Location = New System.Drawing.Point(326, 139)
        Me.txtMaxWartosc.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMaxWartosc.Name = "txtMaxWartosc"
        Me.txtMaxWartosc.Size = New System.Drawing.Size(85, 20)
        Me.txtMaxWartosc.TabIndex = 31
        '
        'lblPodlegaZapłacie
        '
        Me.lblPodlegaZapłacie.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPodlegaZapłacie.Location = New System.Drawing.Point(204, 35)
        Me.lblPodlegaZapłacie.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPodlegaZapłacie.Name = "lblPodlegaZapłacie"
        Me.lblPodlegaZapłacie.Size = New System.Drawing.Size(85, 18)
        Me.lblPodlegaZapłacie.TabIndex = 10
        Me.lblPodlegaZapłacie.Text = "pod. zapł."
        Me.lblPodlegaZapłacie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtArt92Wartosc
        '
        Me.txtArt92Wartosc.Enabled = False
        Me.txtArt92Wartosc.Location = New System.Drawing.Point(119, 53)
        Me.txtArt92Wartosc.Margin = New System.Windows.Forms.Padding(0)
        Me.txtArt92Wartosc.Name = "txtArt92Wartosc"
        Me.txtArt92Wartosc.Size = New System.Drawing.Size(85, 20)
        Me.txtArt92Wartosc.TabIndex = 12
        '
        'numMnoznik
        '
        Me.numMnoznik.Enabled = False
        Me.numMnoznik.Location = New System.Drawing.Point(179, 139)
        Me.numMnoznik.Margin = New System.Windows.Forms.Padding(0)
        Me.numMnoznik.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numMnoznik.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMnoznik.Name = "numMnoznik"
        Me.numMnoznik.Size = New System.Drawing.Size(62, 20)
        Me.numMnoznik.TabIndex = 29
        Me.numMnoznik.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMnoznik.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbWiek
        '
        Me.cmbWiek.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbWiek.Enabled = False
        Me.cmbWiek.FormattingEnabled = True
        Me.cmbWiek.Location = New System.Drawing.Point(241, 138)
        Me.cmbWiek.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbWiek.Name = "cmbWiek"
        Me.cmbWiek.Size = New System.Drawing.Size(85, 21)
        Me.cmbWiek.TabIndex = 30
        '
        'txtPodstawa
        '
        Me.txtPodstawa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPodstawa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPodstawa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPodstawa.Location = New System.Drawing.Point(4, 4)
        Me.txtPodstawa.Multiline = True
        Me.txtPodstawa.Name = "txtPodstawa"
        Me.txtPodstawa.Size = New System.Drawing.Size(94, 203)
        Me.txtPodstawa.TabIndex = 0
        Me.txtPodstawa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtArt92PodatekZapl
        '
        Me.txtArt92PodatekZapl.Enabled = False
        Me.txtArt92PodatekZapl.Location = New System.Drawing.Point(204, 53)
        Me.txtArt92PodatekZapl.Margin = New System.Windows.Forms.Padding(0)
        Me.txtArt92PodatekZapl.Name = "txtArt92PodatekZapl"
        Me.txtArt92PodatekZapl.Size = New System.Drawing.Size(85, 20)
        Me.txtArt92PodatekZapl.TabIndex = 13
        '
        'txtWartSwiad
        '
        Me.txtWartSwiad.Enabled = False
        Me.txtWartSwiad.Location = New System.Drawing.Point(94, 139)
        Me.txtWartSwiad.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWartSwiad.Name = "txtWartSwiad"
        Me.txtWartSwiad.Size = New System.Drawing.Size(85, 20)
        Me.txtWartSwiad.TabIndex = 28
        '
        'chkArt92
        '
        Me.chkArt92.AutoSize = True
        Me.chkArt92.Location = New System.Drawing.Point(79, 56)
        Me.chkArt92.Name = "chkArt92"
        Me.chkArt92.Size = New System.Drawing.Size(15, 14)
        Me.chkArt92.TabIndex = 11
        Me.chkArt92.UseVisualStyleBackColor = True
        '
        'chkSluzebnosc
        '
        Me.chkSluzebnosc.AutoSize = True
        Me.chkSluzebnosc.Location = New System.Drawing.Point(43, 142)
        Me.chkSluzebnosc.Name = "chkSluzebnosc"
        Me.chkSluzebnosc.Size = New System.Drawing.Size(15, 14)
        Me.chkSluzebnosc.TabIndex = 27
        Me.chkSluzebnosc.UseVisualStyleBackColor = True
        '
        'lblArt16
        '
        Me.lblArt16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArt16.Location = New System.Drawing.Point(54, 77)
        Me.lblArt16.Margin = New System.Windows.Forms.Padding(0)
        Me.lblArt16.Name = "lblArt16"
        Me.lblArt16.Size = New System.Drawing.Size(65, 18)
        Me.lblArt16.TabIndex = 14
        Me.lblArt16.Text = "art. 16"
        Me.lblArt16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(119, 77)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 18)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "wartość bud."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(241, 121)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 18)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "wiek"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(204, 77)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 18)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "pow. użytk."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(179, 121)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 18)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "mnożnik"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(289, 77)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 18)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "pow. darow."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(94, 121)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 18)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "wart. świad."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkArt16
        '
        Me.chkArt16.AutoSize = True
        Me.chkArt16.Location = New System.Drawing.Point(79, 98)
        Me.chkArt16.Name = "chkArt16"
        Me.chkArt16.Size = New System.Drawing.Size(15, 14)
        Me.chkArt16.TabIndex = 18
        Me.chkArt16.UseVisualStyleBackColor = True
        '
        'lblSluzebnosc
        '
        Me.lblSluzebnosc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSluzebnosc.Location = New System.Drawing.Point(9, 121)
        Me.lblSluzebnosc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSluzebnosc.Name = "lblSluzebnosc"
        Me.lblSluzebnosc.Size = New System.Drawing.Size(85, 18)
        Me.lblSluzebnosc.TabIndex = 22
        Me.lblSluzebnosc.Text = "służebność"
        Me.lblSluzebnosc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.rbGrupa1)
        Me.Panel1.Controls.Add(Me.txtMaxWartosc2)
        Me.Panel1.Controls.Add(Me.rbGrupa2)
        Me.Panel1.Controls.Add(Me.cmbWiek2)
        Me.Panel1.Controls.Add(Me.rbGrupa3)
        Me.Panel1.Controls.Add(Me.txtWartoscRzeczy)
        Me.Panel1.Controls.Add(Me.rbKwota)
        Me.Panel1.Controls.Add(Me.chkUzytkowanie)
        Me.Panel1.Controls.Add(Me.numObdarowani)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblObd)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.numDarujacy)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lblDar)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lblArt92)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.lblWartosc)
        Me.Panel1.Controls.Add(Me.txtMaxWartosc)
        Me.Panel1.Controls.Add(Me.lblPodlegaZapłacie)
        Me.Panel1.Controls.Add(Me.cmbWiek)
        Me.Panel1.Controls.Add(Me.txtArt92Wartosc)
        Me.Panel1.Controls.Add(Me.numMnoznik)
        Me.Panel1.Controls.Add(Me.txtArt92PodatekZapl)
        Me.Panel1.Controls.Add(Me.txtWartSwiad)
        Me.Panel1.Controls.Add(Me.chkArt92)
        Me.Panel1.Controls.Add(Me.chkSluzebnosc)
        Me.Panel1.Controls.Add(Me.lblArt16)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.chkArt16)
        Me.Panel1.Controls.Add(Me.lblSluzebnosc)
        Me.Panel1.Controls.Add(Me.txtArt16WartoscBud)
        Me.Panel1.Controls.Add(Me.txtArt16PowDarow)
        Me.Panel1.Controls.Add(Me.txtArt16PowUzytk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(105, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 203)
        Me.Panel1.TabIndex = 1
        '
        'txtArt16WartoscBud
        '
        Me.txtArt16WartoscBud.Enabled = False
        Me.txtArt16WartoscBud.Location = New System.Drawing.Point(119, 95)
        Me.txtArt16WartoscBud.Margin = New System.Windows.Forms.Padding(0)
        Me.txtArt16WartoscBud.Name = "txtArt16WartoscBud"
        Me.txtArt16WartoscBud.Size = New System.Drawing.Size(85, 20)
        Me.txtArt16WartoscBud.TabIndex = 19
        '
        'txtArt16PowDarow
        '
        Me.txtArt16PowDarow.Enabled = False
        Me.txtArt16PowDarow.Location = New System.Drawing.Point(289, 95)
        Me.txtArt16PowDarow.Margin = New System.Windows.Forms.Padding(0)
        Me.txtArt16PowDarow.Name = "txtArt16PowDarow"
        Me.txtArt16PowDarow.Size = New System.Drawing.Size(85, 20)
        Me.txtArt16PowDarow.TabIndex = 21
        '
        'txtArt16PowUzytk
        '
        Me.txtArt16PowUzytk.Enabled = False
        Me.txtArt16PowUzytk.Location = New System.Drawing.Point(204, 95)
        Me.txtArt16PowUzytk.Margin = New System.Windows.Forms.Padding(0)
        Me.txtArt16PowUzytk.Name = "txtArt16PowUzytk"
        Me.txtArt16PowUzytk.Size = New System.Drawing.Size(85, 20)
        Me.txtArt16PowUzytk.TabIndex = 20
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
        Me.txtNetto.Size = New System.Drawing.Size(94, 203)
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
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtNetto, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPodstawa, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 22)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(818, 211)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ctrKalkulatorRejentaSiD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlNaglowek)
        Me.Name = "ctrKalkulatorRejentaSiD"
        Me.Size = New System.Drawing.Size(818, 233)
        Me.pnlNaglowek.ResumeLayout(False)
        CType(Me.numObdarowani, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDarujacy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMnoznik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNaglowek As System.Windows.Forms.Panel
    Friend WithEvents grpSiD As PelbeTor.ctrGroupBox2
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rbGrupa1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtMaxWartosc2 As System.Windows.Forms.TextBox
    Friend WithEvents rbGrupa2 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbWiek2 As PelbeTor.ctrComboBox
    Friend WithEvents rbGrupa3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtWartoscRzeczy As System.Windows.Forms.TextBox
    Friend WithEvents rbKwota As System.Windows.Forms.RadioButton
    Friend WithEvents chkUzytkowanie As System.Windows.Forms.CheckBox
    Friend WithEvents numObdarowani As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblObd As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numDarujacy As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDar As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblArt92 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblWartosc As System.Windows.Forms.Label
    Friend WithEvents txtMaxWartosc As System.Windows.Forms.TextBox
    Friend WithEvents lblPodlegaZapłacie As System.Windows.Forms.Label
    Friend WithEvents txtArt92Wartosc As System.Windows.Forms.TextBox
    Friend WithEvents numMnoznik As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbWiek As PelbeTor.ctrComboBox
    Friend WithEvents txtPodstawa As System.Windows.Forms.TextBox
    Friend WithEvents txtArt92PodatekZapl As System.Windows.Forms.TextBox
    Friend WithEvents txtWartSwiad As System.Windows.Forms.TextBox
    Friend WithEvents chkArt92 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSluzebnosc As System.Windows.Forms.CheckBox
    Friend WithEvents lblArt16 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkArt16 As System.Windows.Forms.CheckBox
    Friend WithEvents lblSluzebnosc As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtArt16WartoscBud As System.Windows.Forms.TextBox
    Friend WithEvents txtArt16PowDarow As System.Windows.Forms.TextBox
    Friend WithEvents txtArt16PowUzytk As System.Windows.Forms.TextBox
    Friend WithEvents txtNetto As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
