<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKalkulatorRejenta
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
        Me.pnlPodsumowanie = New System.Windows.Forms.Panel
        Me.lblRazem = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblBrutto = New System.Windows.Forms.Label
        Me.lblVat = New System.Windows.Forms.Label
        Me.lblNetto = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblOplSad = New System.Windows.Forms.Label
        Me.lblSid = New System.Windows.Forms.Label
        Me.lblPcc = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblInne = New System.Windows.Forms.Label
        Me.lblWypisy = New System.Windows.Forms.Label
        Me.lblTaksa = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpPodsumowanie = New PelbeTor.ctrGroupBox2
        Me.tabWidok = New System.Windows.Forms.TabControl
        Me.tabKalkulatorRejenta = New System.Windows.Forms.TabPage
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlNaglowekKolumn = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblNaglowekNetto = New System.Windows.Forms.Label
        Me.lblStawka = New System.Windows.Forms.Label
        Me.lblPodstawa = New System.Windows.Forms.Label
        Me.tabWydrukDokumenty = New System.Windows.Forms.TabPage
        Me.dgDokumenty = New PelbeTor.ctrGridTabela
        Me.pnlDokumentyTop = New System.Windows.Forms.Panel
        Me.dtDataUmowy = New System.Windows.Forms.DateTimePicker
        Me.lblDataUmowy = New System.Windows.Forms.Label
        Me.cmbRodzajUmowy = New PelbeTor.ctrComboBox
        Me.lblRodzajUmowy = New System.Windows.Forms.Label
        Me.ctrToolbar = New PelbeTor.ctrToolbar
        Me.pnlPodsumowanie.SuspendLayout()
        Me.tabWidok.SuspendLayout()
        Me.tabKalkulatorRejenta.SuspendLayout()
        Me.pnlNaglowekKolumn.SuspendLayout()
        Me.tabWydrukDokumenty.SuspendLayout()
        Me.pnlDokumentyTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPodsumowanie
        '
        Me.pnlPodsumowanie.Controls.Add(Me.lblRazem)
        Me.pnlPodsumowanie.Controls.Add(Me.Label5)
        Me.pnlPodsumowanie.Controls.Add(Me.lblBrutto)
        Me.pnlPodsumowanie.Controls.Add(Me.lblVat)
        Me.pnlPodsumowanie.Controls.Add(Me.lblNetto)
        Me.pnlPodsumowanie.Controls.Add(Me.Label14)
        Me.pnlPodsumowanie.Controls.Add(Me.Label15)
        Me.pnlPodsumowanie.Controls.Add(Me.Label16)
        Me.pnlPodsumowanie.Controls.Add(Me.lblOplSad)
        Me.pnlPodsumowanie.Controls.Add(Me.lblSid)
        Me.pnlPodsumowanie.Controls.Add(Me.lblPcc)
        Me.pnlPodsumowanie.Controls.Add(Me.Label10)
        Me.pnlPodsumowanie.Controls.Add(Me.Label11)
        Me.pnlPodsumowanie.Controls.Add(Me.Label12)
        Me.pnlPodsumowanie.Controls.Add(Me.lblInne)
        Me.pnlPodsumowanie.Controls.Add(Me.lblWypisy)
        Me.pnlPodsumowanie.Controls.Add(Me.lblTaksa)
        Me.pnlPodsumowanie.Controls.Add(Me.Label4)
        Me.pnlPodsumowanie.Controls.Add(Me.Label2)
        Me.pnlPodsumowanie.Controls.Add(Me.Label1)
        Me.pnlPodsumowanie.Controls.Add(Me.grpPodsumowanie)
        Me.pnlPodsumowanie.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPodsumowanie.Location = New System.Drawing.Point(0, 612)
        Me.pnlPodsumowanie.Name = "pnlPodsumowanie"
        Me.pnlPodsumowanie.Size = New System.Drawing.Size(834, 106)
        Me.pnlPodsumowanie.TabIndex = 2
        '
        'lblRazem
        '
        Me.lblRazem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRazem.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblRazem.Location = New System.Drawing.Point(617, 70)
        Me.lblRazem.Name = "lblRazem"
        Me.lblRazem.Size = New System.Drawing.Size(200, 23)
        Me.lblRazem.TabIndex = 20
        Me.lblRazem.Text = "???"
        Me.lblRazem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(514, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "DO POBRANIA:"
        '
        'lblBrutto
        '
        Me.lblBrutto.BackColor = System.Drawing.SystemColors.Info
        Me.lblBrutto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBrutto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrutto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblBrutto.Location = New System.Drawing.Point(717, 41)
        Me.lblBrutto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBrutto.Name = "lblBrutto"
        Me.lblBrutto.Size = New System.Drawing.Size(100, 18)
        Me.lblBrutto.TabIndex = 18
        Me.lblBrutto.Text = "0"
        Me.lblBrutto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVat
        '
        Me.lblVat.BackColor = System.Drawing.SystemColors.Info
        Me.lblVat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVat.Location = New System.Drawing.Point(617, 41)
        Me.lblVat.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVat.Name = "lblVat"
        Me.lblVat.Size = New System.Drawing.Size(100, 18)
        Me.lblVat.TabIndex = 16
        Me.lblVat.Text = "0"
        Me.lblVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetto
        '
        Me.lblNetto.BackColor = System.Drawing.SystemColors.Info
        Me.lblNetto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNetto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNetto.Location = New System.Drawing.Point(517, 41)
        Me.lblNetto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNetto.Name = "lblNetto"
        Me.lblNetto.Size = New System.Drawing.Size(100, 18)
        Me.lblNetto.TabIndex = 14
        Me.lblNetto.Text = "0"
        Me.lblNetto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.Location = New System.Drawing.Point(717, 23)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 18)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "RAZEM BRUTTO"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label15.Location = New System.Drawing.Point(617, 23)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 18)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "RAZEM VAT"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(517, 23)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 18)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "RAZEM NETTO"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOplSad
        '
        Me.lblOplSad.BackColor = System.Drawing.SystemColors.Info
        Me.lblOplSad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOplSad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOplSad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOplSad.Location = New System.Drawing.Point(212, 77)
        Me.lblOplSad.Margin = New System.Windows.Forms.Padding(0)
        Me.lblOplSad.Name = "lblOplSad"
        Me.lblOplSad.Size = New System.Drawing.Size(100, 18)
        Me.lblOplSad.TabIndex = 12
        Me.lblOplSad.Text = "0"
        Me.lblOplSad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSid
        '
        Me.lblSid.BackColor = System.Drawing.SystemColors.Info
        Me.lblSid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSid.Location = New System.Drawing.Point(112, 77)
        Me.lblSid.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSid.Name = "lblSid"
        Me.lblSid.Size = New System.Drawing.Size(100, 18)
        Me.lblSid.TabIndex = 8
        Me.lblSid.Text = "0"
        Me.lblSid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPcc
        '
        Me.lblPcc.BackColor = System.Drawing.SystemColors.Info
        Me.lblPcc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPcc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPcc.Location = New System.Drawing.Point(12, 77)
        Me.lblPcc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPcc.Name = "lblPcc"
        Me.lblPcc.Size = New System.Drawing.Size(100, 18)
        Me.lblPcc.TabIndex = 4
        Me.lblPcc.Text = "0"
        Me.lblPcc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(212, 59)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 18)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Opł. Sąd."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(112, 59)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 18)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "SiD"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 59)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 18)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "PCC"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInne
        '
        Me.lblInne.BackColor = System.Drawing.SystemColors.Info
        Me.lblInne.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInne.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInne.Location = New System.Drawing.Point(212, 41)
        Me.lblInne.Margin = New System.Windows.Forms.Padding(0)
        Me.lblInne.Name = "lblInne"
        Me.lblInne.Size = New System.Drawing.Size(100, 18)
        Me.lblInne.TabIndex = 10
        Me.lblInne.Text = "0"
        Me.lblInne.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWypisy
        '
        Me.lblWypisy.BackColor = System.Drawing.SystemColors.Info
        Me.lblWypisy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWypisy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWypisy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblWypisy.Location = New System.Drawing.Point(112, 41)
        Me.lblWypisy.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWypisy.Name = "lblWypisy"
        Me.lblWypisy.Size = New System.Drawing.Size(100, 18)
        Me.lblWypisy.TabIndex = 6
        Me.lblWypisy.Text = "0"
        Me.lblWypisy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaksa
        '
        Me.lblTaksa.BackColor = System.Drawing.SystemColors.Info
        Me.lblTaksa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTaksa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTaksa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTaksa.Location = New System.Drawing.Point(12, 41)
        Me.lblTaksa.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTaksa.Name = "lblTaksa"
        Me.lblTaksa.Size = New System.Drawing.Size(100, 18)
        Me.lblTaksa.TabIndex = 2
        Me.lblTaksa.Text = "0"
        Me.lblTaksa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(212, 23)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "INNE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(112, 23)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "WYPISY"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "TAKSA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpPodsumowanie
        '
        Me.grpPodsumowanie.aapLiniaGrubosc = 1.0!
        Me.grpPodsumowanie.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpPodsumowanie.aapTekst = "RAZEM"
        Me.grpPodsumowanie.BackColor = System.Drawing.Color.Transparent
        Me.grpPodsumowanie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpPodsumowanie.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpPodsumowanie.Location = New System.Drawing.Point(6, 4)
        Me.grpPodsumowanie.Name = "grpPodsumowanie"
        Me.grpPodsumowanie.Size = New System.Drawing.Size(825, 15)
        Me.grpPodsumowanie.TabIndex = 0
        Me.grpPodsumowanie.TabStop = False
        '
        'tabWidok
        '
        Me.tabWidok.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabWidok.Controls.Add(Me.tabKalkulatorRejenta)
        Me.tabWidok.Controls.Add(Me.tabWydrukDokumenty)
        Me.tabWidok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabWidok.Location = New System.Drawing.Point(0, 70)
        Me.tabWidok.Margin = New System.Windows.Forms.Padding(0)
        Me.tabWidok.Name = "tabWidok"
        Me.tabWidok.SelectedIndex = 0
        Me.tabWidok.Size = New System.Drawing.Size(834, 542)
        Me.tabWidok.TabIndex = 1
        '
        'tabKalkulatorRejenta
        '
        Me.tabKalkulatorRejenta.Controls.Add(Me.pnlMain)
        Me.tabKalkulatorRejenta.Controls.Add(Me.pnlNaglowekKolumn)
        Me.tabKalkulatorRejenta.Location = New System.Drawing.Point(4, 25)
        Me.tabKalkulatorRejenta.Margin = New System.Windows.Forms.Padding(0)
        Me.tabKalkulatorRejenta.Name = "tabKalkulatorRejenta"
        Me.tabKalkulatorRejenta.Size = New System.Drawing.Size(826, 513)
        Me.tabKalkulatorRejenta.TabIndex = 0
        Me.tabKalkulatorRejenta.Text = "Kalkulator Rejenta"
        Me.tabKalkulatorRejenta.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 24)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(826, 489)
        Me.pnlMain.TabIndex = 2
        '
        'pnlNaglowekKolumn
        '
        Me.pnlNaglowekKolumn.Controls.Add(Me.Label6)
        Me.pnlNaglowekKolumn.Controls.Add(Me.Label3)
        Me.pnlNaglowekKolumn.Controls.Add(Me.lblNaglowekNetto)
        Me.pnlNaglowekKolumn.Controls.Add(Me.lblStawka)
        Me.pnlNaglowekKolumn.Controls.Add(Me.lblPodstawa)
        Me.pnlNaglowekKolumn.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowekKolumn.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowekKolumn.Name = "pnlNaglowekKolumn"
        Me.pnlNaglowekKolumn.Size = New System.Drawing.Size(826, 24)
        Me.pnlNaglowekKolumn.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(724, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 22)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "BRUTTO"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(623, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 22)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "VAT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNaglowekNetto
        '
        Me.lblNaglowekNetto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNaglowekNetto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNaglowekNetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNaglowekNetto.Location = New System.Drawing.Point(523, 0)
        Me.lblNaglowekNetto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNaglowekNetto.Name = "lblNaglowekNetto"
        Me.lblNaglowekNetto.Size = New System.Drawing.Size(100, 22)
        Me.lblNaglowekNetto.TabIndex = 2
        Me.lblNaglowekNetto.Text = "NETTO"
        Me.lblNaglowekNetto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStawka
        '
        Me.lblStawka.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStawka.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStawka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStawka.Location = New System.Drawing.Point(100, 0)
        Me.lblStawka.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStawka.Name = "lblStawka"
        Me.lblStawka.Size = New System.Drawing.Size(423, 22)
        Me.lblStawka.TabIndex = 1
        Me.lblStawka.Text = "STAWKA"
        Me.lblStawka.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPodstawa
        '
        Me.lblPodstawa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPodstawa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPodstawa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPodstawa.Location = New System.Drawing.Point(0, 0)
        Me.lblPodstawa.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPodstawa.Name = "lblPodstawa"
        Me.lblPodstawa.Size = New System.Drawing.Size(100, 22)
        Me.lblPodstawa.TabIndex = 0
        Me.lblPodstawa.Text = "PODSTAWA"
        Me.lblPodstawa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabWydrukDokumenty
        '
        Me.tabWydrukDokumenty.Controls.Add(Me.dgDokumenty)
        Me.tabWydrukDokumenty.Controls.Add(Me.pnlDokumentyTop)
        Me.tabWydrukDokumenty.Location = New System.Drawing.Point(4, 25)
        Me.tabWydrukDokumenty.Margin = New System.Windows.Forms.Padding(0)
        Me.tabWydrukDokumenty.Name = "tabWydrukDokumenty"
        Me.tabWydrukDokumenty.Size = New System.Drawing.Size(826, 513)
        Me.tabWydrukDokumenty.TabIndex = 1
        Me.tabWydrukDokumenty.Text = "Wydruk - Dokumenty"
        Me.tabWydrukDokumenty.UseVisualStyleBackColor = True
        '
        'dgDokumenty
        '
        Me.dgDokumenty.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.dgDokumenty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDokumenty.Location = New System.Drawing.Point(0, 55)
        Me.dgDokumenty.Name = "dgDokumenty"
        Me.dgDokumenty.Size = New System.Drawing.Size(826, 458)
        Me.dgDokumenty.TabIndex = 1
        '
        'pnlDokumentyTop
        '
        Me.pnlDokumentyTop.Controls.Add(Me.dtDataUmowy)
        Me.pnlDokumentyTop.Controls.Add(Me.lblDataUmowy)
        Me.pnlDokumentyTop.Controls.Add(Me.cmbRodzajUmowy)
        Me.pnlDokumentyTop.Controls.Add(Me.lblRodzajUmowy)
        Me.pnlDokumentyTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDokumentyTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlDokumentyTop.Name = "pnlDokumentyTop"
        Me.pnlDokumentyTop.Size = New System.Drawing.Size(826, 55)
        Me.pnlDokumentyTop.TabIndex = 0
        '
        'dtDataUmowy
        '
        Me.dtDataUmowy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtDataUmowy.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDataUmowy.Location = New System.Drawing.Point(560, 18)
        Me.dtDataUmowy.Name = "dtDataUmowy"
        Me.dtDataUmowy.ShowCheckBox = True
        Me.dtDataUmowy.Size = New System.Drawing.Size(124, 20)
        Me.dtDataUmowy.TabIndex = 3
        '
        'lblDataUmowy
        '
        Me.lblDataUmowy.AutoSize = True
        Me.lblDataUmowy.Location = New System.Drawing.Point(467, 20)
        Me.lblDataUmowy.Name = "lblDataUmowy"
        Me.lblDataUmowy.Size = New System.Drawing.Size(69, 13)
        Me.lblDataUmowy.TabIndex = 2
        Me.lblDataUmowy.Text = "Data umowy:"
        '
        'cmbRodzajUmowy
        '
        Me.cmbRodzajUmowy.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRodzajUmowy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbRodzajUmowy.FormattingEnabled = True
        Me.cmbRodzajUmowy.Location = New System.Drawing.Point(122, 17)
        Me.cmbRodzajUmowy.Name = "cmbRodzajUmowy"
        Me.cmbRodzajUmowy.Size = New System.Drawing.Size(327, 21)
        Me.cmbRodzajUmowy.TabIndex = 1
        '
        'lblRodzajUmowy
        '
        Me.lblRodzajUmowy.AutoSize = True
        Me.lblRodzajUmowy.Location = New System.Drawing.Point(8, 20)
        Me.lblRodzajUmowy.Name = "lblRodzajUmowy"
        Me.lblRodzajUmowy.Size = New System.Drawing.Size(79, 13)
        Me.lblRodzajUmowy.TabIndex = 0
        Me.lblRodzajUmowy.Text = "Rodzaj umowy:"
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(834, 70)
        Me.ctrToolbar.TabIndex = 0
        '
        'frmKalkulatorRejenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(834, 718)
        Me.Controls.Add(Me.tabWidok)
        Me.Controls.Add(Me.pnlPodsumowanie)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKalkulatorRejenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmKalkulatorRejenta"
        Me.pnlPodsumowanie.ResumeLayout(False)
        Me.pnlPodsumowanie.PerformLayout()
        Me.tabWidok.ResumeLayout(False)
        Me.tabKalkulatorRejenta.ResumeLayout(False)
        Me.pnlNaglowekKolumn.ResumeLayout(False)
        Me.tabWydrukDokumenty.ResumeLayout(False)
        Me.pnlDokumentyTop.ResumeLayout(False)
        Me.pnlDokumentyTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctrToolbar As PelbeTor.ctrToolbar
    Friend WithEvents pnlPodsumowanie As System.Windows.Forms.Panel
    Friend WithEvents grpPodsumowanie As PelbeTor.ctrGroupBox2
    Friend WithEvents lblRazem As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblBrutto As System.Windows.Forms.Label
    Friend WithEvents lblVat As System.Windows.Forms.Label
    Friend WithEvents lblNetto As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblOplSad As System.Windows.Forms.Label
    Friend WithEvents lblSid As System.Windows.Forms.Label
    Friend WithEvents lblPcc As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblInne As System.Windows.Forms.Label
    Friend WithEvents lblWypisy As System.Windows.Forms.Label
    Friend WithEvents lblTaksa As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabWidok As System.Windows.Forms.TabControl
    Friend WithEvents tabKalkulatorRejenta As System.Windows.Forms.TabPage
    Friend WithEvents tabWydrukDokumenty As System.Windows.Forms.TabPage
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlNaglowekKolumn As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNaglowekNetto As System.Windows.Forms.Label
    Friend WithEvents lblStawka As System.Windows.Forms.Label
    Friend WithEvents lblPodstawa As System.Windows.Forms.Label
    Friend WithEvents pnlDokumentyTop As System.Windows.Forms.Panel
    Friend WithEvents lblDataUmowy As System.Windows.Forms.Label
    Friend WithEvents cmbRodzajUmowy As PelbeTor.ctrComboBox
    Friend WithEvents lblRodzajUmowy As System.Windows.Forms.Label
    Friend WithEvents dtDataUmowy As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgDokumenty As PelbeTor.ctrGridTabela
End Class
