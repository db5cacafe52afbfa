' Runs a form that totals fee and tax components held as stacked user controls in pnlMain and
' prints the result as an HTML page opened from the temp folder. Each component control raises
' aaeDaneChanged to trigger a full recount into the form's total fields, and aaeUsun to remove
' itself by ID. The shared base value from ctrPodstawa is pushed into the Taksa, SiD and PCC
' controls whenever it changes or a component is added. Printing first recounts and then fills an
' embedded HTML template from those totals and the document grid.
Imports System.IO


Public Class frmKalkulatorRejenta

    ''' <summary>
    ''' Starts with a zero base, no amounts, no documents, today's date and an empty contract type;
    ''' each print replaces it with a new instance built from the current screen state.
    ''' </summary>
    Private _aapKalkulatorRejenta As New clsKalkulatorRejenta(0, Nothing, Nothing, Today, "")

    ''' <summary>
    ''' Cached totals written only by aafDaneChanged, which zeroes and rebuilds all ten on every
    ''' call; the print routine reads them after forcing that recount.
    ''' </summary>
    Private _aapNetto As Decimal = 0
    Private _aapVat As Decimal = 0
    Private _aapBrutto As Decimal = 0
    Private _aapTaksa As Decimal = 0
    Private _aapWypisy As Decimal = 0
    Private _aapInne As Decimal = 0
    Private _aapPcc As Decimal = 0
    Private _aapSid As Decimal = 0
    Private _aapOplSad As Decimal = 0
    Private _aapRazem As Decimal = 0

    ''' <summary>
    ''' Next ID handed to a new component control; each control gets the current value before the
    ''' increment, so the six defaults get 0 to 5 and the next added control gets 6. Only clearing
    ''' the calculator resets it, so IDs stay distinct among the controls on the panel.
    ''' </summary>
    Private _aapPierwszyWolnyID As Long = 0

    ''' <summary>
    ''' The same instance is handed to the Dodaj button's panel in the Load handler, and
    ''' aafSkladnikDodaj reads its aapSkladnik to decide which component type to create.
    ''' </summary>
    Private _aapKalkulatorRejentaFunkcje As New clsKalkulatorRejentaFunkcje
    ''' <summary>
    ''' Declared WithEvents so its aaeDaneChanged runs aafPodstawaChanged; it is also passed as the
    ''' panel object of the Wyczyść toolbar button.
    ''' </summary>
    Private WithEvents ctrPodstawa As New ctrKalkulatorRejentaPodstawa(ctrToolbarPanelBase.enuTryb.Toolbar, ctrToolbarPanelBase.enuWidok.Ukryj, 0)

    Private Enum enuKlawiszeDodatkowe As Integer
        Wyczysc = 14
    End Enum

    Friend Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Realizacja obsługi zdarzenia związana z zdarzenie "Load" formularza.
    ''' </summary>
    ''' <param name="sender">Obiekt wywołujący zdarzenie.</param>
    ''' <param name="e">Opcje zdarzenia.</param>
    Private Sub aafFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try 'sprawdzanie wejść i wyjść zakończone (Throws - OK)
            ' Builds the toolbar, the one-column document grid and the default components, then
            ' runs a first recount; any exception is logged rather than stopping the form from
            ' opening.
            Me.Icon = clsObrazki.aafGetIconFromResource(clsObrazki.enuIDTyp.Program_64_Ikona.ToString & ".ico")
            Me.Text = "Kalkulator rejenta ..."

            'ToolbarObiekty - Toolbar - przyciski z toolbar
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Wyjscie, True, True)
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)

            Dim oFunkcje As New ctrKalkulatorRejentaFunkcje(ctrToolbarPanelBase.enuTryb.Toolbar, ctrToolbarPanelBase.enuWidok.Ukryj, _aapKalkulatorRejentaFunkcje)
            ctrToolbar.aapObiekty.aafAdd(New clsToolbarObiektKlawisz(clsToolbarObiektBase.enuID.Dodaj, "Dodaj", "Dodaj nowy składnik kalkulatora", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Dodaj, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly, True, True, oFunkcje, clsToolbarObiektKlawisz.enuPanelTyp.StrzalkaPrawo, 50))
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorWybierz, True, True)

            ' The clear button is registered under enuID.PierwszyWolnyID, so the click handler's
            ' case for that ID is the clear action.
            ctrToolbar.aapObiekty.aafAdd(New clsToolbarObiektKlawisz(clsToolbarObiektBase.enuID.PierwszyWolnyID, "Wyczyść", "Wyczyszczenie danych w kalkulatorze", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Anuluj, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly, True, True, ctrPodstawa, clsToolbarObiektKlawisz.enuPanelTyp.StrzalkaPrawo, 60))
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOtworzZapisz, True, True)
            Me._ctrToolbar.aapObiekty.aafAdd(New clsToolbarObiektKlawisz(clsToolbarObiektBase.enuID.Drukuj, "Drukuj", "Drukuj", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Drukuj, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly, True, True, Nothing, clsToolbarObiektKlawisz.enuPanelTyp.Widoczny, 50))

            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)

            Me.dgDokumenty.aapNaglowek.aapHeight = 25
            Me.dgDokumenty.aapNaglowekKolumn.aapHeight1 = 19
            Me.dgDokumenty.aapNaglowekKolumn.aapHeight2 = 0
            Me.dgDokumenty.aapReadOnly = False 'mozna edycjowac

            Me.dgDokumenty.aapWiersze.aapAllowEdit = True
            Me.dgDokumenty.aapWiersze.aapAllowAddNew = True
            Me.dgDokumenty.aapWiersze.aapAllowRemove = True

            Me.dgDokumenty.aapNaglowek.aapVisible = True
            Me.dgDokumenty.aapNaglowek.aapText = "Wykaz dokumentów koniecznych do sporządzenia umowy ..."

            Me.dgDokumenty.aapFiltr.aapVisible = False
            Me.dgDokumenty.aapStronnicowanie.aapEnabled = False
            Me.dgDokumenty.scr1Wiersz.Visible = False

            ' The single column is as wide as the grid minus its row header, and sorting on it is
            ' blocked.
            Me.dgDokumenty.aapKolumny.Add(New clsGridTabelaKolumna( _
                1, "Nazwa", True, False, New clsSort(clsSort.enuSortTyp.ZABLOKOWANE, 0, 0), "", "", _
                Me.dgDokumenty.Width - dgDokumenty.aapNaglowekWierszy.aapWidth, _
                ctrGridTabela.enuFontStyl.BOLD, _
                ContentAlignment.MiddleLeft, _
                Color.Transparent, Color.Transparent, Color.Brown, Color.Brown, "Nazwa dokumentu"))
            ' One empty row is added so the user has a row to type into from the start.
            Me.dgDokumenty.aapWiersze.aafAdd()

            ' Left unchecked, the print routine substitutes 1 January 1900 for the contract date.
            Me.dtDataUmowy.Checked = False

            lblTaksa.BackColor = Color.FromArgb(214, 227, 255)
            lblPcc.BackColor = Color.FromArgb(224, 224, 175)
            lblOplSad.BackColor = Color.FromArgb(224, 206, 197)
            lblSid.BackColor = Color.FromArgb(255, 202, 186)

            ' Components must exist before the recount so the first totals reflect them.
            aafDomyslneSkladnikiAdd()
            aafDaneChanged()

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormLoad")
        End Try
    End Sub

    ''' <summary>
    ''' Creates one control of each of the six component types in fixed order (Taksa, Wypisy, Inne,
    ''' PCC, SiD, OplSad), wires each one's change and remove events, then pushes the current base
    ''' value into the ones that use it.
    ''' </summary>
    Private Sub aafDomyslneSkladnikiAdd()
        Try

            For intKolumna As Integer = 1 To 6

                Select Case intKolumna
                    Case 1
                        'SKŁADNIK
                        Dim ctrTaksa As New ctrKalkulatorRejentaTaksa(_aapPierwszyWolnyID)
                        pnlMain.Controls.Add(ctrTaksa)
                        ' With DockStyle.Top, the control at the front of the z-order docks last,
                        ' so bringing each new control to the front places it below the ones added
                        ' earlier and keeps the on-screen order equal to the order of creation.
                        ctrTaksa.Dock = DockStyle.Top
                        ctrTaksa.BringToFront()
                        AddHandler ctrTaksa.aaeDaneChanged, AddressOf aafDaneChanged
                        ' The increment follows construction so this control owns the ID it was
                        ' given and the next one gets a fresh value.
                        _aapPierwszyWolnyID += 1
                        AddHandler ctrTaksa.aaeUsun, AddressOf aafUsunKontolke
                    Case 2
                        Dim ctrWypisy As New ctrKalkulatorRejentaWypisy(_aapPierwszyWolnyID)
                        pnlMain.Controls.Add(ctrWypisy)
                        ctrWypisy.Dock = DockStyle.Top
                        ctrWypisy.BringToFront()
                        AddHandler ctrWypisy.aaeDaneChanged, AddressOf aafDaneChanged
                        _aapPierwszyWolnyID += 1
                        AddHandler ctrWypisy.aaeUsun, AddressOf aafUsunKontolke
                    Case 3
                        Dim ctrInne As New ctrKalkulatorRejentaInne(_aapPierwszyWolnyID)
                        pnlMain.Controls.Add(ctrInne)
                        ctrInne.Dock = DockStyle.Top
                        ctrInne.BringToFront()
                        AddHandler ctrInne.aaeDaneChanged, AddressOf aafDaneChanged
                        _aapPierwszyWolnyID += 1
                        AddHandler ctrInne.aaeUsun, AddressOf aafUsunKontolke
                    Case 4
                        Dim ctrPCC As New ctrKalkulatorRejentaPCC(_aapPierwszyWolnyID)
                        pnlMain.Controls.Add(ctrPCC)
                        ctrPCC.Dock = DockStyle.Top
                        ctrPCC.BringToFront()
                        AddHandler ctrPCC.aaeDaneChanged, AddressOf aafDaneChanged
                        _aapPierwszyWolnyID += 1
                        AddHandler ctrPCC.aaeUsun, AddressOf aafUsunKontolke
                    Case 5
                        Dim ctrSiD As New ctrKalkulatorRejentaSiD(_aapPierwszyWolnyID)
                        pnlMain.Controls.Add(ctrSiD)
                        ctrSiD.Dock = DockStyle.Top
                        ctrSiD.BringToFront()
                        AddHandler ctrSiD.aaeDaneChanged, AddressOf aafDaneChanged
                        _aapPierwszyWolnyID += 1
                        AddHandler ctrSiD.aaeUsun, AddressOf aafUsunKontolke
                    Case 6
                        Dim ctrOplSad As New ctrKalkulatorRejentaOplSad(_aapPierwszyWolnyID)
                        pnlMain.Controls.Add(ctrOplSad)
                        ctrOplSad.Dock = DockStyle.Top
                        ctrOplSad.BringToFront()
                        AddHandler ctrOplSad.aaeDaneChanged, AddressOf aafDaneChanged
                        _aapPierwszyWolnyID += 1
                        AddHandler ctrOplSad.aaeUsun, AddressOf aafUsunKontolke
                End Select

            Next
            'powiedz im podstawę
            aafPodstawaChanged()

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafDomyslneSkladnikiAdd")
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by button ID; the Ok case does nothing and exceptions from any
    ''' action are logged.
    ''' </summary>
    Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick
        Try
            'sprawdzanie wejść i wyjść zakończone (Throws - OK)
            Select Case intID

                Case clsToolbarObiektBase.enuID.Ok

                Case clsToolbarObiektBase.enuID.Edycja
                    ' Ok is enabled exactly while the Edycja button is in its pressed state.
                    CType(ctrToolbar.aapObiekty.aapItemById(clsToolbarObiektBase.enuID.Ok), clsToolbarObiektKlawisz).aapEnabled = CType(ctrToolbar.aapObiekty.aapItemById(clsToolbarObiektBase.enuID.Edycja), clsToolbarObiektKlawisz).aapWcisniety

                Case clsToolbarObiektBase.enuID.Wyjscie, clsToolbarObiektBase.enuID.Anuluj
                    ' The flag is set before Close runs so it is already true for anything
                    ' ctrPodstawa does while the form shuts down.
                    ctrPodstawa.aapFormClosing = True
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()

                Case clsToolbarObiektBase.enuID.Dodaj
                    aafSkladnikDodaj()

                Case clsToolbarObiektBase.enuID.PierwszyWolnyID
                    ' Anything other than Yes in the confirmation leaves the calculator untouched.
                    If clsMessagebox.aafShowMessage("Czy na pewno chcesz wyczyścić zawartość kalkulatora?", "", "", ctrMessageBox.enuPrzyciski.TakNie, MessageBoxIcon.Question, enuPriorytet.BRAK) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                    ' Clearing the panel drops every component, so the ID counter can safely
                    ' restart at 0 and the base value is zeroed before the defaults are rebuilt;
                    ' the defaults then receive that zero through aafPodstawaChanged and the
                    ' recount shows all zeros.
                    Me.pnlMain.Controls.Clear()
                    _aapPierwszyWolnyID = 0
                    'przywróć,wyzeruj cenę ..
                    Me.ctrPodstawa.aapPodstawa = 0
                    aafDomyslneSkladnikiAdd()
                    aafDaneChanged()

                Case clsToolbarObiektBase.enuID.Drukuj
                    aafOnDrukuj()

            End Select

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try
    End Sub

    ''' <summary>
    ''' Recounts, packages the amounts, documents, date and contract type into
    ''' _aapKalkulatorRejenta, then fills the embedded HTML template and opens the written file with
    ''' the system shell.
    ''' </summary>
    Private Sub aafOnDrukuj()
        Try
            ' Recounting first makes the printed figures match the current inputs even if no
            ' change event has fired since the last edit.
            aafDaneChanged()
            Dim oKwoty As New clsKalkulatorRejentaWydrukKwoty
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("taksa notarialna", Me._aapTaksa))
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("wypisy", Me._aapWypisy))
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("inne opłaty", Me._aapInne))
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("podatek VAT", Me._aapVat))
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("podatek od czynności cywilnoprawnych", Me._aapPcc))
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("podatek od spadków i darowizn", Me._aapSid))
            oKwoty.aafAdd(New clsKalkulatorRejentaWydrukKwota("opłata sądowa", Me._aapOplSad))

            Dim intRow As Integer = 0
            Dim oDokumenty As New clsKalkulatorRejentaDokumenty
            ' Rows whose aapIsEmpty is True are skipped, so blank grid rows never become
            ' documents.
            For intRow = 0 To dgDokumenty.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
                If dgDokumenty.aapWiersze.Item(intRow).aapIsEmpty = False Then
                    oDokumenty.aafAdd(New clsKalkulatorRejentaDokument(dgDokumenty.aapWiersze.Item(intRow).aapKomorki(0).aapValue))
                End If
            Next

            ' Stands for "no date" when the date picker is unchecked.
            Dim dtData As New Date(1900, 1, 1)
            If dtDataUmowy.Checked Then dtData = dtDataUmowy.Value

            _aapKalkulatorRejenta = New clsKalkulatorRejenta(Me.ctrPodstawa.aapPodstawa, oKwoty, oDokumenty, dtData, Me.cmbRodzajUmowy.Text.Trim)

            Dim strSzablon As String = ""
            Dim HTMLFile As String
            Dim HTMLTemp As String
            Dim strpStream As Stream
            ''Return the Assembly (this executing program)
            Dim tAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            ''The name of our HTML file contained within the Assembly
            HTMLFile = "PelbeTor.formularz_wydruku.html"
            'Create a stream to our HTML file
            strpStream = tAssembly.GetManifestResourceStream(HTMLFile)

            ''Read the contents of our HTML file
            Dim srStreamReader As New StreamReader(strpStream)
            strSzablon = srStreamReader.ReadToEnd 'pobierz cały dokument html (szablon)
            strpStream.Close()

            ' String.Replace changes every occurrence of the placeholder and does nothing when the
            ' template lacks it.
            strSzablon = strSzablon.Replace("{{RODZAJ_UMOWY}}", Me.cmbRodzajUmowy.Text.Trim)

            Dim strOplaty As String = ""

            ' Only strictly positive amounts get a table row, so zero or negative categories are
            ' left out of the printout. The format string groups digits by threes with literal
            ' spaces; unused leading placeholders still emit their spaces, which Trim removes,
            ' e.g. 1234.5 becomes "1 234.50" with the current culture's decimal separator.
            If _aapTaksa > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td>taksa notarialna</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapTaksa, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If
            If _aapWypisy > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td >wypisy</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapWypisy, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If
            If _aapInne > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td>inne opłaty</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapInne, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If
            If _aapVat > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td>podatek VAT</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapVat, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If
            If _aapPcc > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td>podatek od czynności cywilnoprawnych</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapPcc, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If
            If _aapSid > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td>podatek od spadków i darowizn</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapSid, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If
            If _aapOplSad > 0 Then
                strOplaty = strOplaty & "<tr>" & vbCrLf & "<td class=""clsPrawa"">1</td>" & vbCrLf & "<td>opłata sądowa</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">" & Format(_aapOplSad, "# ### ### ### ### ##0.00").Trim & "</td></tr>"
            End If


            strSzablon = strSzablon.Replace("{{OPŁATY}}", strOplaty)

            ' The printed sum adds the seven category amounts including VAT; it differs from
            ' _aapRazem, which is brutto plus PCC, SiD and court fee. CStr on the next line
            ' formats it with the current culture and no digit grouping, unlike the fee rows.
            Dim decPodsumowanie As Decimal = _aapTaksa + _aapWypisy + _aapInne + _aapVat + _aapPcc + _aapSid + _aapOplSad
            strSzablon = strSzablon.Replace("{{PODSUMOWANIE}}", CStr(decPodsumowanie))
            strSzablon = strSzablon.Replace("{{PODSTAWA}}", CStr(Me.ctrPodstawa.aapPodstawa))

            Dim strDokumenty As String = ""
            For intRow = 0 To dgDokumenty.aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
                If dgDokumenty.aapWiersze.Item(intRow).aapIsEmpty = False Then
                    ' Each non-empty row's first cell is inserted as a paragraph exactly as typed,
                    ' with no escaping of HTML characters.
                    strDokumenty = strDokumenty & "<p>" & dgDokumenty.aapWiersze.Item(intRow).aapKomorki(0).aapValue & "</p>" & vbCrLf
                End If
            Next
            strSzablon = strSzablon.Replace("{{DOKUMENTY}}", strDokumenty)

            'Odnajdź katalog %temp%
            HTMLTemp = Path.GetTempPath
            ' A fixed file name in the user's temp folder, so each print overwrites the previous
            ' output file.
            HTMLTemp = HTMLTemp & "RenneNex-wyrdruk.html"

            'Usuń plik tymczasowy jeżeli istnieje
            If (System.IO.File.Exists(HTMLTemp)) Then System.IO.File.Delete(HTMLTemp)

            'Utwórz plik tymczasowy
            Dim tiStreamWriter As StreamWriter = System.IO.File.CreateText(HTMLTemp)
            ' File.CreateText writes UTF-8 text; closing the writer flushes it before the shell
            ' opens the file.
            tiStreamWriter.Write(strSzablon)
            tiStreamWriter.Close()

            ' Opens the file with whatever program is associated with .html, in a maximized
            ' window.
            modNarzedzia.aafShell(HTMLTemp, "", "", False, ProcessWindowStyle.Maximized)

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafOnDrukuj")
        End Try
    End Sub

    ''' <summary>
    ''' Creates one control of the type selected in _aapKalkulatorRejentaFunkcje.aapSkladnik, wired
    ''' the same way as the defaults, then pushes the base value; a selection outside the six cases
    ''' adds nothing. The totals are not recounted here.
    ''' </summary>
    Private Sub aafSkladnikDodaj()
        Try
            Select Case _aapKalkulatorRejentaFunkcje.aapSkladnik
                Case clsKalkulatorRejentaFunkcje.enuSkladniki.Taksa
                    'SKŁADNIK
                    Dim ctrTaksa As New ctrKalkulatorRejentaTaksa(_aapPierwszyWolnyID)
                    pnlMain.Controls.Add(ctrTaksa)
                    ctrTaksa.Dock = DockStyle.Top
                    ctrTaksa.BringToFront()
                    AddHandler ctrTaksa.aaeDaneChanged, AddressOf aafDaneChanged
                    _aapPierwszyWolnyID += 1
                    AddHandler ctrTaksa.aaeUsun, AddressOf aafUsunKontolke
                Case clsKalkulatorRejentaFunkcje.enuSkladniki.Wypisy
                    Dim ctrWypisy As New ctrKalkulatorRejentaWypisy(_aapPierwszyWolnyID)
                    pnlMain.Controls.Add(ctrWypisy)
                    ctrWypisy.Dock = DockStyle.Top
                    ctrWypisy.BringToFront()
                    AddHandler ctrWypisy.aaeDaneChanged, AddressOf aafDaneChanged
                    _aapPierwszyWolnyID += 1
                    AddHandler ctrWypisy.aaeUsun, AddressOf aafUsunKontolke
                Case clsKalkulatorRejentaFunkcje.enuSkladniki.Inne
                    Dim ctrInne As New ctrKalkulatorRejentaInne(_aapPierwszyWolnyID)
                    pnlMain.Controls.Add(ctrInne)
                    ctrInne.Dock = DockStyle.Top
                    ctrInne.BringToFront()
                    AddHandler ctrInne.aaeDaneChanged, AddressOf aafDaneChanged
                    _aapPierwszyWolnyID += 1
                    AddHandler ctrInne.aaeUsun, AddressOf aafUsunKontolke
                Case clsKalkulatorRejentaFunkcje.enuSkladniki.OplSad
                    Dim ctrOplSad As New ctrKalkulatorRejentaOplSad(_aapPierwszyWolnyID)
                    pnlMain.Controls.Add(ctrOplSad)
                    ctrOplSad.Dock = DockStyle.Top
                    ctrOplSad.BringToFront()
                    AddHandler ctrOplSad.aaeDaneChanged, AddressOf aafDaneChanged
                    _aapPierwszyWolnyID += 1
                    AddHandler ctrOplSad.aaeUsun, AddressOf aafUsunKontolke
                Case clsKalkulatorRejentaFunkcje.enuSkladniki.PCC
                    Dim ctrPCC As New ctrKalkulatorRejentaPCC(_aapPierwszyWolnyID)
                    pnlMain.Controls.Add(ctrPCC)
                    ctrPCC.Dock = DockStyle.Top
                    ctrPCC.BringToFront()
                    AddHandler ctrPCC.aaeDaneChanged, AddressOf aafDaneChanged
                    _aapPierwszyWolnyID += 1
                    AddHandler ctrPCC.aaeUsun, AddressOf aafUsunKontolke
                Case clsKalkulatorRejentaFunkcje.enuSkladniki.SiD
                    Dim ctrSiD As New ctrKalkulatorRejentaSiD(_aapPierwszyWolnyID)
                    pnlMain.Controls.Add(ctrSiD)
                    ctrSiD.Dock = DockStyle.Top
                    ctrSiD.BringToFront()
                    AddHandler ctrSiD.aaeDaneChanged, AddressOf aafDaneChanged
                    _aapPierwszyWolnyID += 1
                    AddHandler ctrSiD.aaeUsun, AddressOf aafUsunKontolke
            End Select
            'powiedz im podstawę
            aafPodstawaChanged()
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafSkladnikDodaj")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the first panel control whose aapID equals intID and recounts; an unknown ID leaves
    ''' the panel unchanged. Every panel control must derive from ctrKalkulatorRejentaBase, or the
    ''' cast throws and the error is logged.
    ''' </summary>
    Private Sub aafUsunKontolke(ByVal intID As Int64)
        Try
            Dim intIndex As Integer = 0
            'usuń kontrolkę
            For intIndex = 0 To pnlMain.Controls.Count - 1
                If CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapID = intID Then
                    ' Leaving right after RemoveAt is required: the loop bound was fixed before
                    ' the collection shrank, so continuing would index past the end.
                    pnlMain.Controls.RemoveAt(intIndex)
                    aafDaneChanged()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafSkladnikDodaj")
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes all ten totals, then sums netto, brutto and VAT over every panel control and adds
    ''' each control's netto to its own category by aapTyp, so categories hold net amounts only. All
    ''' panel controls must derive from ctrKalkulatorRejentaBase. Example: one Taksa control
    ''' reporting netto 100, VAT 23, brutto 123 gives Taksa 100.00 and total 123.00.
    ''' </summary>
    Private Sub aafDaneChanged()
        Try
            Dim intIndex As Integer = 0

            _aapNetto = 0
            _aapVat = 0
            _aapBrutto = 0
            _aapTaksa = 0
            _aapWypisy = 0
            _aapInne = 0
            _aapPcc = 0
            _aapSid = 0
            _aapOplSad = 0
            _aapRazem = 0


            For intIndex = 0 To pnlMain.Controls.Count - 1
                _aapNetto += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                _aapBrutto += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapBrutto
                _aapVat += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapVat

                Select Case CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapTyp
                    Case ctrKalkulatorRejentaBase.enuTyp.Taksa
                        _aapTaksa += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                    Case ctrKalkulatorRejentaBase.enuTyp.Inne
                        _aapInne += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                    Case ctrKalkulatorRejentaBase.enuTyp.OplSad
                        _aapOplSad += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                    Case ctrKalkulatorRejentaBase.enuTyp.Pcc
                        _aapPcc += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                    Case ctrKalkulatorRejentaBase.enuTyp.SiD
                        _aapSid += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                    Case ctrKalkulatorRejentaBase.enuTyp.Wypisy
                        _aapWypisy += CType(pnlMain.Controls(intIndex), ctrKalkulatorRejentaBase).aapNetto
                End Select

            Next

            ' The grand total takes the gross sum and adds the PCC, SiD and court fee category
            ' amounts on top.
            _aapRazem = _aapBrutto + _aapPcc + _aapSid + _aapOplSad

            lblNetto.Text = Format(_aapNetto, "# ### ### ### ### ##0.00").Trim
            lblVat.Text = Format(_aapVat, "# ### ### ### ### ##0.00").Trim
            lblBrutto.Text = Format(_aapBrutto, "# ### ### ### ### ##0.00").Trim

            lblTaksa.Text = Format(_aapTaksa, "# ### ### ### ### ##0.00").Trim
            lblWypisy.Text = Format(_aapWypisy, "# ### ### ### ### ##0.00").Trim
            lblInne.Text = Format(_aapInne, "# ### ### ### ### ##0.00").Trim
            lblPcc.Text = Format(_aapPcc, "# ### ### ### ### ##0.00").Trim
            lblSid.Text = Format(_aapSid, "# ### ### ### ### ##0.00").Trim
            lblOplSad.Text = Format(_aapOplSad, "# ### ### ### ### ##0.00").Trim

            lblRazem.Text = Format(_aapRazem, "# ### ### ### ### ##0.00").Trim

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafDaneChanged")
        End Try

    End Sub

    ''' <summary>
    ''' The handler body is empty, so every ByRef argument keeps the value the grid passed in.
    ''' </summary>
    Private Sub dgDokumenty_aaeBeforeKomorkaEdycja(ByVal intWiersz As Integer, ByVal intKolumna As Integer, ByRef objKomorkaDane As Object, ByRef dg As ctrGridTabela, ByRef sLista As System.Drawing.Size, ByVal rKomorka As System.Drawing.Rectangle, ByRef blnSaveDane As Boolean, ByRef blnHandled As Boolean) Handles dgDokumenty.aaeBeforeKomorkaEdycja
        Try

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "dgDokumenty_aaeBeforeKomorkaEdycja")
        End Try
    End Sub

    ''' <summary>
    ''' Copies ctrPodstawa's base value into every Taksa, SiD and PCC control on the panel; other
    ''' component types are skipped. Types are matched by exact runtime type name, so a subclass
    ''' with a different name would not receive the value.
    ''' </summary>
    Private Sub aafPodstawaChanged() Handles ctrPodstawa.aaeDaneChanged
        Try
            Dim intIndex As Integer = 0
            For intIndex = 0 To pnlMain.Controls.Count - 1

                If pnlMain.Controls.Item(intIndex).GetType.Name = GetType(ctrKalkulatorRejentaTaksa).Name Then
                    CType(pnlMain.Controls.Item(intIndex), ctrKalkulatorRejentaTaksa).aapPodstawa = Me.ctrPodstawa.aapPodstawa
                ElseIf pnlMain.Controls.Item(intIndex).GetType.Name = GetType(ctrKalkulatorRejentaSiD).Name Then
                    CType(pnlMain.Controls.Item(intIndex), ctrKalkulatorRejentaSiD).aapPodstawa = Me.ctrPodstawa.aapPodstawa
                ElseIf pnlMain.Controls.Item(intIndex).GetType.Name = GetType(ctrKalkulatorRejentaPCC).Name Then
                    CType(pnlMain.Controls.Item(intIndex), ctrKalkulatorRejentaPCC).aapPodstawa = Me.ctrPodstawa.aapPodstawa
                End If

            Next
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "dgDokumenty_aaeBeforeKomorkaEdycja")
        End Try
    End Sub

End Class
