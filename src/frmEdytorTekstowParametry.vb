' A dialog that fills its combo boxes from lookup collections and loads stored settings through
' clsEdytorTekstowParametry.aafXMLLoad. It copies several of those values into the controls and
' saves them with aafXMLSave when OK is accepted. The Load handler builds the toolbar according to
' _aapPrzywilej, fills the lists, applies one shared bold font, then loads the settings and calls
' aafInit, in that order. Toolbar clicks and the Escape and Enter keys all end up in
' aafToolbarButtonClick, and OK saves only when aafKontrolaDanych finds no error tooltip. The font
' created at load is kept in a field so the Disposed handler can release it.
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form

    'Klasa:
    Private _aapEdytorTekstowParametry As New clsEdytorTekstowParametry
    ''' <summary>
    ''' Gives callers access to the settings object the form loads and saves. aafInit runs only from
    ''' Load, so an instance assigned after Load is not shown in the controls, but it is the one
    ''' aafXMLSave is called on when OK is accepted.
    ''' </summary>
    Friend Property aapEdytorTekstowParametry() As clsEdytorTekstowParametry
        Get
            Return _aapEdytorTekstowParametry
        End Get
        Set(ByVal value As clsEdytorTekstowParametry)
            _aapEdytorTekstowParametry = value
        End Set
    End Property

    Private _aapGraphics As New clsGraphics

    ''' <summary>
    ''' Access level of the form. It starts at Brak, the constructor overwrites it, and it then
    ''' decides which toolbar buttons Load adds and whether OK saves.
    ''' </summary>
    Private _aapPrzywilej As clsPrzywilej.enuWartosc = clsPrzywilej.enuWartosc.Brak

    'Zmienne:
    Private blnWczytywanieTypu As Boolean = False
    Private blnZapisRozwiniecia As Boolean = False

    ''' <summary>
    ''' Becomes True only when the Load handler reaches its last statement in the Try, so any
    ''' exception during loading leaves it False.
    ''' </summary>
    Private _aapInitOK As Boolean = False

    ''' <summary>
    ''' Keeps the single font instance that every styled control shares, so it can be disposed
    ''' exactly once when the form is disposed.
    ''' </summary>
    Private _tFont As Font = Nothing

#Region " Konstruktor/Destruktor"
    ''' <summary>
    ''' InitializeComponent must run before anything else, because the Load handler and aafInit
    ''' reach the designer-created controls directly.
    ''' </summary>
    Public Sub New()
        ' Ta wywołanie jest wymagane przez projektanta.
        InitializeComponent()

        ' Dodaj wszelkie inicjowanie po wywołaniu metody InitializeComponent(). 
        _aapPrzywilej = clsPrzywilej.enuWartosc.OdczytZapis

        ' When the access level is Brak, construction ends with an exception, so code that creates
        ' this form has to catch it; no form instance is returned in that case.
        If _aapPrzywilej = clsPrzywilej.enuWartosc.Brak Then
            Throw New Exception("Odmowa dostępu. Brak odpowiednich uprawnień !!!")
        End If
    End Sub

#End Region

#Region " Private "
    ''' <summary>
    ''' Builds the toolbar, fills every lookup combo, styles the controls, then loads the stored
    ''' settings and shows them. Each step depends on the earlier ones, so the order of the blocks
    ''' matters.
    ''' </summary>
    Private Sub aafFrmLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intRejestr As Integer
        Dim aapSkrot As clsEdytorTekstowParametrySkrotyKlaw
        Dim aapLiczbaC As clsEdytorTekstowParametryInneLiczbaCWarianty
        Dim aapLiczbaR As clsEdytorTekstowParametryInneLiczbaRWarianty
        Dim aapTab As clsEdytorTekstowParametryInneTabOpcje
        Dim aapwykresleniaCz As clsEdytorTekstowParametryWykreslenieCzczionki
        Dim aapParagrafyFormatyLiczb As clsEdytorTekstowParametryParagrafFormatyLiczb
        Dim aapParagrafyCzcionki As clsEdytorTekstowParametryParagrafCzcionki
        Dim aapParagrafyTypySuffix As clsEdytorTekstowParametryParagrafSuffixTypy
        Dim aapParagrafySymbole As clsEdytorTekstowParametryParagrafSymbole
        Dim aapParagrafySymboleWyrownania As clsEdytorTekstowParametryParagrafWyrownania
        Dim aapRepertorium_NazwWarianty As clsEdytorTekstowParametryRepPisowniaNazwiskWarianty
        Dim aapRozwTypyCyfra As clsEdytorTekstowParametryCyfraRozwTypy
        Dim aapRozwTypyPrefix As clsEdytorTekstowParametryPrefixTypy
        Dim aapRozwTypyPrzypadki As clsEdytorTekstowParametryPrzypadki
        Dim aapRozwTypySeparator As clsEdytorTekstowParametrySeparatorTypy
        Dim aapRozwTypySuffix As clsEdytorTekstowParametrySuffixTypy
        Dim aapRozwTypy As clsEdytorTekstowParametryRozwiniecieTypy
        Dim aapWyszukWartosci As clsEdytorTekstowParametryWyszukiwanieZnaki
        Dim tFont As Font

        Try
            Me.Text = "EDYTOR TEKSTÓW - Parametry ..."

            ' Odczyt and OdczytZapis add the same five buttons and differ only in the second
            ' argument passed for Ok. Any other level gets no Ok button at all, leaving Anuluj as
            ' the way to close.
            Select Case _aapPrzywilej
                Case clsPrzywilej.enuWartosc.Odczyt
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, False, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
                Case clsPrzywilej.enuWartosc.OdczytZapis
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
                Case Else
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
                    ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
            End Select

            intRejestr = 0

            'Ładowanie possiblik :

            'Rozwinięcia - typy :
            aapRozwTypy = New clsEdytorTekstowParametryRozwiniecieTypy
            ' Each lookup block follows the same pattern. It creates the collection, walks indexes
            ' 0 to Count - 1 (for Count = 3 that is 0, 1 and 2, and for Count = 0 nothing is
            ' added), and adds an unchecked clsComboBoxItem carrying the item's ID and trimmed
            ' Nazwa. It then drops the collection reference because only the combo items are
            ' needed afterwards.
            For intRejestr = 0 To aapRozwTypy.Count - 1
                cmbRozwiniecieTyp.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypy(intRejestr).ID, aapRozwTypy(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            ' The variable is cleared here and reused nowhere else; the combo items already hold
            ' copies of the ID and name values.
            aapRozwTypy = Nothing

            'Przypadki - typy :
            aapRozwTypyPrzypadki = New clsEdytorTekstowParametryPrzypadki
            For intRejestr = 0 To aapRozwTypyPrzypadki.Count - 1
                cmbPrzypadek.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypyPrzypadki(intRejestr).ID, aapRozwTypyPrzypadki(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapRozwTypyPrzypadki = Nothing

            'Prefix - typy :
            aapRozwTypyPrefix = New clsEdytorTekstowParametryPrefixTypy
            For intRejestr = 0 To aapRozwTypyPrefix.Count - 1
                cmbPrefix.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypyPrefix(intRejestr).ID, aapRozwTypyPrefix(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapRozwTypyPrefix = Nothing

            'Separatory - typy :
            aapRozwTypySeparator = New clsEdytorTekstowParametrySeparatorTypy
            ' Both separator combos receive the same items in the same order, so the same IDs are
            ' available for both selections.
            For intRejestr = 0 To aapRozwTypySeparator.Count - 1
                cmbSeparator1.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypySeparator(intRejestr).ID, aapRozwTypySeparator(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
                cmbSeparator2.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypySeparator(intRejestr).ID, aapRozwTypySeparator(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapRozwTypySeparator = Nothing

            'Cyfra rozwinięć - Typy :
            aapRozwTypyCyfra = New clsEdytorTekstowParametryCyfraRozwTypy
            ' Both digit combos are filled from one pass over the collection, so their item lists
            ' and IDs are identical.
            For intRejestr = 0 To aapRozwTypyCyfra.Count - 1
                cmbCyfryRozwiniecie1.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypyCyfra(intRejestr).ID, aapRozwTypyCyfra(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
                cmbCyfryRozwiniecie2.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypyCyfra(intRejestr).ID, aapRozwTypyCyfra(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapRozwTypyCyfra = Nothing

            'Suffix - Typy :
            aapRozwTypySuffix = New clsEdytorTekstowParametrySuffixTypy
            For intRejestr = 0 To aapRozwTypySuffix.Count - 1
                cmbSuffix.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRozwTypySuffix(intRejestr).ID, aapRozwTypySuffix(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapRozwTypySuffix = Nothing

            'Wykreślenie itp. czcionki :
            aapwykresleniaCz = New clsEdytorTekstowParametryWykreslenieCzczionki
            For intRejestr = 0 To aapwykresleniaCz.Count - 1
                cmbKreskowanieCzcionka.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapwykresleniaCz(intRejestr).ID, aapwykresleniaCz(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapwykresleniaCz = Nothing

            'Wyszukiwanie Wartośc :
            aapWyszukWartosci = New clsEdytorTekstowParametryWyszukiwanieZnaki
            For intRejestr = 0 To aapWyszukWartosci.Count - 1
                cmbWyszukiwanieTekst.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapWyszukWartosci(intRejestr).ID, aapWyszukWartosci(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapWyszukWartosci = Nothing

            aapParagrafySymbole = New clsEdytorTekstowParametryParagrafSymbole

            For intRejestr = 0 To aapParagrafySymbole.Count - 1
                cmbParagrafySymbol.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapParagrafySymbole(intRejestr).ID, aapParagrafySymbole(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapParagrafySymbole = Nothing

            aapParagrafyFormatyLiczb = New clsEdytorTekstowParametryParagrafFormatyLiczb
            For intRejestr = 0 To aapParagrafyFormatyLiczb.Count - 1
                cmbParagrafyFormat.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapParagrafyFormatyLiczb(intRejestr).ID, aapParagrafyFormatyLiczb(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapParagrafyFormatyLiczb = Nothing

            aapParagrafyTypySuffix = New clsEdytorTekstowParametryParagrafSuffixTypy
            For intRejestr = 0 To aapParagrafyTypySuffix.Count - 1
                cmbParagrafySuffix.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapParagrafyTypySuffix(intRejestr).ID, aapParagrafyTypySuffix(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapParagrafyTypySuffix = Nothing

            aapParagrafySymboleWyrownania = New clsEdytorTekstowParametryParagrafWyrownania
            For intRejestr = 0 To aapParagrafySymboleWyrownania.Count - 1
                cmbParagrafyWyrownanie.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapParagrafySymboleWyrownania(intRejestr).ID, aapParagrafySymboleWyrownania(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapParagrafySymboleWyrownania = Nothing

            aapParagrafyCzcionki = New clsEdytorTekstowParametryParagrafCzcionki
            For intRejestr = 0 To aapParagrafyCzcionki.Count - 1
                cmbParagrafyCzcionka.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapParagrafyCzcionki(intRejestr).ID, aapParagrafyCzcionki(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapParagrafyCzcionki = Nothing

            aapSkrot = New clsEdytorTekstowParametrySkrotyKlaw
            For intRejestr = 0 To aapSkrot.Count - 1
                ' Unlike the other lists, this one uses the loop index as the item ID and takes
                ' the name from aapNazwa.atrWartosc without trimming. Item 0 therefore has ID 0,
                ' and the ID matches the item's position in clsEdytorTekstowParametrySkrotyKlaw.
                cmbKlawiszeFunkcja.Items.Add(New clsComboBoxItem(CheckState.Unchecked, intRejestr, aapSkrot(intRejestr).aapNazwa.atrWartosc, Nothing, Nothing, Nothing))
            Next

            aapSkrot = Nothing

            aapLiczbaC = New clsEdytorTekstowParametryInneLiczbaCWarianty
            For intRejestr = 0 To aapLiczbaC.Count - 1
                cmbInneLCalkowita.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapLiczbaC(intRejestr).ID, aapLiczbaC(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapLiczbaC = Nothing

            aapLiczbaR = New clsEdytorTekstowParametryInneLiczbaRWarianty
            For intRejestr = 0 To aapLiczbaR.Count - 1
                cmbInneLRzeczywista.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapLiczbaR(intRejestr).ID, aapLiczbaR(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapLiczbaR = Nothing

            aapTab = New clsEdytorTekstowParametryInneTabOpcje
            For intRejestr = 0 To aapTab.Count - 1
                cmbInneTabOpcja.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapTab(intRejestr).ID, aapTab(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapTab = Nothing

            aapRepertorium_NazwWarianty = New clsEdytorTekstowParametryRepPisowniaNazwiskWarianty
            For intRejestr = 0 To aapRepertorium_NazwWarianty.Count - 1
                cmbRepaPisowniaNazwiskImion.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapRepertorium_NazwWarianty(intRejestr).ID, aapRepertorium_NazwWarianty(intRejestr).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next

            aapRepertorium_NazwWarianty = Nothing

            ' One bold 8.25-point font object is created and assigned to all the controls below.
            ' Storing it in _tFont lets the Disposed handler release it after every control that
            ' uses it is gone.
            tFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
            _tFont = tFont

            cmbRozwiniecieTyp.Font = tFont
            ' DropDownHeight is in pixels. It caps how tall the open list grows, and longer lists
            ' scroll inside the 300-pixel area.
            cmbRozwiniecieTyp.DropDownHeight = 300

            cmbPrzypadek.Font = tFont
            cmbPrzypadek.DropDownHeight = 300

            cmbFormat.Font = tFont
            cmbFormat.DropDownHeight = 300

            cmbPrefix.Font = tFont
            cmbPrefix.DropDownHeight = 300

            txtPrefix.Font = tFont

            cmbSeparator1.Font = tFont
            cmbSeparator1.DropDownHeight = 300

            cmbSeparator2.Font = tFont
            cmbSeparator2.DropDownHeight = 300

            cmbCyfryRozwiniecie1.Font = tFont
            cmbCyfryRozwiniecie1.DropDownHeight = 300

            cmbCyfryRozwiniecie2.Font = tFont
            cmbCyfryRozwiniecie2.DropDownHeight = 300

            cmbSuffix.Font = tFont
            cmbSuffix.DropDownHeight = 300

            cmbKreskowanieCzcionka.Font = tFont
            cmbKreskowanieCzcionka.DropDownHeight = 300

            numPrzesuniecie.Font = tFont

            cmbWyszukiwanieTekst.Font = tFont
            cmbWyszukiwanieTekst.DropDownHeight = 300

            cmbParagrafySymbol.Font = tFont
            cmbParagrafySymbol.DropDownHeight = 300

            cmbParagrafyFormat.Font = tFont
            cmbParagrafyFormat.DropDownHeight = 300

            cmbParagrafySuffix.Font = tFont
            cmbParagrafySuffix.DropDownHeight = 300

            txtSuffix.Font = tFont

            cmbParagrafyWyrownanie.Font = tFont
            cmbParagrafyWyrownanie.DropDownHeight = 300

            cmbParagrafyCzcionka.Font = tFont
            cmbParagrafyCzcionka.DropDownHeight = 300

            cmbKlawiszeFunkcja.Font = tFont
            cmbKlawiszeFunkcja.DropDownHeight = 300

            txtKlawiszeAktualny.Font = tFont
            txtKlawiszeNowy.Font = tFont

            cmbInneLCalkowita.Font = tFont
            cmbInneLCalkowita.DropDownHeight = 300

            cmbInneLRzeczywista.Font = tFont
            cmbInneLRzeczywista.DropDownHeight = 300

            cmbInneTabOpcja.Font = tFont
            cmbInneTabOpcja.DropDownHeight = 300

            cmbRepaPisowniaNazwiskImion.Font = tFont
            cmbRepaPisowniaNazwiskImion.DropDownHeight = 300

            ' Opens the dialog on this tab; cmbRozwiniecieTyp, which the Shown handler focuses, is
            ' placed there.
            tabWidok.SelectedTab = tabRozwiniecia

            ' The settings must be loaded after the combos are filled and before aafInit. aafInit
            ' selects items by ID, which works only when the items exist and the values have
            ' already been read.
            _aapEdytorTekstowParametry.aafXMLLoad()
            aafInit()

            _aapInitOK = True
        Catch ex As Exception
            ' An exception anywhere above is logged under the name "aafFormLoad" and the form
            ' still opens. The controls keep whatever state they had reached, and _aapInitOK stays
            ' False.
            aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafFormLoad")
        End Try
    End Sub

    ''' <summary>
    ''' Copies values from the loaded settings into the controls. Most combos are positioned through
    ''' aapSelectedItemID with the stored atrWartosc, which must match an ID added to that combo
    ''' during Load.
    ''' </summary>
    Private Sub aafInit()
        Try
            cmbKreskowanieCzcionka.aapSelectedItemID = _aapEdytorTekstowParametry.aapWykreslenie.aapCzcionka.atrWartosc

            ' The offset box is reset to 0 each time rather than taken from the settings.
            numPrzesuniecie.Value = 0

            ' This combo gets its Text set to the stored value instead of a selection by ID, so
            ' the stored character string itself is what appears.
            cmbWyszukiwanieTekst.Text = _aapEdytorTekstowParametry.aapWyszukiwanie.aapZnak.atrWartosc


            cmbParagrafySymbol.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapSymbol.atrWartosc

            cmbParagrafyFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapFormat.atrWartosc

            cmbParagrafySuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapSuffix.atrWartosc

            cmbParagrafyWyrownanie.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapWyrownanie.atrWartosc

            cmbParagrafyCzcionka.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapCzcionka.atrWartosc


            cmbInneLCalkowita.aapSelectedItemID = _aapEdytorTekstowParametry.aapInne.aapLiczbaCalkowita.atrWartosc

            cmbInneLRzeczywista.aapSelectedItemID = _aapEdytorTekstowParametry.aapInne.aapLiczbaRzeczywista.atrWartosc

            cmbInneTabOpcja.aapSelectedItemID = _aapEdytorTekstowParametry.aapInne.aapTab.atrWartosc


            ' The check box is driven directly by the stored atrWartosc, with no lookup list in
            ' between.
            chkInnePrzelicz.Checked = _aapEdytorTekstowParametry.aapInne.aapTaksaBrutto.atrWartosc

            cmbRepaPisowniaNazwiskImion.aapSelectedItemID = _aapEdytorTekstowParametry.aapRepertorium.aapPisowniaNazwisk.atrWartosc

        Catch ex As Exception
            ' One failing assignment skips every assignment after it in this method, leaving those
            ' controls at their defaults. The failure is logged under "aafInit".
            aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafInit")
        End Try
    End Sub

    ''' <summary>
    ''' Releases the shared font once the form and its controls are disposed. Setting the field to
    ''' Nothing stops a second call from disposing the same object again.
    ''' </summary>
    Private Sub aafFormDisposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If _tFont IsNot Nothing Then
            _tFont.Dispose()
            _tFont = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Focus is given in Shown rather than Load, because a control can take focus only once the
    ''' form is visible.
    ''' </summary>
    Private Sub aafFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try

            cmbRozwiniecieTyp.Focus()
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafFormShown")
        End Try
    End Sub

    ''' <summary>
    ''' Single dispatch point for toolbar clicks, and for the keyboard shortcuts that ProcessCmdKey
    ''' forwards here with the Klawisz area.
    ''' </summary>
    Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As PelbeTor.ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick
        Try
            Select Case intID
                Case clsToolbarObiektBase.enuID.Ok
                    ' Saving needs both the OdczytZapis level and a form free of error tooltips.
                    ' Setting DialogResult closes a dialog shown modally, and when validation
                    ' fails the form stays open for correction.
                    Select Case _aapPrzywilej
                        Case clsPrzywilej.enuWartosc.OdczytZapis
                            If aafKontrolaDanych() Then
                                _aapEdytorTekstowParametry.aafXMLSave()

                                Me.DialogResult = Windows.Forms.DialogResult.OK
                            End If
                        Case Else
                            ' Any other access level gets an error message box and nothing is
                            ' saved.
                            clsMessagebox.aafShowMessage("Odmowa dostępu !", "Nie masz odpowiednich uprawnień do wykonania tej operacji !!!", "", ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Error, modNarzedzia.enuPriorytet.BRAK)
                    End Select
                Case clsToolbarObiektBase.enuID.Anuluj, clsToolbarObiektBase.enuID.Wyjscie
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                ' Toggles the Ok button: while Edycja is pressed Ok is disabled, and releasing
                ' Edycja enables it again. Because ProcessCmdKey checks aapEnabled, Enter follows
                ' the same state.
                Case clsToolbarObiektBase.enuID.Edycja
                    CType(ctrToolbar.aapObiekty.aapItemById(clsToolbarObiektBase.enuID.Ok), clsToolbarObiektKlawisz).aapEnabled = Not CType(ctrToolbar.aapObiekty.aapItemById(clsToolbarObiektBase.enuID.Edycja), clsToolbarObiektKlawisz).aapWcisniety
                Case clsToolbarObiektBase.enuID.Pomoc
            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafToolbarButtonClick")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the tooltip control holds no item of type Blad. Otherwise it shows a
    ''' message, switches to the tab of the first error item and focuses that item's control, so the
    ''' user lands on the field to fix. An exception also yields False.
    ''' </summary>
    Private Function aafKontrolaDanych() As Boolean
        Dim blnReturn As Boolean = False

        Try
            If ctrToolTipNew.aapItems.aafCount(clsTooltipItem.enuTyp.Blad) > 0 Then
                clsMessagebox.aafShowMessage("Formularz zawiera błędy !!!", "", "Popraw pola oznaczone czerwonym kolorem i naciśnij klawisz OK jeszcze raz ...", ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Information, modNarzedzia.enuPriorytet.BRAK)
                ' aafGetFirstItem is asked twice for the same type. Both calls are expected to
                ' return the same item, so the tab and the focused control belong together.
                tabWidok.SelectedTab = ctrToolTipNew.aapItems.aafGetFirstItem(clsTooltipItem.enuTyp.Blad).aapZakladka
                ctrToolTipNew.aapItems.aafGetFirstItem(clsTooltipItem.enuTyp.Blad).aapKontrolka.Focus()
            Else
                blnReturn = True
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafKontrolaDanych")
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Catches Escape and Enter before the focused control sees them. Other keys leave blnHandled
    ''' False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim blnHandled As Boolean

        Try
            blnHandled = False

            Select Case keyData
                Case Keys.Escape
                    ' Escape asks for confirmation first, and only Yes goes on to Anuluj. The key
                    ' counts as handled whichever answer is given, so a No answer does not let
                    ' Escape reach any control.
                    If clsMessagebox.aafShowMessage("Czy chcesz anulować zmiany i zamknąć okno ?", "", "", ctrMessageBox.enuPrzyciski.TakNie, MessageBoxIcon.Question, modNarzedzia.enuPriorytet.BRAK) = Windows.Forms.DialogResult.Yes Then
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Anuluj, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                    End If
                    blnHandled = True
                Case Keys.Enter
                    ' Enter acts as OK only while the Ok button is enabled. Otherwise blnHandled
                    ' stays False and Enter is left to the focused control.
                    If CType(ctrToolbar.aapObiekty.aapItemById(clsToolbarObiektBase.enuID.Ok), clsToolbarObiektKlawisz).aapEnabled Then
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Ok, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                        blnHandled = True
                    End If
            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "ProcessCmdKey")
        End Try

        ' Returns False when an exception was logged, since blnHandled is initialised before the
        ' Select.
        Return blnHandled
    End Function
#End Region

End Class
