''' <summary>
''' Kalkulator rejenta (frmKalkulatorRejenta) tak, jak go używa notariusz: podstawa w panelu PODSTAWA,
''' pola składników, przyciski paska, tabela dokumentów i wydruk. Kwoty jak na etykietach (pl-PL).
''' </summary>
Public Class KalkulatorRejentaTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets a fresh calculator with the
    ''' default components; Dispose below releases it.
    ''' </summary>
    Private ReadOnly frm As New frmKalkulatorRejenta

    Public Sub New()
        ' Showing the form creates its window and controls, and DoEvents lets the messages this
        ' queues run before a test reads sizes or labels.
        frm.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
    End Sub

    Private Function Panel(intID As clsToolbarObiektBase.enuID) As ctrToolbarPanelBase
        ' The toolbar item with that ID has to be a key (clsToolbarObiektKlawisz), otherwise CType
        ' throws; its panel is what the toolbar shows for it.
        Return CType(frm.ctrToolbar.aapObiekty.aapItemById(intID), clsToolbarObiektKlawisz).aapPanel
    End Function

    Private Sub Podstawa(strKwota As String)
        ' The tests read the summary labels straight after this, so setting Text on the PODSTAWA
        ' box alone must recalculate them.
        CType(Panel(clsToolbarObiektBase.enuID.PierwszyWolnyID), ctrKalkulatorRejentaPodstawa).txtPodstawa.Text = strKwota
    End Sub

    Private Function Skladnik(Of T As Control)() As T
        ' First throws when the panel holds no component of type T, so a missing default component
        ' fails the test at once.
        Return frm.pnlMain.Controls.OfType(Of T).First
    End Function

    ''' <summary>Wpisuje "pole=wartość;…" w pola o tych nazwach (znaczniki: True/False), jak użytkownik.</summary>
    Private Shared Sub Wpisz(ctlGdzie As Control, strPola As String)
        For Each strPole In strPola.Split(";"c)
            ' Controls.Find searches all nested controls and the first match is taken, so an
            ' unknown name throws; the value is the text between the first and any second "="; ctl
            ' is Object, so Value, Checked or Text below are resolved at run time.
            Dim ctl As Object = ctlGdzie.Controls.Find(strPole.Split("="c)(0), True)(0), strWartosc As String = strPole.Split("="c)(1)
            If TypeOf ctl Is NumericUpDown Then
                ' CDec reads with the current culture, so a value such as 12,5 needs a culture
                ' with a decimal comma.
                ctl.Value = CDec(strWartosc)
            ElseIf TypeOf ctl Is ButtonBase Then
                ' Check boxes and radio buttons both derive from ButtonBase and have Checked;
                ' setting a radio button to True clears the others in its group.
                ctl.Checked = CBool(strWartosc)
            Else
                ctl.Text = strWartosc
            End If
        Next
    End Sub

    ''' <summary>Klawisz paska narzędzi (ten sam handler, który woła pasek po kliknięciu).</summary>
    Private Sub Klik(intID As clsToolbarObiektBase.enuID)
        ' aafToolbarButtonClick is private, so it is found by reflection and given the ID and the
        ' Klawisz area, as a click on the key would pass them.
        GetType(frmKalkulatorRejenta).GetMethod("aafToolbarButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {intID, ctrToolbar.enuButtonClickObszar.Klawisz})
    End Sub

    ''' <summary>Klawisz wciśnięty na kontrolce, jak z pętli komunikatów.</summary>
    Private Shared Sub Klawisz(ctl As Control, intKlawisz As Keys)
        ctl.PreProcessMessage(Message.Create(ctl.Handle, modStart.WM_KEYDOWN, New IntPtr(intKlawisz), IntPtr.Zero))
    End Sub

    ''' <summary>Odpowiada na najbliższe pytanie (MessageBox) tak, jak użytkownik.</summary>
    Private Shared Sub Odpowiedz(intOdpowiedz As DialogResult)
        ' Must be called before the action that opens the message box: the box is modal, so that
        ' action does not return until it closes, while this WinForms timer ticks on the same
        ' thread inside the box's message loop every 50 ms until it finds it.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' The box is found by its form type name; setting DialogResult on
                                 ' a modal form closes it and makes it return that answer, and the
                                 ' timer is disposed first so it stops ticking.
                                 Dim frmPytanie = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")
                                 If frmPytanie IsNot Nothing Then
                                     tmr.Dispose()
                                     frmPytanie.DialogResult = intOdpowiedz
                                 End If
                             End Sub
        tmr.Start()
    End Sub

    <Fact>
    Public Sub PanelePaskaSaWRzedziePaskaObokSiebie()
        frm.ctrToolbar.Refresh()
        Dim rFunkcje = Panel(clsToolbarObiektBase.enuID.Dodaj).Bounds, rPodstawa = Panel(clsToolbarObiektBase.enuID.PierwszyWolnyID).Bounds

        Assert.True(frm.ctrToolbar.Bounds.Contains(rFunkcje))
        Assert.True(frm.ctrToolbar.Bounds.Contains(rPodstawa))
        Assert.False(rFunkcje.IntersectsWith(rPodstawa))
    End Sub

    <Fact>
    Public Sub PoprawionaPodstawaZnowuMaPodpowiedzZamiastBledu()
        ' An invalid base first puts an error tip on the panel; the valid one after it must
        ' replace that with exactly one information tip.
        Podstawa("abc")
        Podstawa("5")

        Dim colPodpowiedzi = CType(Panel(clsToolbarObiektBase.enuID.PierwszyWolnyID), ctrKalkulatorRejentaPodstawa).ctrToolTipNew.aapItems
        Assert.Equal(0, colPodpowiedzi.aafCount(clsTooltipItem.enuTyp.Blad))
        Assert.Equal(1, colPodpowiedzi.aafCount(clsTooltipItem.enuTyp.Informacja))
    End Sub

    <Fact>
    Public Sub PodstawaStuTysiecyDajeTakseVatPccSiDIDoPobrania()
        Podstawa("100000")

        ' The figures add up: 1 170,00 + 269,10 + 2 000,00 + 5 709,00 = 9 148,10, and 269,10 is
        ' 23% of the taksa.
        Assert.Equal("1 170,00", frm.lblTaksa.Text)
        Assert.Equal("269,10", frm.lblVat.Text)
        Assert.Equal("2 000,00", frm.lblPcc.Text)
        Assert.Equal("5 709,00", frm.lblSid.Text)
        Assert.Equal("9 148,10", frm.lblRazem.Text)
    End Sub

    ''' <summary>
    ''' Pola składnika, jego kwota i DO POBRANIA: taksa (udział, stałe pozycje, protest, granica dla I grupy),
    ''' wypisy, PCC, SiD (grupy, nadwyżka równa granicy przedziału ponad kwotę wolną 9 637 zł, służebność,
    ''' użytkowanie, ulga z art. 16, wcześniejsze darowizny z art. 9.2, służebność do wartości maksymalnej), opłata sądowa.
    ''' </summary>
    <Theory>
    <InlineData("5000000", "rbUlamekPolowa=True;num1000zl=1;txtKwotaProtestu=21000;chk1GrPodatkowa=True", "lblTaksa", "4 855,00", "454 680,65")>
    <InlineData("0", "numIloscSzt=2;numIloscStron=3", "lblWypisy", "36,00", "44,28")>
    <InlineData("100000", "rbProcent1=True;chk19zl=True", "lblPcc", "1 019,00", "8 167,10")>
    <InlineData("100000", "rbGrupa2=True", "lblSid", "10 305,00", "13 744,10")>
    <InlineData("100000", "rbGrupa3=True", "lblSid", "17 786,00", "21 225,10")>
    <InlineData("19915", "rbGrupa1=True", "lblSid", "308,00", "1 330,84")>
    <InlineData("30193", "rbGrupa1=True", "lblSid", "822,00", "2 300,53")>
    <InlineData("100000", "chkSluzebnosc=True;txtWartSwiad=100;numMnoznik=10", "lblSid", "4 169,00", "7 608,10")>
    <InlineData("100000", "txtWartSwiad=1000;txtMaxWartosc=5000;chkSluzebnosc=True", "lblSid", "5 359,00", "8 798,10")>
    <InlineData("100000", "txtWartoscRzeczy=10000;chkUzytkowanie=True", "lblSid", "5 093,00", "8 532,10")>
    <InlineData("100000", "txtArt16WartoscBud=300;txtArt16PowUzytk=3;txtArt16PowDarow=50;chkArt16=True", "lblSid", "5 359,00", "8 798,10")>
    <InlineData("100000", "txtArt92Wartosc=20000;txtArt92PodatekZapl=100;chkArt92=True", "lblSid", "7 009,00", "10 448,10")>
    <InlineData("0", "num200=2;num50=1;numKwota=12,5", "lblOplSad", "462,50", "462,50")>
    Public Sub SkladnikLiczyKwoteZeSwoichPol(strPodstawa As String, strPola As String, strEtykieta As String, strKwota As String, strRazem As String)
        ' The razem is the 100 000 total with only that label changed: PCC at 1% plus 19 gives 1
        ' 019,00 in place of 2 000,00, so 9 148,10 − 2 000,00 + 1 019,00 = 8 167,10; with a zero
        ' base the court fee 2 × 200 + 50 + 12,50 = 462,50 is the whole total, and wypisy of 36,00
        ' give 44,28 with 23% added.
        Podstawa(strPodstawa)
        Wpisz(frm.pnlMain, strPola)

        ' The label is looked up by name; a wrong name gives Nothing and the test fails on a null
        ' reference.
        Assert.Equal(strKwota, frm.pnlPodsumowanie.Controls(strEtykieta).Text)
        Assert.Equal(strRazem, frm.lblRazem.Text)
    End Sub

    <Fact>
    Public Sub InneToKwotaNettoZVatIPrzyjmujeTylkoCyfry()
        ' With no base, 100 in the Inne box is the only amount, and DO POBRANIA is 123,00: 100
        ' plus 23% VAT.
        Dim txt = Skladnik(Of ctrKalkulatorRejentaInne)().txtKwota
        txt.Text = "100"
        Assert.Equal("100,00", frm.lblInne.Text)
        Assert.Equal("123,00", frm.lblRazem.Text)

        ' OnKeyPress is protected, so it is invoked by reflection; Handled set to True by the
        ' box's handler means the key is rejected.
        Dim mtd = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim objLitera As New KeyPressEventArgs("a"c), objCyfra As New KeyPressEventArgs("5"c)
        mtd.Invoke(txt, New Object() {objLitera})
        mtd.Invoke(txt, New Object() {objCyfra})
        Assert.True(objLitera.Handled)
        Assert.False(objCyfra.Handled)
    End Sub

    <Fact>
    Public Sub DodajDodajeWybranySkladnikAUsunGoUsuwa()
        Podstawa("100000")
        Dim pnl = CType(Panel(clsToolbarObiektBase.enuID.Dodaj), ctrKalkulatorRejentaFunkcje)
        pnl.cmbSkladnik.aapSelectedItemID = clsKalkulatorRejentaFunkcje.enuSkladniki.PCC
        pnl.aafSave() ' pasek zapisuje panel, zanim zgłosi kliknięcie
        Klik(clsToolbarObiektBase.enuID.Dodaj)
        ' Six default components plus the added PCC; lblPcc sums both PCC components, 2 × 2 000,00
        ' for a base of 100 000.
        Assert.Equal(7, frm.pnlMain.Controls.Count)
        Assert.Equal("4 000,00", frm.lblPcc.Text)

        Dim ctr = frm.pnlMain.Controls.OfType(Of ctrKalkulatorRejentaPCC).Last
        ' Armed before Usuń because removing a component asks for confirmation in a modal box.
        Odpowiedz(DialogResult.Yes)
        ctr.pnlNaglowek.Controls.OfType(Of Button).Single(Function(b) b.Text = "Usuń").PerformClick()
        Assert.Equal(6, frm.pnlMain.Controls.Count)
        ' With the extra PCC gone the total is back to that of the six defaults.
        Assert.Equal("9 148,10", frm.lblRazem.Text)
    End Sub

    <Fact>
    Public Sub WyczyscPytaIPrzywracaSzescDomyslnychSkladnikow()
        Podstawa("100000")
        Skladnik(Of ctrKalkulatorRejentaOplSad)().num200.Value = 1
        ' Dodaj is clicked here without aafSave, and it still adds a component, making seven.
        Klik(clsToolbarObiektBase.enuID.Dodaj)

        ' Answering No to the clear question must leave all seven components.
        Odpowiedz(DialogResult.No)
        Klik(clsToolbarObiektBase.enuID.PierwszyWolnyID)
        Assert.Equal(7, frm.pnlMain.Controls.Count)

        Odpowiedz(DialogResult.Yes)
        Klik(clsToolbarObiektBase.enuID.PierwszyWolnyID)
        Assert.Equal(6, frm.pnlMain.Controls.Count)
        ' After Yes there are six components of six different types, and the total drops to 0,00
        ' because the base is cleared too.
        Assert.Equal(6, frm.pnlMain.Controls.OfType(Of ctrKalkulatorRejentaBase).Select(Function(c) c.aapTyp).Distinct.Count)
        Assert.Equal("0,00", frm.lblRazem.Text)
        Podstawa("100000")
        ' The default total comes back, so the court fee of 200 set above was cleared along with
        ' the added component.
        Assert.Equal("9 148,10", frm.lblRazem.Text)
    End Sub

    <Fact>
    Public Sub DokumentWpisanyWEdytorzeKomorki()
        frm.tabWidok.SelectedIndex = 1
        frm.dgDokumenty.aapWiersze.aapSelectedIndex.aafSet(0)
        frm.dgDokumenty.aapKolumny.aapSelectedIndex = 0
        ' Return on the selected cell opens the cell editor as its own form, whose first control
        ' is the text field.
        Klawisz(frm.dgDokumenty, Keys.Return)
        Dim ctlPole = Application.OpenForms.OfType(Of ctrGridTabelaEdytorStandard).Single.Controls(0)
        ctlPole.Text = "Odpis z księgi wieczystej"
        ' Return in the field commits the text and closes the editor; the expected count of two
        ' shows that filling the grid's one starting row leaves a new empty row after it.
        Klawisz(ctlPole, Keys.Return)

        Assert.Equal("Odpis z księgi wieczystej", frm.dgDokumenty.aapWiersze(0).aapKomorki(0).aapValue)
        Assert.Equal(2, frm.dgDokumenty.aapWiersze.count)
        Assert.Empty(Application.OpenForms.OfType(Of ctrGridTabelaEdytorStandard))
    End Sub

    <Fact>
    Public Sub DokumentUsunietyKlawiszemDeletePoPotwierdzeniu()
        Dim dg = frm.dgDokumenty
        dg.aapWiersze(0).aapKomorki(0).aapValue = "Wypis z rejestru gruntów"
        dg.aapWiersze.aafAdd().aapKomorki(0).aapValue = "Zaświadczenie o przekształceniu"
        dg.aapWiersze.aapSelectedIndex.aafSet(0)

        ' Armed before Delete, which asks before removing the selected first row; the second row
        ' then moves up to index 0.
        Odpowiedz(DialogResult.Yes)
        Klawisz(dg, Keys.Delete)

        Assert.Equal("Zaświadczenie o przekształceniu", dg.aapWiersze(0).aapKomorki(0).aapValue)
        Assert.Equal(1, dg.aapWiersze.count)
    End Sub

    <Fact>
    Public Sub EdytorKomorkiZListaZaznaczaWierszZWartoscia()
        Dim dgLista As New ctrGridTabela
        dgLista.aapKolumny.Add(New clsGridTabelaKolumna(1, "Nazwa", True, False, New clsSort(clsSort.enuSortTyp.ZABLOKOWANE, 0, 0), "", "", 100, ctrGridTabela.enuFontStyl.BOLD, Drawing.ContentAlignment.MiddleLeft, Drawing.Color.Transparent, Drawing.Color.Transparent, Drawing.Color.Black, Drawing.Color.Black, ""))
        For Each strWartosc In {"akt notarialny", "wypis", "odpis"}
            dgLista.aapWiersze.aafAdd().aapKomorki(0).aapValue = strWartosc
        Next
        ' The grid needs no form; the editor opened with the value wypis must select the row
        ' holding it, index 1 of the three.
        Using frmEdytor As New ctrGridTabelaEdytorStandard(New Drawing.Rectangle(0, 0, 200, 20), dgLista, New Drawing.Size(200, 100), New ctrGridTabelaEdytorBase.clsWynik("wypis", -1), False)
            frmEdytor.Show()
            Assert.Equal(1, dgLista.aapWiersze.aapSelectedIndex.aafGetFirstSelection)
        End Using
    End Sub

    <Fact>
    Public Sub DrukujZapisujeWypelnionySzablonWKataloguTymczasowym()
        Podstawa("100000")
        frm.cmbRodzajUmowy.Text = "Umowa sprzedaży"
        frm.dgDokumenty.aapWiersze(0).aapKomorki(0).aapValue = "Odpis z księgi wieczystej"
        Dim strPlik As String = IO.Path.Combine(IO.Path.GetTempPath, "RenneNex-wyrdruk.html")
        ' Deleted first so that a file left by an earlier run cannot pass the checks below.
        IO.File.Delete(strPlik)
        ' The browser program run by the print writes the path it was asked to open into the file
        ' this variable names; the variable must be set, since File.Delete throws on a null path.
        Dim strDziennik As String = Environment.GetEnvironmentVariable("PELBETOR_BROWSER_LOG")
        IO.File.Delete(strDziennik)
        Klik(clsToolbarObiektBase.enuID.Drukuj)
        ' Przeglądarka (stubs/bin) zapisuje, co kazano jej otworzyć.
        Dim dtKoniec As Date = Date.Now.AddSeconds(10)
        ' Polls every 100 ms for up to ten seconds, because the browser runs as a separate process
        ' and writes its log after the click returns; if it never appears, ReadAllText below
        ' throws.
        While Not IO.File.Exists(strDziennik) AndAlso Date.Now < dtKoniec : Threading.Thread.Sleep(100) : End While
        Assert.Equal(strPlik, IO.File.ReadAllText(strDziennik).Trim)

        Dim strWydruk As String = IO.File.ReadAllText(strPlik)
        Assert.Contains("Umowa sprzedaży", strWydruk)
        ' The taksa row is matched with its exact markup, line break and pl-PL amount, while the
        ' total below appears without the thousands space.
        Assert.Contains("<td>taksa notarialna</td>" & vbCrLf & "<td class=""clsPrawa clsKwota"">1 170,00</td>", strWydruk)
        Assert.Contains("podatek od spadków i darowizn", strWydruk)
        Assert.Contains("9148,10", strWydruk)
        Assert.Contains("<p>Odpis z księgi wieczystej</p>", strWydruk)
        ' No "{{" left means every placeholder in the template was filled.
        Assert.DoesNotContain("{{", strWydruk)
    End Sub

End Class
