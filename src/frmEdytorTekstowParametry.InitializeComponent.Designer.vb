Partial Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabWidok = New System.Windows.Forms.TabControl
        Me.tabRozwiniecia = New System.Windows.Forms.TabPage
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.cmbSuffix = New PelbeTor.ctrComboBox
        Me.lblSuffix = New System.Windows.Forms.Label
        Me.cmbCyfryRozwiniecie2 = New PelbeTor.ctrComboBox
        Me.lblCyfryRozwiniecie2 = New System.Windows.Forms.Label
        Me.cmbSeparator2 = New PelbeTor.ctrComboBox
        Me.lblSeparator2 = New System.Windows.Forms.Label
        Me.cmbCyfryRozwiniecie1 = New PelbeTor.ctrComboBox
        Me.lblCyfryRozwiniecie1 = New System.Windows.Forms.Label
        Me.cmbSeparator1 = New PelbeTor.ctrComboBox
        Me.lblSeparator1 = New System.Windows.Forms.Label
        Me.txtPrefix = New System.Windows.Forms.TextBox
        Me.cmbPrefix = New PelbeTor.ctrComboBox
        Me.lblPrefix = New System.Windows.Forms.Label
        Me.cbtRozwinieciaPrzywrocDomyslne = New System.Windows.Forms.Button
        Me.lblFormat = New System.Windows.Forms.Label
        Me.lblPrzypadek = New System.Windows.Forms.Label
        Me.cmbFormat = New PelbeTor.ctrComboBox
        Me.cmbPrzypadek = New PelbeTor.ctrComboBox
        Me.lblRozwiniecieTyp = New System.Windows.Forms.Label
        Me.cmbRozwiniecieTyp = New PelbeTor.ctrComboBox
        Me.tabKreskowanie = New System.Windows.Forms.TabPage
        Me.cbtKreskowaniePrzywrocUstawienia = New System.Windows.Forms.Button
        Me.numPrzesuniecie = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCzcionka = New System.Windows.Forms.Label
        Me.cmbKreskowanieCzcionka = New PelbeTor.ctrComboBox
        Me.tabWyszukiwanie = New System.Windows.Forms.TabPage
        Me.cbtWyszukiwaniePrzywroc = New System.Windows.Forms.Button
        Me.lblSzukanyTekst = New System.Windows.Forms.Label
        Me.cmbWyszukiwanieTekst = New PelbeTor.ctrComboBox
        Me.tabParagrafy = New System.Windows.Forms.TabPage
        Me.cbtParagrafyUstawieniaPrzywroc = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblParagrafySymbol = New System.Windows.Forms.Label
        Me.cmbParagrafyCzcionka = New PelbeTor.ctrComboBox
        Me.cmbParagrafyWyrownanie = New PelbeTor.ctrComboBox
        Me.cmbParagrafySuffix = New PelbeTor.ctrComboBox
        Me.cmbParagrafyFormat = New PelbeTor.ctrComboBox
        Me.cmbParagrafySymbol = New PelbeTor.ctrComboBox
        Me.tabKlawisze = New System.Windows.Forms.TabPage
        Me.cbtKlawiszePrzywroc = New System.Windows.Forms.Button
        Me.txtKlawiszeNowy = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtKlawiszeAktualny = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblKlawiszeFunkcja = New System.Windows.Forms.Label
        Me.cmbKlawiszeFunkcja = New PelbeTor.ctrComboBox
        Me.tabInne = New System.Windows.Forms.TabPage
        Me.cbtInnePrzywroc = New System.Windows.Forms.Button
        Me.chkInnePrzelicz = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbInneTabOpcja = New PelbeTor.ctrComboBox
        Me.CtrGroupBox21 = New PelbeTor.ctrGroupBox2
        Me.cmbInneLRzeczywista = New PelbeTor.ctrComboBox
        Me.cmbInneLCalkowita = New PelbeTor.ctrComboBox
        Me.grpInneDomyslneRozwiniecie = New PelbeTor.ctrGroupBox2
        Me.tabRepertorium = New System.Windows.Forms.TabPage
        Me.cbtRepertoriumPrzywroc = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbRepaPisowniaNazwiskImion = New PelbeTor.ctrComboBox
        Me.grpRepertorium = New PelbeTor.ctrGroupBox2
        Me.pnlPrzyklad = New System.Windows.Forms.Panel
        Me.txtPrzyklad = New System.Windows.Forms.RichTextBox
        Me.grpPrzyklad = New PelbeTor.ctrGroupBox2
        Me.ctrToolbar = New PelbeTor.ctrToolbar
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.tabWidok.SuspendLayout()
        Me.tabRozwiniecia.SuspendLayout()
        Me.tabKreskowanie.SuspendLayout()
        CType(Me.numPrzesuniecie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabWyszukiwanie.SuspendLayout()
        Me.tabParagrafy.SuspendLayout()
        Me.tabKlawisze.SuspendLayout()
        Me.tabInne.SuspendLayout()
        Me.tabRepertorium.SuspendLayout()
        Me.pnlPrzyklad.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabWidok
        '
        Me.tabWidok.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabWidok.Controls.Add(Me.tabRozwiniecia)
        Me.tabWidok.Controls.Add(Me.tabKreskowanie)
        Me.tabWidok.Controls.Add(Me.tabWyszukiwanie)
        Me.tabWidok.Controls.Add(Me.tabParagrafy)
        Me.tabWidok.Controls.Add(Me.tabKlawisze)
        Me.tabWidok.Controls.Add(Me.tabInne)
        Me.tabWidok.Controls.Add(Me.tabRepertorium)
        Me.tabWidok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabWidok.Location = New System.Drawing.Point(0, 70)
        Me.tabWidok.Name = "tabWidok"
        Me.tabWidok.SelectedIndex = 0
        Me.tabWidok.Size = New System.Drawing.Size(784, 188)
        Me.tabWidok.TabIndex = 3
        '
        'tabRozwiniecia
        '
        Me.tabRozwiniecia.Controls.Add(Me.txtSuffix)
        Me.tabRozwiniecia.Controls.Add(Me.cmbSuffix)
        Me.tabRozwiniecia.Controls.Add(Me.lblSuffix)
        Me.tabRozwiniecia.Controls.Add(Me.cmbCyfryRozwiniecie2)
        Me.tabRozwiniecia.Controls.Add(Me.lblCyfryRozwiniecie2)
        Me.tabRozwiniecia.Controls.Add(Me.cmbSeparator2)
        Me.tabRozwiniecia.Controls.Add(Me.lblSeparator2)
        Me.tabRozwiniecia.Controls.Add(Me.cmbCyfryRozwiniecie1)
        Me.tabRozwiniecia.Controls.Add(Me.lblCyfryRozwiniecie1)
        Me.tabRozwiniecia.Controls.Add(Me.cmbSeparator1)
        Me.tabRozwiniecia.Controls.Add(Me.lblSeparator1)
        Me.tabRozwiniecia.Controls.Add(Me.txtPrefix)
        Me.tabRozwiniecia.Controls.Add(Me.cmbPrefix)
        Me.tabRozwiniecia.Controls.Add(Me.lblPrefix)
        Me.tabRozwiniecia.Controls.Add(Me.cbtRozwinieciaPrzywrocDomyslne)
        Me.tabRozwiniecia.Controls.Add(Me.lblFormat)
        Me.tabRozwiniecia.Controls.Add(Me.lblPrzypadek)
        Me.tabRozwiniecia.Controls.Add(Me.cmbFormat)
        Me.tabRozwiniecia.Controls.Add(Me.cmbPrzypadek)
        Me.tabRozwiniecia.Controls.Add(Me.lblRozwiniecieTyp)
        Me.tabRozwiniecia.Controls.Add(Me.cmbRozwiniecieTyp)
        Me.tabRozwiniecia.Location = New System.Drawing.Point(4, 25)
        Me.tabRozwiniecia.Name = "tabRozwiniecia"
        Me.tabRozwiniecia.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRozwiniecia.Size = New System.Drawing.Size(776, 159)
        Me.tabRozwiniecia.TabIndex = 0
        Me.tabRozwiniecia.Text = "Rozwinięcia słowne"
        Me.tabRozwiniecia.UseVisualStyleBackColor = True
        '
        'txtSuffix
        '
        Me.txtSuffix.Enabled = False
        Me.txtSuffix.Location = New System.Drawing.Point(612, 100)
        Me.txtSuffix.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(76, 20)
        Me.txtSuffix.TabIndex = 20
        '
        'cmbSuffix
        '
        Me.cmbSuffix.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSuffix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuffix.Enabled = False
        Me.cmbSuffix.FormattingEnabled = True
        Me.cmbSuffix.Location = New System.Drawing.Point(690, 100)
        Me.cmbSuffix.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbSuffix.Name = "cmbSuffix"
        Me.cmbSuffix.Size = New System.Drawing.Size(72, 21)
        Me.cmbSuffix.TabIndex = 19
        '
        'lblSuffix
        '
        Me.lblSuffix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSuffix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSuffix.Location = New System.Drawing.Point(612, 80)
        Me.lblSuffix.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(150, 18)
        Me.lblSuffix.TabIndex = 18
        Me.lblSuffix.Text = "suffix"
        Me.lblSuffix.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbCyfryRozwiniecie2
        '
        Me.cmbCyfryRozwiniecie2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCyfryRozwiniecie2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCyfryRozwiniecie2.Enabled = False
        Me.cmbCyfryRozwiniecie2.FormattingEnabled = True
        Me.cmbCyfryRozwiniecie2.Location = New System.Drawing.Point(460, 100)
        Me.cmbCyfryRozwiniecie2.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbCyfryRozwiniecie2.Name = "cmbCyfryRozwiniecie2"
        Me.cmbCyfryRozwiniecie2.Size = New System.Drawing.Size(150, 21)
        Me.cmbCyfryRozwiniecie2.TabIndex = 17
        '
        'lblCyfryRozwiniecie2
        '
        Me.lblCyfryRozwiniecie2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCyfryRozwiniecie2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCyfryRozwiniecie2.Location = New System.Drawing.Point(460, 80)
        Me.lblCyfryRozwiniecie2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblCyfryRozwiniecie2.Name = "lblCyfryRozwiniecie2"
        Me.lblCyfryRozwiniecie2.Size = New System.Drawing.Size(150, 18)
        Me.lblCyfryRozwiniecie2.TabIndex = 16
        Me.lblCyfryRozwiniecie2.Text = "cyfry lub rozwinięcie"
        Me.lblCyfryRozwiniecie2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbSeparator2
        '
        Me.cmbSeparator2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSeparator2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeparator2.Enabled = False
        Me.cmbSeparator2.FormattingEnabled = True
        Me.cmbSeparator2.Location = New System.Drawing.Point(383, 100)
        Me.cmbSeparator2.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbSeparator2.Name = "cmbSeparator2"
        Me.cmbSeparator2.Size = New System.Drawing.Size(75, 21)
        Me.cmbSeparator2.TabIndex = 15
        '
        'lblSeparator2
        '
        Me.lblSeparator2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeparator2.Location = New System.Drawing.Point(383, 80)
        Me.lblSeparator2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblSeparator2.Name = "lblSeparator2"
        Me.lblSeparator2.Size = New System.Drawing.Size(75, 18)
        Me.lblSeparator2.TabIndex = 14
        Me.lblSeparator2.Text = "separator"
        Me.lblSeparator2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbCyfryRozwiniecie1
        '
        Me.cmbCyfryRozwiniecie1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCyfryRozwiniecie1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCyfryRozwiniecie1.Enabled = False
        Me.cmbCyfryRozwiniecie1.FormattingEnabled = True
        Me.cmbCyfryRozwiniecie1.Location = New System.Drawing.Point(231, 100)
        Me.cmbCyfryRozwiniecie1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbCyfryRozwiniecie1.Name = "cmbCyfryRozwiniecie1"
        Me.cmbCyfryRozwiniecie1.Size = New System.Drawing.Size(150, 21)
        Me.cmbCyfryRozwiniecie1.TabIndex = 13
        '
        'lblCyfryRozwiniecie1
        '
        Me.lblCyfryRozwiniecie1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCyfryRozwiniecie1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCyfryRozwiniecie1.Location = New System.Drawing.Point(231, 80)
        Me.lblCyfryRozwiniecie1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblCyfryRozwiniecie1.Name = "lblCyfryRozwiniecie1"
        Me.lblCyfryRozwiniecie1.Size = New System.Drawing.Size(150, 18)
        Me.lblCyfryRozwiniecie1.TabIndex = 12
        Me.lblCyfryRozwiniecie1.Text = "cyfry lub rozwinięcie"
        Me.lblCyfryRozwiniecie1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbSeparator1
        '
        Me.cmbSeparator1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSeparator1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeparator1.Enabled = False
        Me.cmbSeparator1.FormattingEnabled = True
        Me.cmbSeparator1.Location = New System.Drawing.Point(154, 100)
        Me.cmbSeparator1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbSeparator1.Name = "cmbSeparator1"
        Me.cmbSeparator1.Size = New System.Drawing.Size(75, 21)
        Me.cmbSeparator1.TabIndex = 11
        '
        'lblSeparator1
        '
        Me.lblSeparator1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeparator1.Location = New System.Drawing.Point(154, 80)
        Me.lblSeparator1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblSeparator1.Name = "lblSeparator1"
        Me.lblSeparator1.Size = New System.Drawing.Size(75, 18)
        Me.lblSeparator1.TabIndex = 10
        Me.lblSeparator1.Text = "separator"
        Me.lblSeparator1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPrefix
        '
        Me.txtPrefix.Enabled = False
        Me.txtPrefix.Location = New System.Drawing.Point(76, 100)
        Me.txtPrefix.Margin = New System.Windows.Forms.Padding(1)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(76, 20)
        Me.txtPrefix.TabIndex = 9
        '
        'cmbPrefix
        '
        Me.cmbPrefix.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrefix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrefix.Enabled = False
        Me.cmbPrefix.FormattingEnabled = True
        Me.cmbPrefix.Location = New System.Drawing.Point(12, 99)
        Me.cmbPrefix.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbPrefix.Name = "cmbPrefix"
        Me.cmbPrefix.Size = New System.Drawing.Size(62, 21)
        Me.cmbPrefix.TabIndex = 8
        '
        'lblPrefix
        '
        Me.lblPrefix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrefix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrefix.Location = New System.Drawing.Point(12, 80)
        Me.lblPrefix.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(140, 18)
        Me.lblPrefix.TabIndex = 7
        Me.lblPrefix.Text = "prefix"
        Me.lblPrefix.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbtRozwinieciaPrzywrocDomyslne
        '
        Me.cbtRozwinieciaPrzywrocDomyslne.Enabled = False
        Me.cbtRozwinieciaPrzywrocDomyslne.Location = New System.Drawing.Point(606, 19)
        Me.cbtRozwinieciaPrzywrocDomyslne.Name = "cbtRozwinieciaPrzywrocDomyslne"
        Me.cbtRozwinieciaPrzywrocDomyslne.Size = New System.Drawing.Size(162, 23)
        Me.cbtRozwinieciaPrzywrocDomyslne.TabIndex = 6
        Me.cbtRozwinieciaPrzywrocDomyslne.Text = "Przywróć ustawienia domyślne"
        Me.cbtRozwinieciaPrzywrocDomyslne.UseVisualStyleBackColor = True
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Location = New System.Drawing.Point(281, 36)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(42, 13)
        Me.lblFormat.TabIndex = 5
        Me.lblFormat.Text = "Format:"
        '
        'lblPrzypadek
        '
        Me.lblPrzypadek.AutoSize = True
        Me.lblPrzypadek.Location = New System.Drawing.Point(8, 36)
        Me.lblPrzypadek.Name = "lblPrzypadek"
        Me.lblPrzypadek.Size = New System.Drawing.Size(60, 13)
        Me.lblPrzypadek.TabIndex = 4
        Me.lblPrzypadek.Text = "Przypadek:"
        '
        'cmbFormat
        '
        Me.cmbFormat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.Enabled = False
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(355, 33)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(245, 21)
        Me.cmbFormat.TabIndex = 3
        '
        'cmbPrzypadek
        '
        Me.cmbPrzypadek.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrzypadek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrzypadek.Enabled = False
        Me.cmbPrzypadek.FormattingEnabled = True
        Me.cmbPrzypadek.Location = New System.Drawing.Point(97, 33)
        Me.cmbPrzypadek.Name = "cmbPrzypadek"
        Me.cmbPrzypadek.Size = New System.Drawing.Size(135, 21)
        Me.cmbPrzypadek.TabIndex = 2
        '
        'lblRozwiniecieTyp
        '
        Me.lblRozwiniecieTyp.AutoSize = True
        Me.lblRozwiniecieTyp.Location = New System.Drawing.Point(8, 9)
        Me.lblRozwiniecieTyp.Name = "lblRozwiniecieTyp"
        Me.lblRozwiniecieTyp.Size = New System.Drawing.Size(83, 13)
        Me.lblRozwiniecieTyp.TabIndex = 1
        Me.lblRozwiniecieTyp.Text = "Typ rozwinięcia:"
        '
        'cmbRozwiniecieTyp
        '
        Me.cmbRozwiniecieTyp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRozwiniecieTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRozwiniecieTyp.FormattingEnabled = True
        Me.cmbRozwiniecieTyp.Location = New System.Drawing.Point(97, 6)
        Me.cmbRozwiniecieTyp.Name = "cmbRozwiniecieTyp"
        Me.cmbRozwiniecieTyp.Size = New System.Drawing.Size(503, 21)
        Me.cmbRozwiniecieTyp.TabIndex = 0
        '
        'tabKreskowanie
        '
        Me.tabKreskowanie.Controls.Add(Me.cbtKreskowaniePrzywrocUstawienia)
        Me.tabKreskowanie.Controls.Add(Me.numPrzesuniecie)
        Me.tabKreskowanie.Controls.Add(Me.Label1)
        Me.tabKreskowanie.Controls.Add(Me.lblCzcionka)
        Me.tabKreskowanie.Controls.Add(Me.cmbKreskowanieCzcionka)
        Me.tabKreskowanie.Location = New System.Drawing.Point(4, 25)
        Me.tabKreskowanie.Name = "tabKreskowanie"
        Me.tabKreskowanie.Padding = New System.Windows.Forms.Padding(3)
        Me.tabKreskowanie.Size = New System.Drawing.Size(776, 159)
        Me.tabKreskowanie.TabIndex = 1
        Me.tabKreskowanie.Text = "Kreskowanie"
        Me.tabKreskowanie.UseVisualStyleBackColor = True
        '
        'cbtKreskowaniePrzywrocUstawienia
        '
        Me.cbtKreskowaniePrzywrocUstawienia.Location = New System.Drawing.Point(360, 20)
        Me.cbtKreskowaniePrzywrocUstawienia.Name = "cbtKreskowaniePrzywrocUstawienia"
        Me.cbtKreskowaniePrzywrocUstawienia.Size = New System.Drawing.Size(179, 23)
        Me.cbtKreskowaniePrzywrocUstawienia.TabIndex = 4
        Me.cbtKreskowaniePrzywrocUstawienia.Text = "przywróć ustawienia domyślne"
        Me.cbtKreskowaniePrzywrocUstawienia.UseVisualStyleBackColor = True
        '
        'numPrzesuniecie
        '
        Me.numPrzesuniecie.Location = New System.Drawing.Point(241, 63)
        Me.numPrzesuniecie.Name = "numPrzesuniecie"
        Me.numPrzesuniecie.Size = New System.Drawing.Size(113, 20)
        Me.numPrzesuniecie.TabIndex = 3
        Me.numPrzesuniecie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "przesunięcie względem prawego marginesu:"
        '
        'lblCzcionka
        '
        Me.lblCzcionka.AutoSize = True
        Me.lblCzcionka.Location = New System.Drawing.Point(21, 25)
        Me.lblCzcionka.Name = "lblCzcionka"
        Me.lblCzcionka.Size = New System.Drawing.Size(53, 13)
        Me.lblCzcionka.TabIndex = 0
        Me.lblCzcionka.Text = "czcionka:"
        '
        'cmbKreskowanieCzcionka
        '
        Me.cmbKreskowanieCzcionka.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbKreskowanieCzcionka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKreskowanieCzcionka.FormattingEnabled = True
        Me.cmbKreskowanieCzcionka.Location = New System.Drawing.Point(119, 22)
        Me.cmbKreskowanieCzcionka.Name = "cmbKreskowanieCzcionka"
        Me.cmbKreskowanieCzcionka.Size = New System.Drawing.Size(235, 21)
        Me.cmbKreskowanieCzcionka.TabIndex = 1
        '
        'tabWyszukiwanie
        '
        Me.tabWyszukiwanie.Controls.Add(Me.cbtWyszukiwaniePrzywroc)
        Me.tabWyszukiwanie.Controls.Add(Me.lblSzukanyTekst)
        Me.tabWyszukiwanie.Controls.Add(Me.cmbWyszukiwanieTekst)
        Me.tabWyszukiwanie.Location = New System.Drawing.Point(4, 25)
        Me.tabWyszukiwanie.Name = "tabWyszukiwanie"
        Me.tabWyszukiwanie.Size = New System.Drawing.Size(776, 159)
        Me.tabWyszukiwanie.TabIndex = 2
        Me.tabWyszukiwanie.Text = "Wyszukiwanie"
        Me.tabWyszukiwanie.UseVisualStyleBackColor = True
        '
        'cbtWyszukiwaniePrzywroc
        '
        Me.cbtWyszukiwaniePrzywroc.Location = New System.Drawing.Point(291, 22)
        Me.cbtWyszukiwaniePrzywroc.Name = "cbtWyszukiwaniePrzywroc"
        Me.cbtWyszukiwaniePrzywroc.Size = New System.Drawing.Size(179, 23)
        Me.cbtWyszukiwaniePrzywroc.TabIndex = 5
        Me.cbtWyszukiwaniePrzywroc.Text = "przywróć ustawienia domyślne"
        Me.cbtWyszukiwaniePrzywroc.UseVisualStyleBackColor = True
        '
        'lblSzukanyTekst
        '
        Me.lblSzukanyTekst.AutoSize = True
        Me.lblSzukanyTekst.Location = New System.Drawing.Point(17, 27)
        Me.lblSzukanyTekst.Name = "lblSzukanyTekst"
        Me.lblSzukanyTekst.Size = New System.Drawing.Size(75, 13)
        Me.lblSzukanyTekst.TabIndex = 0
        Me.lblSzukanyTekst.Text = "szukany tekst:"
        '
        'cmbWyszukiwanieTekst
        '
        Me.cmbWyszukiwanieTekst.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbWyszukiwanieTekst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWyszukiwanieTekst.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbWyszukiwanieTekst.FormattingEnabled = True
        Me.cmbWyszukiwanieTekst.Location = New System.Drawing.Point(120, 22)
        Me.cmbWyszukiwanieTekst.Name = "cmbWyszukiwanieTekst"
        Me.cmbWyszukiwanieTekst.Size = New System.Drawing.Size(121, 23)
        Me.cmbWyszukiwanieTekst.TabIndex = 1
        '
        'tabParagrafy
        '
        Me.tabParagrafy.Controls.Add(Me.cbtParagrafyUstawieniaPrzywroc)
        Me.tabParagrafy.Controls.Add(Me.Label5)
        Me.tabParagrafy.Controls.Add(Me.Label4)
        Me.tabParagrafy.Controls.Add(Me.Label3)
        Me.tabParagrafy.Controls.Add(Me.Label2)
        Me.tabParagrafy.Controls.Add(Me.lblParagrafySymbol)
        Me.tabParagrafy.Controls.Add(Me.cmbParagrafyCzcionka)
        Me.tabParagrafy.Controls.Add(Me.cmbParagrafyWyrownanie)
        Me.tabParagrafy.Controls.Add(Me.cmbParagrafySuffix)
        Me.tabParagrafy.Controls.Add(Me.cmbParagrafyFormat)
        Me.tabParagrafy.Controls.Add(Me.cmbParagrafySymbol)
        Me.tabParagrafy.Location = New System.Drawing.Point(4, 25)
        Me.tabParagrafy.Name = "tabParagrafy"
        Me.tabParagrafy.Size = New System.Drawing.Size(776, 159)
        Me.tabParagrafy.TabIndex = 3
        Me.tabParagrafy.Text = "Paragrafy"
        Me.tabParagrafy.UseVisualStyleBackColor = True
        '
        'cbtParagrafyUstawieniaPrzywroc
        '
        Me.cbtParagrafyUstawieniaPrzywroc.Location = New System.Drawing.Point(579, 73)
        Me.cbtParagrafyUstawieniaPrzywroc.Name = "cbtParagrafyUstawieniaPrzywroc"
        Me.cbtParagrafyUstawieniaPrzywroc.Size = New System.Drawing.Size(179, 23)
        Me.cbtParagrafyUstawieniaPrzywroc.TabIndex = 18
        Me.cbtParagrafyUstawieniaPrzywroc.Text = "przywróć ustawienia domyślne"
        Me.cbtParagrafyUstawieniaPrzywroc.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Location = New System.Drawing.Point(608, 16)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 18)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "czcionka"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Location = New System.Drawing.Point(456, 16)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 18)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "wyrównanie"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(304, 16)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 18)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "suffix"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(172, 16)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 18)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "format"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblParagrafySymbol
        '
        Me.lblParagrafySymbol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParagrafySymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParagrafySymbol.Location = New System.Drawing.Point(20, 16)
        Me.lblParagrafySymbol.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblParagrafySymbol.Name = "lblParagrafySymbol"
        Me.lblParagrafySymbol.Size = New System.Drawing.Size(150, 18)
        Me.lblParagrafySymbol.TabIndex = 8
        Me.lblParagrafySymbol.Text = "symbol"
        Me.lblParagrafySymbol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbParagrafyCzcionka
        '
        Me.cmbParagrafyCzcionka.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParagrafyCzcionka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParagrafyCzcionka.FormattingEnabled = True
        Me.cmbParagrafyCzcionka.Location = New System.Drawing.Point(608, 37)
        Me.cmbParagrafyCzcionka.Name = "cmbParagrafyCzcionka"
        Me.cmbParagrafyCzcionka.Size = New System.Drawing.Size(150, 21)
        Me.cmbParagrafyCzcionka.TabIndex = 17
        '
        'cmbParagrafyWyrownanie
        '
        Me.cmbParagrafyWyrownanie.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParagrafyWyrownanie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParagrafyWyrownanie.FormattingEnabled = True
        Me.cmbParagrafyWyrownanie.Location = New System.Drawing.Point(456, 37)
        Me.cmbParagrafyWyrownanie.Name = "cmbParagrafyWyrownanie"
        Me.cmbParagrafyWyrownanie.Size = New System.Drawing.Size(150, 21)
        Me.cmbParagrafyWyrownanie.TabIndex = 15
        '
        'cmbParagrafySuffix
        '
        Me.cmbParagrafySuffix.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParagrafySuffix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParagrafySuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbParagrafySuffix.FormattingEnabled = True
        Me.cmbParagrafySuffix.Location = New System.Drawing.Point(304, 37)
        Me.cmbParagrafySuffix.Name = "cmbParagrafySuffix"
        Me.cmbParagrafySuffix.Size = New System.Drawing.Size(150, 21)
        Me.cmbParagrafySuffix.TabIndex = 13
        '
        'cmbParagrafyFormat
        '
        Me.cmbParagrafyFormat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParagrafyFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParagrafyFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbParagrafyFormat.FormattingEnabled = True
        Me.cmbParagrafyFormat.Location = New System.Drawing.Point(172, 37)
        Me.cmbParagrafyFormat.Name = "cmbParagrafyFormat"
        Me.cmbParagrafyFormat.Size = New System.Drawing.Size(130, 21)
        Me.cmbParagrafyFormat.TabIndex = 11
        '
        'cmbParagrafySymbol
        '
        Me.cmbParagrafySymbol.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParagrafySymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParagrafySymbol.FormattingEnabled = True
        Me.cmbParagrafySymbol.Location = New System.Drawing.Point(20, 37)
        Me.cmbParagrafySymbol.Name = "cmbParagrafySymbol"
        Me.cmbParagrafySymbol.Size = New System.Drawing.Size(150, 21)
        Me.cmbParagrafySymbol.TabIndex = 9
        '
        'tabKlawisze
        '
        Me.tabKlawisze.Controls.Add(Me.cbtKlawiszePrzywroc)
        Me.tabKlawisze.Controls.Add(Me.txtKlawiszeNowy)
        Me.tabKlawisze.Controls.Add(Me.Label7)
        Me.tabKlawisze.Controls.Add(Me.txtKlawiszeAktualny)
        Me.tabKlawisze.Controls.Add(Me.Label6)
        Me.tabKlawisze.Controls.Add(Me.lblKlawiszeFunkcja)
        Me.tabKlawisze.Controls.Add(Me.cmbKlawiszeFunkcja)
        Me.tabKlawisze.Location = New System.Drawing.Point(4, 25)
        Me.tabKlawisze.Name = "tabKlawisze"
        Me.tabKlawisze.Size = New System.Drawing.Size(776, 159)
        Me.tabKlawisze.TabIndex = 4
        Me.tabKlawisze.Text = "Klawisze"
        Me.tabKlawisze.UseVisualStyleBackColor = True
        '
        'cbtKlawiszePrzywroc
        '
        Me.cbtKlawiszePrzywroc.Location = New System.Drawing.Point(589, 7)
        Me.cbtKlawiszePrzywroc.Name = "cbtKlawiszePrzywroc"
        Me.cbtKlawiszePrzywroc.Size = New System.Drawing.Size(179, 23)
        Me.cbtKlawiszePrzywroc.TabIndex = 19
        Me.cbtKlawiszePrzywroc.Text = "przywróć ustawienia domyślne"
        Me.cbtKlawiszePrzywroc.UseVisualStyleBackColor = True
        '
        'txtKlawiszeNowy
        '
        Me.txtKlawiszeNowy.Enabled = False
        Me.txtKlawiszeNowy.Location = New System.Drawing.Point(162, 62)
        Me.txtKlawiszeNowy.Name = "txtKlawiszeNowy"
        Me.txtKlawiszeNowy.Size = New System.Drawing.Size(93, 20)
        Me.txtKlawiszeNowy.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Nowy klawisz skrótu:"
        '
        'txtKlawiszeAktualny
        '
        Me.txtKlawiszeAktualny.Location = New System.Drawing.Point(162, 36)
        Me.txtKlawiszeAktualny.Name = "txtKlawiszeAktualny"
        Me.txtKlawiszeAktualny.ReadOnly = True
        Me.txtKlawiszeAktualny.Size = New System.Drawing.Size(93, 20)
        Me.txtKlawiszeAktualny.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Aktualny klawisz skrótu:"
        '
        'lblKlawiszeFunkcja
        '
        Me.lblKlawiszeFunkcja.AutoSize = True
        Me.lblKlawiszeFunkcja.Location = New System.Drawing.Point(18, 12)
        Me.lblKlawiszeFunkcja.Name = "lblKlawiszeFunkcja"
        Me.lblKlawiszeFunkcja.Size = New System.Drawing.Size(48, 13)
        Me.lblKlawiszeFunkcja.TabIndex = 2
        Me.lblKlawiszeFunkcja.Text = "Funkcja:"
        '
        'cmbKlawiszeFunkcja
        '
        Me.cmbKlawiszeFunkcja.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbKlawiszeFunkcja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKlawiszeFunkcja.FormattingEnabled = True
        Me.cmbKlawiszeFunkcja.Location = New System.Drawing.Point(162, 9)
        Me.cmbKlawiszeFunkcja.Name = "cmbKlawiszeFunkcja"
        Me.cmbKlawiszeFunkcja.Size = New System.Drawing.Size(237, 21)
        Me.cmbKlawiszeFunkcja.TabIndex = 3
        '
        'tabInne
        '
        Me.tabInne.Controls.Add(Me.cbtInnePrzywroc)
        Me.tabInne.Controls.Add(Me.chkInnePrzelicz)
        Me.tabInne.Controls.Add(Me.Label10)
        Me.tabInne.Controls.Add(Me.Label9)
        Me.tabInne.Controls.Add(Me.Label8)
        Me.tabInne.Controls.Add(Me.cmbInneTabOpcja)
        Me.tabInne.Controls.Add(Me.CtrGroupBox21)
        Me.tabInne.Controls.Add(Me.cmbInneLRzeczywista)
        Me.tabInne.Controls.Add(Me.cmbInneLCalkowita)
        Me.tabInne.Controls.Add(Me.grpInneDomyslneRozwiniecie)
        Me.tabInne.Location = New System.Drawing.Point(4, 25)
        Me.tabInne.Name = "tabInne"
        Me.tabInne.Size = New System.Drawing.Size(776, 159)
        Me.tabInne.TabIndex = 5
        Me.tabInne.Text = "Inne"
        Me.tabInne.UseVisualStyleBackColor = True
        '
        'cbtInnePrzywroc
        '
        Me.cbtInnePrzywroc.Location = New System.Drawing.Point(589, 22)
        Me.cbtInnePrzywroc.Name = "cbtInnePrzywroc"
        Me.cbtInnePrzywroc.Size = New System.Drawing.Size(179, 23)
        Me.cbtInnePrzywroc.TabIndex = 20
        Me.cbtInnePrzywroc.Text = "przywróć ustawienia domyślne"
        Me.cbtInnePrzywroc.UseVisualStyleBackColor = True
        '
        'chkInnePrzelicz
        '
        Me.chkInnePrzelicz.AutoSize = True
        Me.chkInnePrzelicz.Location = New System.Drawing.Point(12, 133)
        Me.chkInnePrzelicz.Name = "chkInnePrzelicz"
        Me.chkInnePrzelicz.Size = New System.Drawing.Size(351, 17)
        Me.chkInnePrzelicz.TabIndex = 11
        Me.chkInnePrzelicz.Text = "podczas eksportu danych przelicz kwoty BRUTTO na kwoty NETTO"
        Me.chkInnePrzelicz.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Klawisz TAB potraktuj jako:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(228, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Liczbę rzeczywistą  (np. 123,55) potraktuj jako:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(203, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Liczbę całkowitą (np. 123) potraktuj jako:"
        '
        'cmbInneTabOpcja
        '
        Me.cmbInneTabOpcja.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInneTabOpcja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInneTabOpcja.FormattingEnabled = True
        Me.cmbInneTabOpcja.Location = New System.Drawing.Point(257, 102)
        Me.cmbInneTabOpcja.Name = "cmbInneTabOpcja"
        Me.cmbInneTabOpcja.Size = New System.Drawing.Size(237, 21)
        Me.cmbInneTabOpcja.TabIndex = 10
        '
        'CtrGroupBox21
        '
        Me.CtrGroupBox21.aapLiniaGrubosc = 1.0!
        Me.CtrGroupBox21.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.CtrGroupBox21.aapTekst = "NIESTANDARDOWA OBSŁUGA KLAWISZY"
        Me.CtrGroupBox21.BackColor = System.Drawing.Color.Transparent
        Me.CtrGroupBox21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CtrGroupBox21.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.CtrGroupBox21.Location = New System.Drawing.Point(0, 78)
        Me.CtrGroupBox21.Name = "CtrGroupBox21"
        Me.CtrGroupBox21.Size = New System.Drawing.Size(776, 15)
        Me.CtrGroupBox21.TabIndex = 8
        '
        'cmbInneLRzeczywista
        '
        Me.cmbInneLRzeczywista.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInneLRzeczywista.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInneLRzeczywista.FormattingEnabled = True
        Me.cmbInneLRzeczywista.Location = New System.Drawing.Point(257, 51)
        Me.cmbInneLRzeczywista.Name = "cmbInneLRzeczywista"
        Me.cmbInneLRzeczywista.Size = New System.Drawing.Size(237, 21)
        Me.cmbInneLRzeczywista.TabIndex = 7
        '
        'cmbInneLCalkowita
        '
        Me.cmbInneLCalkowita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInneLCalkowita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInneLCalkowita.FormattingEnabled = True
        Me.cmbInneLCalkowita.Location = New System.Drawing.Point(257, 24)
        Me.cmbInneLCalkowita.Name = "cmbInneLCalkowita"
        Me.cmbInneLCalkowita.Size = New System.Drawing.Size(237, 21)
        Me.cmbInneLCalkowita.TabIndex = 5
        '
        'grpInneDomyslneRozwiniecie
        '
        Me.grpInneDomyslneRozwiniecie.aapLiniaGrubosc = 1.0!
        Me.grpInneDomyslneRozwiniecie.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpInneDomyslneRozwiniecie.aapTekst = "DOMYŚLNE ROZWINIĘCIE SŁOWNE"
        Me.grpInneDomyslneRozwiniecie.BackColor = System.Drawing.Color.Transparent
        Me.grpInneDomyslneRozwiniecie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpInneDomyslneRozwiniecie.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpInneDomyslneRozwiniecie.Location = New System.Drawing.Point(0, 3)
        Me.grpInneDomyslneRozwiniecie.Name = "grpInneDomyslneRozwiniecie"
        Me.grpInneDomyslneRozwiniecie.Size = New System.Drawing.Size(776, 15)
        Me.grpInneDomyslneRozwiniecie.TabIndex = 0
        '
        'tabRepertorium
        '
        Me.tabRepertorium.Controls.Add(Me.cbtRepertoriumPrzywroc)
        Me.tabRepertorium.Controls.Add(Me.Label11)
        Me.tabRepertorium.Controls.Add(Me.cmbRepaPisowniaNazwiskImion)
        Me.tabRepertorium.Controls.Add(Me.grpRepertorium)
        Me.tabRepertorium.Location = New System.Drawing.Point(4, 25)
        Me.tabRepertorium.Name = "tabRepertorium"
        Me.tabRepertorium.Size = New System.Drawing.Size(776, 159)
        Me.tabRepertorium.TabIndex = 6
        Me.tabRepertorium.Text = "Repertorium"
        Me.tabRepertorium.UseVisualStyleBackColor = True
        '
        'cbtRepertoriumPrzywroc
        '
        Me.cbtRepertoriumPrzywroc.Location = New System.Drawing.Point(589, 45)
        Me.cbtRepertoriumPrzywroc.Name = "cbtRepertoriumPrzywroc"
        Me.cbtRepertoriumPrzywroc.Size = New System.Drawing.Size(179, 23)
        Me.cbtRepertoriumPrzywroc.TabIndex = 20
        Me.cbtRepertoriumPrzywroc.Text = "przywróć ustawienia domyślne"
        Me.cbtRepertoriumPrzywroc.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Pisownia imion i nazwisk"
        '
        'cmbRepaPisowniaNazwiskImion
        '
        Me.cmbRepaPisowniaNazwiskImion.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRepaPisowniaNazwiskImion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRepaPisowniaNazwiskImion.FormattingEnabled = True
        Me.cmbRepaPisowniaNazwiskImion.Location = New System.Drawing.Point(165, 42)
        Me.cmbRepaPisowniaNazwiskImion.Name = "cmbRepaPisowniaNazwiskImion"
        Me.cmbRepaPisowniaNazwiskImion.Size = New System.Drawing.Size(237, 21)
        Me.cmbRepaPisowniaNazwiskImion.TabIndex = 9
        '
        'grpRepertorium
        '
        Me.grpRepertorium.aapLiniaGrubosc = 1.0!
        Me.grpRepertorium.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpRepertorium.aapTekst = "USTAWIENIA MODUŁU ROZPOZNAWANIA TREŚCI AKTU NOTARIALNEGO"
        Me.grpRepertorium.BackColor = System.Drawing.Color.Transparent
        Me.grpRepertorium.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpRepertorium.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpRepertorium.Location = New System.Drawing.Point(0, 8)
        Me.grpRepertorium.Name = "grpRepertorium"
        Me.grpRepertorium.Size = New System.Drawing.Size(776, 15)
        Me.grpRepertorium.TabIndex = 1
        '
        'pnlPrzyklad
        '
        Me.pnlPrzyklad.Controls.Add(Me.txtPrzyklad)
        Me.pnlPrzyklad.Controls.Add(Me.grpPrzyklad)
        Me.pnlPrzyklad.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPrzyklad.Location = New System.Drawing.Point(0, 258)
        Me.pnlPrzyklad.Name = "pnlPrzyklad"
        Me.pnlPrzyklad.Size = New System.Drawing.Size(784, 147)
        Me.pnlPrzyklad.TabIndex = 4
        '
        'txtPrzyklad
        '
        Me.txtPrzyklad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrzyklad.BackColor = System.Drawing.SystemColors.Info
        Me.txtPrzyklad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrzyklad.Location = New System.Drawing.Point(12, 28)
        Me.txtPrzyklad.Name = "txtPrzyklad"
        Me.txtPrzyklad.Size = New System.Drawing.Size(760, 107)
        Me.txtPrzyklad.TabIndex = 24
        Me.txtPrzyklad.Text = ""
        '
        'grpPrzyklad
        '
        Me.grpPrzyklad.aapLiniaGrubosc = 1.0!
        Me.grpPrzyklad.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpPrzyklad.aapTekst = "PRZYKŁAD / OPIS"
        Me.grpPrzyklad.BackColor = System.Drawing.Color.Transparent
        Me.grpPrzyklad.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpPrzyklad.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpPrzyklad.Location = New System.Drawing.Point(4, 7)
        Me.grpPrzyklad.Name = "grpPrzyklad"
        Me.grpPrzyklad.Size = New System.Drawing.Size(776, 15)
        Me.grpPrzyklad.TabIndex = 23
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(784, 70)
        Me.ctrToolbar.TabIndex = 1
        '
        'frmEdytorTekstowParametry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 405)
        Me.Controls.Add(Me.tabWidok)
        Me.Controls.Add(Me.pnlPrzyklad)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdytorTekstowParametry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEdytorTekstowParametry"
        Me.tabWidok.ResumeLayout(False)
        Me.tabRozwiniecia.ResumeLayout(False)
        Me.tabRozwiniecia.PerformLayout()
        Me.tabKreskowanie.ResumeLayout(False)
        Me.tabKreskowanie.PerformLayout()
        CType(Me.numPrzesuniecie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabWyszukiwanie.ResumeLayout(False)
        Me.tabWyszukiwanie.PerformLayout()
        Me.tabParagrafy.ResumeLayout(False)
        Me.tabKlawisze.ResumeLayout(False)
        Me.tabKlawisze.PerformLayout()
        Me.tabInne.ResumeLayout(False)
        Me.tabInne.PerformLayout()
        Me.tabRepertorium.ResumeLayout(False)
        Me.tabRepertorium.PerformLayout()
        Me.pnlPrzyklad.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
