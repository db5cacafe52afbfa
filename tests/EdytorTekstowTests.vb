''' <summary>
''' The text-editor service behind its licence check: the dialogs and classes the check guards,
''' used as the service uses them. Configuration files are where the program keeps them.
''' </summary>
Public Class EdytorTekstowTests

    ' The settings file under the same name the program gives it (MONO_IOMAP maps it).
    Private Const PLIK_USTAWIEN As String = "\RenneNex\KONFIGURACJA\1001.S.xml"

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so this runs before every test: it
    ''' makes sure the chamber file exists, then creates the service, whose construction is all that
    ''' is needed from it.
    ''' </summary>
    Public Sub New()
        ' The chamber chosen on the first run, so the service starts without asking.
        If Not IO.File.Exists("\RenneNex\KONFIGURACJA\1001.xml") Then
            ' File.WriteAllText does not create folders, so the folder is made first;
            ' CreateDirectory does nothing when it already exists.
            IO.Directory.CreateDirectory("\RenneNex\KONFIGURACJA")
            IO.File.WriteAllText("\RenneNex\KONFIGURACJA\1001.xml", "<DOKUMENT><INFO APLIKACJA=""RenneNexRSS"" KLASA=""KONFIGURACJA"" TYP=""LOKALNA"" WERSJA_XML=""200801"" /><ELEMENT IDRIN=""15"" /></DOKUMENT>")
        End If
        ' Creating the service starts clsAplikacja(EDYTOR_AKTOW), as a macro does.
        Dim objUsluga As New clsUslugaEdytorTekstowRss
    End Sub

    ''' <summary>
    ''' Runs a dialog step on its own thread, so that a message box the program opens on an error
    ''' fails the test instead of blocking the run.
    ''' </summary>
    Private Shared Sub aafWOknie(ByVal akcja As Action)
        ' Set on the worker thread and read here only after Join has returned, so a failure inside
        ' the dialog step, including a failed Assert, reaches the test's own thread.
        Dim exBlad As Exception = Nothing
        Dim watek As New Threading.Thread(Sub()
                                              Try
                                                  akcja()
                                              Catch ex As Exception
                                                  exBlad = ex
                                              End Try
                                          End Sub)
        watek.IsBackground = True
        ' WinForms dialogs need a single-threaded apartment, and SetApartmentState has to come
        ' before Start or it throws.
        watek.SetApartmentState(Threading.ApartmentState.STA)
        watek.Start()
        ' Sixty seconds is the limit for one dialog step; past it the step is taken to be stuck on
        ' a modal window.
        If Not watek.Join(60000) Then
            ' The message box (and the dialog behind it) are closed, so the next tests can run.
            Do
                ' The list is copied before closing because closing changes OpenForms; BeginInvoke
                ' runs each Close on the thread that owns the form, and the loop repeats each
                ' second until the worker thread has ended.
                For Each frm As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList
                    frm.BeginInvoke(New Action(AddressOf frm.Close))
                Next
            Loop Until watek.Join(1000)
            ' This Assert throws before the check below, so an exception the step raised after its
            ' windows were closed is not rethrown.
            Assert.True(False, "Okno komunikatu zatrzymało test.")
        End If
        ' ExceptionDispatchInfo rethrows the captured exception with its original stack trace, so
        ' the test reports the assertion or error from inside the dialog step.
        If exBlad IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exBlad).Throw()
    End Sub

    ''' <summary>Enter pressed in a dialog (WM_KEYDOWN through ProcessCmdKey), as the user confirms it.</summary>
    Private Shared Sub aafEnter(ByVal frm As Windows.Forms.Form)
        ' Reading Handle creates the window if it does not exist yet; PreProcessMessage sends the
        ' key through the form's own key processing instead of the message queue, so no message
        ' loop is needed on the worker thread.
        Dim msg As Windows.Forms.Message = Windows.Forms.Message.Create(frm.Handle, modStart.WM_KEYDOWN, New IntPtr(Windows.Forms.Keys.Enter), IntPtr.Zero)
        frm.PreProcessMessage(msg)
    End Sub

    <Fact>
    Public Sub RozwiniecieKwotyWDopelniaczuZOkna()
        aafWOknie(Sub()
                      ' The dialog is opened with Mianownik and switched to Dopelniacz below, so
                      ' the genitive text expected after Enter shows that confirming takes the
                      ' case from the combo box, not from the object passed in.
                      Dim frm As New frmEdytorTekstowRozwiniecia(New clsRejentRozwiniecieSlowne("1234,56", enuUslugaEdytorTyp.Kwota_zl, enuPrzypadek.Mianownik, "", "PL"))
                      frm.Show()
                      frm.cmbPrzypadek.aapSelectedItemID = enuPrzypadek.Dopelniacz
                      aafEnter(frm)
                      Assert.Equal(Windows.Forms.DialogResult.OK, frm.DialogResult)
                      Assert.Equal("jednego tysiąca dwustu trzydziestu czterech złotych i pięćdziesięciu sześciu groszy", frm.aapRozwiniecieSlowne.aafSlownie(1))
                      frm.Close()
                  End Sub)
    End Sub

    <Theory>
    <InlineData("1234,56", enuUslugaEdytorTyp.Kwota_zl, enuPrzypadek.Mianownik, "jeden tysiąc dwieście trzydzieści cztery złote i pięćdziesiąt sześć groszy")>
    <InlineData("1,02", enuUslugaEdytorTyp.Kwota_usd, enuPrzypadek.Dopelniacz, "jednego dolara amerykańskiego i dwóch centów")>
    <InlineData("1234,56", enuUslugaEdytorTyp.Kwota_euro, enuPrzypadek.Dopelniacz, "jednego tysiąca dwustu trzydziestu czterech euro i pięćdziesięciu sześciu centów")>
    <InlineData("21,01", enuUslugaEdytorTyp.Kwota_chf, enuPrzypadek.Mianownik, "dwadzieścia jeden franków szwajcarskich i jeden centym")>
    <InlineData("1000000", enuUslugaEdytorTyp.Liczba, enuPrzypadek.Dopelniacz, "jednego miliona")>
    <InlineData("2,25", enuUslugaEdytorTyp.Powierzchnia, enuPrzypadek.Mianownik, "dwa i dwadzieścia pięć setnych metra kwadratowego")>
    <InlineData("1.25.30", enuUslugaEdytorTyp.Obszar, enuPrzypadek.Mianownik, "jeden hektar i dwa tysiące pięćset trzydzieści metrów kwadratowych")>
    <InlineData("2,5", enuUslugaEdytorTyp.Procenty, enuPrzypadek.Dopelniacz, "dwóch i pięciu dziesiątych procenta")>
    <InlineData("3/4", enuUslugaEdytorTyp.Ulamek, enuPrzypadek.Dopelniacz, "trzech czwartych")>
    <InlineData("123/4", enuUslugaEdytorTyp.Nr_dzialki, enuPrzypadek.Mianownik, "sto dwadzieścia trzy łamane przez cztery")>
    <InlineData("21.04.2013", enuUslugaEdytorTyp.Data, enuPrzypadek.Mianownik, "dwudziesty pierwszy kwietnia dwa tysiące trzynasty rok")>
    <InlineData("01.12.2001", enuUslugaEdytorTyp.Data, enuPrzypadek.Dopelniacz, "pierwszego grudnia dwa tysiące pierwszego roku")>
    Public Sub RozwiniecieSlowneTypuWPrzypadku(ByVal strWartosc As String, ByVal enuTyp As enuUslugaEdytorTyp, ByVal enuPrzyp As enuPrzypadek, ByVal strSlownie As String)
        ' The dialog hands a date over from its date picker.
        Dim objWartosc As Object = If(enuTyp = enuUslugaEdytorTyp.Data, CObj(CDate(strWartosc)), strWartosc)
        ' The same conversion without a dialog; for Data the string is turned into a Date by
        ' CDate, which reads it in the current culture, so these dd.MM.yyyy values need a culture
        ' with that order.
        Assert.Equal(strSlownie, New clsRejentRozwiniecieSlowne(objWartosc, enuTyp, enuPrzyp, "", "PL").aafSlownie(1))
    End Sub

    <Fact>
    Public Sub UstawieniaZapisaneWOknieCzytaUsluga()
        ' The existing settings file, if any, is kept so the Finally block can put it back;
        ' Nothing marks that there was none.
        Dim strPoprzedni As String = If(IO.File.Exists(PLIK_USTAWIEN), IO.File.ReadAllText(PLIK_USTAWIEN), Nothing)
        Try
            ' The first save, with no settings file yet.
            IO.File.Delete(PLIK_USTAWIEN)
            aafWOknie(Sub()
                          Dim frm As New frmEdytorTekstowParametry
                          frm.Show()
                          frm.cmbRozwiniecieTyp.aapSelectedItemID = enuUslugaEdytorTyp.Kwota_zl
                          frm.cmbFormat.aapSelectedItemID = 3
                          ' The first function's shortcut is set straight on the settings object
                          ' and the second through the key box below, so both ways of changing a
                          ' shortcut reach the saved file.
                          frm.aapEdytorTekstowParametry.aapSkrotyKlawiaturowe(0).aapSkrot.atrWartosc = 2065
                          ' F5 with no modifier, pressed in the new-shortcut box of the second function.
                          frm.cmbKlawiszeFunkcja.SelectedIndex = 1
                          ' OnKeyDown is protected, so it is called by reflection on the
                          ' new-shortcut box, as a real key press there would call it.
                          GetType(Windows.Forms.Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.txtKlawiszeNowy, New Object() {New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F5)})
                          Assert.Equal("F5", frm.txtKlawiszeNowy.Text)
                          aafEnter(frm)
                          Assert.Equal(Windows.Forms.DialogResult.OK, frm.DialogResult)
                          frm.Close()
                      End Sub)
            ' A new service instance reads the settings after the dialog has saved them.
            Dim objUsluga As New clsUslugaEdytorTekstowRss
            Assert.Equal("3", objUsluga.aafGetParametr(enuUslugaEdytorTyp.Kwota_zl, 1, False))
            Assert.Equal("2065", objUsluga.aafGetKlawisz(0, False))
            ' Keys.F5 has the value 116, which the service gives back as four digits.
            Assert.Equal("0116", objUsluga.aafGetKlawisz(1, False))
            ' With format 3 saved for Kwota_zl the grosze come out as 56/100 instead of the words
            ' the Mianownik case in the theory above expects.
            Assert.Equal("jeden tysiąc dwieście trzydzieści cztery złote i 56/100", New clsRejentRozwiniecieSlowne("1234,56", enuUslugaEdytorTyp.Kwota_zl, enuPrzypadek.Brak).aafSlownie(1))
        Finally
            ' Puts back the settings file found before the test, or removes the one the test made,
            ' so later tests see the same state.
            If strPoprzedni Is Nothing Then IO.File.Delete(PLIK_USTAWIEN) Else IO.File.WriteAllText(PLIK_USTAWIEN, strPoprzedni)
        End Try
    End Sub

    ''' <summary>
    ''' Each case changes the format and the case, presses restore defaults and expects the type's
    ''' default format and Mianownik: Kwota_zl goes from 3 back to 1, Ulamek from 1 back to 0.
    ''' </summary>
    <Theory>
    <InlineData(enuUslugaEdytorTyp.Kwota_zl, 3, 1)>
    <InlineData(enuUslugaEdytorTyp.Ulamek, 1, 0)>
    Public Sub PrzywrocenieUstawienDomyslnychTypu(ByVal enuTyp As enuUslugaEdytorTyp, ByVal intFormatZmieniony As Integer, ByVal intFormatDomyslny As Integer)
        aafWOknie(Sub()
                      Dim frm As New frmEdytorTekstowParametry
                      frm.Show()
                      frm.cmbRozwiniecieTyp.aapSelectedItemID = enuTyp
                      frm.cmbPrzypadek.aapSelectedItemID = enuPrzypadek.Dopelniacz
                      frm.cmbFormat.aapSelectedItemID = intFormatZmieniony
                      frm.cbtRozwinieciaPrzywrocDomyslne.PerformClick()
                      Assert.Equal(intFormatDomyslny, CInt(frm.cmbFormat.aapSelectedItemID))
                      Assert.Equal(CInt(enuPrzypadek.Mianownik), CInt(frm.cmbPrzypadek.aapSelectedItemID))
                      frm.Close()
                  End Sub)
        ' A fresh service must also give back the default format, so restoring in the dialog is
        ' written where the service reads it.
        Assert.Equal(intFormatDomyslny.ToString, New clsUslugaEdytorTekstowRss().aafGetParametr(enuTyp, 1, True))
    End Sub

    <Fact>
    Public Sub NietypowaLiteraZStronyKodowej1250WKazdejKulturze()
        aafWOknie(Sub()
                      ' The culture is set on the dialog's own thread before the form is built, so
                      ' the letter list is made under en-US; the third entry must still be Ą.
                      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                      Dim frm As New frmEdytorTekstowNietypoweLitery
                      frm.Show()
                      frm.cmbLitery.SelectedIndex = 2
                      aafEnter(frm)
                      Assert.Equal(Windows.Forms.DialogResult.OK, frm.DialogResult)
                      Assert.Equal("Ą", frm.aapLitera)
                      frm.Close()
                  End Sub)
    End Sub

    <Fact>
    Public Sub FunkcjaDodatkowaWybranaWOknie()
        aafWOknie(Sub()
                      Dim frm As New frmEdytorTekstowFunkcjeDodatkowe
                      frm.Show()
                      frm.cmbFunkcja.aapSelectedItemID = clsEdytorTekstowFunkcjaDodatkowaTyp.enuUslugaEdytorFunkcjeTyp.Usun_Spacje
                      aafEnter(frm)
                      Assert.Equal(Windows.Forms.DialogResult.OK, frm.DialogResult)
                      ' Besides the chosen type, the dialog's result carries that function's
                      ' description text.
                      Assert.Equal(clsEdytorTekstowFunkcjaDodatkowaTyp.enuUslugaEdytorFunkcjeTyp.Usun_Spacje, frm.aapFunkcjaDodatkowa.Typ)
                      Assert.StartsWith("Ta funkcja likwiduje", frm.aapFunkcjaDodatkowa.Opis)
                      frm.Close()
                  End Sub)
    End Sub

    ''' <summary>
    ''' Each valid number is paired with one differing only in its last character, which must fail;
    ''' the last IBAN has a letter in place of a digit, and the REGON cases cover both the 9- and
    ''' the 14-digit length.
    ''' </summary>
    <Theory>
    <InlineData("44051401359", ctrKalkulatorPeselNipRegonIban.enuTyp.PESEL, True)>
    <InlineData("44051401358", ctrKalkulatorPeselNipRegonIban.enuTyp.PESEL, False)>
    <InlineData("1234563218", ctrKalkulatorPeselNipRegonIban.enuTyp.NIP, True)>
    <InlineData("1234563217", ctrKalkulatorPeselNipRegonIban.enuTyp.NIP, False)>
    <InlineData("123456785", ctrKalkulatorPeselNipRegonIban.enuTyp.REGON, True)>
    <InlineData("123456786", ctrKalkulatorPeselNipRegonIban.enuTyp.REGON, False)>
    <InlineData("12345678512347", ctrKalkulatorPeselNipRegonIban.enuTyp.REGON, True)>
    <InlineData("PL61109010140000071219812874", ctrKalkulatorPeselNipRegonIban.enuTyp.IBAN, True)>
    <InlineData("PL61109010140000071219812875", ctrKalkulatorPeselNipRegonIban.enuTyp.IBAN, False)>
    <InlineData("PL6110901014000007121981287A", ctrKalkulatorPeselNipRegonIban.enuTyp.IBAN, False)>
    Public Sub KalkulatorSprawdzaNumerSwojegoTypu(ByVal strNumer As String, ByVal enuTyp As ctrKalkulatorPeselNipRegonIban.enuTyp, ByVal blnPoprawny As Boolean)
        aafWOknie(Sub()
                      Dim frm As New frmKalkulatorPeselNipRegonIban(True, New clsKalkulatorPeselNipRegonIban(strNumer, enuTyp))
                      frm.Show()
                      ' The check runs on the control inside the form, which must also keep the
                      ' type and number it was given.
                      Assert.Equal(blnPoprawny, frm.ctrKalkulatorPeselNipRegonIban.aafSprawdzNumer())
                      Assert.Equal(enuTyp, frm.ctrKalkulatorPeselNipRegonIban.aapKalkulatorPeselNipRegonIban.Typ)
                      Assert.Equal(strNumer, frm.ctrKalkulatorPeselNipRegonIban.aapKalkulatorPeselNipRegonIban.Numer)
                      frm.Close()
                  End Sub)
    End Sub

End Class
