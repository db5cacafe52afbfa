Imports System.Reflection

''' <summary>
''' The stand-in server (stubs/Serwer) started in-process, the program's three addresses pointed at
''' it, and the program object in editor mode with chamber 15 (Warszawa: the RSS feed rss/2). The
''' configuration files the tests touch are put back as they were.
''' </summary>
Public Class SerwerFixture
    Implements IDisposable

    Friend Const PlikLicencji As String = "\RenneNex\KONFIGURACJA\1001.S.xml"
    Friend ReadOnly aapSerwer As Serwer.clsSerwer
    Private ReadOnly _aapPliki As New Dictionary(Of String, Byte())

    Public Sub New()
        Dim objPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        objPort.Start()
        aapSerwer = New Serwer.clsSerwer(CType(objPort.LocalEndpoint, Net.IPEndPoint).Port)
        objPort.Stop()
        aapSerwer.aafStart()
        Global.PelbeTor.My.MySettings.Default("RssUrl") = aapSerwer.aapAdres & "rss/"
        Global.PelbeTor.My.MySettings.Default("WebSerwisLicencjeUrl") = aapSerwer.aapAdres & "webserwis"
        Global.PelbeTor.My.MySettings.Default("WebSerwisAktualizacjeUrl") = aapSerwer.aapAdres & "webserwis"
        For Each strPlik As String In {"\RenneNex\KONFIGURACJA\1001.xml", PlikLicencji}
            _aapPliki(strPlik) = If(IO.File.Exists(strPlik), IO.File.ReadAllBytes(strPlik), Nothing)
        Next
        modStart.aapAplikacja = New clsAplikacja(clsAplikacja.enuTryb.EDYTOR_AKTOW)
        modStart.aapAplikacja.aafSaveKonfiuracja(clsAplikacja.enuIzbyNotarialne.WARSZAWA)
        modStart.aapAplikacja.aafInit()
    End Sub

    ''' <summary>The program's version, as the update request sends it.</summary>
    Friend Shared Sub aafWersja(ByVal strWersja As String)
        GetType(clsAplikacja).GetField("_aapWersja", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(modStart.aapAplikacja, strWersja)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        aapSerwer.aafStop()
        For Each objPlik As KeyValuePair(Of String, Byte()) In _aapPliki
            If IsNothing(objPlik.Value) Then IO.File.Delete(objPlik.Key) Else IO.File.WriteAllBytes(objPlik.Key, objPlik.Value)
        Next
    End Sub
End Class

''' <summary>Tests that share the program object and its configuration files run one at a time.</summary>
<CollectionDefinition("Konfiguracja")>
Public Class KonfiguracjaKolekcja
    Implements ICollectionFixture(Of SerwerFixture)
End Class

<Collection("Konfiguracja")>
Public Class SiecTests
    Private ReadOnly _aapSerwer As Serwer.clsSerwer

    Public Sub New(ByVal objFixture As SerwerFixture)
        _aapSerwer = objFixture.aapSerwer
    End Sub

    <Fact>
    Public Sub WiadomosciRssIAtomScaloneOdNajnowszej()
        Dim colZrodla As New clsRssZrodla
        colZrodla.aafAdd(New clsRssZrodlo(1, "RIN Wrocław", "", _aapSerwer.aapAdres & "rss/3"))
        Dim intZdarzenia As Integer = 0
        AddHandler colZrodla.aaeReadWiadomosciFromUrlComplete, Sub() Threading.Interlocked.Increment(intZdarzenia)
        colZrodla.aafReadWiadomosciFromUrl()
        ' Raised after the first source and again after the last.
        Assert.True(Threading.SpinWait.SpinUntil(Function() intZdarzenia = 2, 10000))

        Dim colWiadomosci As clsRssWiadomosci = colZrodla.aafGetWiadomosciZeWszystkichZrodel()
        Dim colLista As List(Of clsRssWiadomosc) = colWiadomosci.Cast(Of clsRssWiadomosc).ToList()
        ' rss/2 (RSS, oldest first in the file) and rss/3 (Atom) alternate by date.
        Assert.Equal(Enumerable.Repeat({"RIN Warszawa", "RIN Wrocław"}, 4).SelectMany(Function(s) s), colLista.Select(Function(w) w.aapRssZrodlo.aapNazwa))
        Assert.Equal(colLista.Select(Function(w) w.aapData).OrderByDescending(Function(d) d), colLista.Select(Function(w) w.aapData))
        Assert.All(colLista, Sub(w) Assert.Contains("/wiadomosci/", w.aapUrl))
    End Sub

    <Theory>
    <InlineData("2013.04.02", 2, 20140520)>
    <InlineData("2014.05.20", 0, 0)>
    Public Sub AktualizacjaNowszaOdProgramuOferowana(ByVal strWersja As String, ByVal intIlosc As Integer, ByVal intNajnowsza As Integer)
        SerwerFixture.aafWersja(strWersja)
        Try
            Dim objAktualizacje As New clsAktualizacje
            Dim blnOdpowiedz As Boolean = False
            Dim colOdpowiedz As clsAktualizacje = Nothing
            Dim objKoniec As New Threading.ManualResetEvent(False)
            AddHandler objAktualizacje.aaeGotResponse, Sub(blnResponse, colAktualizacje)
                                                           blnOdpowiedz = blnResponse
                                                           colOdpowiedz = colAktualizacje
                                                           objKoniec.Set()
                                                       End Sub
            objAktualizacje.aafSprawdzDostepneAktualizacje()
            Assert.True(objKoniec.WaitOne(10000))

            Assert.True(blnOdpowiedz)
            Assert.Equal(intIlosc, colOdpowiedz.Count)
            If intIlosc > 0 Then
                Assert.Equal(intNajnowsza, colOdpowiedz(0).aapWersja)
                Assert.NotEqual("", colOdpowiedz(0).aapOpis)
                Assert.EndsWith(".exe", colOdpowiedz(0).aapPlikSciezka)
            End If
        Finally
            SerwerFixture.aafWersja("2013.04.02")
        End Try
    End Sub

    <Fact>
    Public Sub DzialPokazujeTylkoSwojeWiadomosciTakzePoPonownymWczytaniu()
        ' The program is newest, so the window's update check offers nothing; new items raise the
        ' tray balloon.
        SerwerFixture.aafWersja("2014.05.20")
        modStart.aapAplikacja._aapTray = New clsTray
        Dim frm As New frmRss
        Dim intWczytania As Integer = 0
        AddHandler frm.ctrRss.aafReadWiadomosciFromUrlComplete, Sub() intWczytania += 1
        Try
            frm.Show()
            ' A load reports twice (first and last source); the update answer comes back too.
            aafCzekaj(Function() intWczytania = 2 AndAlso CInt(GetType(frmRss).GetField("_aapLicznik", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)) > 0)
            frm.cmbDzial.aapSelectedItemID = Enumerable.Range(0, frm.cmbDzial.Items.Count).Select(Function(i) CType(frm.cmbDzial.Items.Item(i), clsComboBoxItem)).First(Function(o) o.Nazwa = "Szkolenia").ID
            ' Loaded again (as after the Konfiguracja menu): the same sections keep the choice.
            frm.ctrRss.aafZrodlaZmien()
            aafCzekaj(Function() intWczytania = 4)

            Dim colWiadomosci As clsRssWiadomosci = CType(GetType(ctrRss).GetProperty("_aapRssZrodla", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm.ctrRss), clsRssZrodla).aafGetWiadomosciZeWszystkichZrodel()
            For Each objWiadomosc As clsRssWiadomosc In colWiadomosci
                objWiadomosc.aapTytulRect = System.Drawing.Rectangle.Empty
            Next
            frm.ctrRss.Refresh()
            ' Only the items painted now have a title rectangle again.
            Dim colPokazane As List(Of clsRssWiadomosc) = colWiadomosci.Cast(Of clsRssWiadomosc).Where(Function(w) Not w.aapTytulRect.IsEmpty).ToList()
            Assert.NotEmpty(colPokazane)
            Assert.All(colPokazane, Sub(w) Assert.Equal("Szkolenia", w.aapDzial))
        Finally
            frm.aapKoniecPracy = True
            frm.Close()
            modStart.aapAplikacja.aapTray.dispose()
            modStart.aapAplikacja._aapTray = Nothing
            SerwerFixture.aafWersja("2013.04.02")
        End Try
    End Sub

    ''' <summary>Runs the window's messages until the condition holds (10 s at most).</summary>
    Private Shared Sub aafCzekaj(ByVal fnWarunek As Func(Of Boolean))
        Dim dtKoniec As Date = Now.AddSeconds(10)
        Do Until fnWarunek() OrElse Now > dtKoniec
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    <Theory>
    <InlineData("ABCDE", "BAAAC", "BAAAH", "BAAAC", 1)>
    <InlineData("BAAAH", "BAAAC", "BAAAH", "BAAAC", 4)>
    Public Sub KluczZlejPostaciLubSumyOdrzucony(ByVal strPole1 As String, ByVal strPole2 As String, ByVal strPole3 As String, ByVal strPole4 As String, ByVal intOznaczone As Integer)
        ' The first has a field whose check character is wrong; in the second every field is
        ' well formed and clsXyz.aafSprawdzKlucz's SHA-1 check fails, which marks all four.
        Using frm As New frmLicencjaKlucz
            frm.Show()
            frm.txtKlucz1.Text = strPole1
            frm.txtKlucz2.Text = strPole2
            frm.txtKlucz3.Text = strPole3
            frm.txtKlucz4.Text = strPole4
            GetType(frmLicencjaKlucz).GetMethod("aafToolbarButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {clsToolbarObiektBase.enuID.Ok, ctrToolbar.enuButtonClickObszar.Klawisz})

            Assert.NotEqual(System.Windows.Forms.DialogResult.OK, frm.DialogResult)
            Assert.Equal("", frm.aapKlucz)
            Assert.Equal(intOznaczone, frm.ctrToolTipNew.aapItems.aafCount(clsTooltipItem.enuTyp.Blad))
        End Using
    End Sub

    <Fact>
    Public Sub AktywacjaOdmowionaNieZostawiaLicencji()
        ' A client identifier stored earlier (it is no key: it would pass no check), so the
        ' request goes to the licence stand-in, which refuses.
        IO.File.WriteAllText(SerwerFixture.PlikLicencji, "<DOKUMENT><INFO APLIKACJA=""RenneNexRSS"" KLASA=""SIECIOWA"" TYP=""KONFIGURACJA"" WERSJA_XML=""200801"" /><L_PARAM strKPar1=""" & New clsXyzSzyfr().aafSzyfruj("KLIENT-1") & """ /></DOKUMENT>")
        Dim objLicencje As New clsXyz
        objLicencje.aafDownloadToXMLCallback()

        Assert.Equal(0, objLicencje.Count)
        Assert.False(objLicencje.aafSprawdz(clsXyz.enuProgramModuly.Kalkulator_Rejenta))
        ' The file kept the identifier and got the (empty) licence list.
        Dim objOdczyt As New clsXyz
        Assert.True(objOdczyt.aafXMLLoad())
        Assert.Equal(0, objOdczyt.aafIloscAktywnych)
        Assert.Equal("KLIENT-1", objOdczyt.aafXMLLoadParams()(0))
    End Sub

    <Fact>
    Public Sub PlikLicencjiZapisanyIOdczytany()
        If IO.File.Exists(SerwerFixture.PlikLicencji) Then IO.File.Delete(SerwerFixture.PlikLicencji)
        Dim objLicencje As New clsXyz
        objLicencje.aafXMLUpdateKPar2(objLicencje.aafGetVolumeSNLocal)
        objLicencje.aafXMLSave()

        Dim objOdczyt As New clsXml(False, SerwerFixture.PlikLicencji)
        Assert.NotNull(objOdczyt.aafGetElement(objOdczyt.xmlRoot, 0, clsXyz._mIDS_XmlMainElement))
        Assert.Equal({"", objLicencje.aafGetVolumeSNLocal}, New clsXyz().aafXMLLoadParams())
    End Sub

End Class
