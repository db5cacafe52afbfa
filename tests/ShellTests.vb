<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' These tests replace modStart.aapAplikacja and write the configuration file, so the assembly
''' attribute above runs tests one at a time rather than in parallel.
''' </summary>
Public Class ShellTests

    <Fact>
    Public Sub WybranaIzbaZapisanaWPierwszymUruchomieniuJestCzytanaPrzyNastepnym()
        modStart.aapAplikacja = New clsAplikacja(clsAplikacja.enuTryb.SAMODZIELNY)
        ' Deleting the configuration file makes this the first run, whose choice the dialog must
        ' save.
        IO.File.Delete(modStart.aapAplikacja.aapKonfiguracjaPath)
        Using frm As New frmKonfiguracja
            frm.Show()
            frm.cmbRIN.aapSelectedItemID = clsAplikacja.enuIzbyNotarialne.POZNAN
            frm.cbtOK.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using

        ' A second, new instance acts as the next start and must read POZNAN back from the file.
        Dim objNastepne As New clsAplikacja(clsAplikacja.enuTryb.SAMODZIELNY)
        Assert.True(objNastepne.aafReadKonfiguracja())
        Assert.Equal(CInt(clsAplikacja.enuIzbyNotarialne.POZNAN), objNastepne.IDRin)
    End Sub

    <Fact>
    Public Sub BezFolderuProgramFilesSciezkaKonfiguracjiZaczynaSieOdKorzenia()
        Assert.Equal("\RenneNex\KONFIGURACJA\1001.xml", New clsAplikacja(clsAplikacja.enuTryb.SAMODZIELNY).aapKonfiguracjaPath)
    End Sub

    <Fact>
    Public Sub AtrybutZapisanyDoPlikuXmlJestOdczytywanyPoNazwie()
        Dim objXml As New clsXml("RenneNexRSS", "KONFIGURACJA", "LOKALNA", "200801")
        objXml.aafAddElement(objXml.xmlRoot, "ELEMENT", New clsXmlAtrybut() {New clsXmlAtrybut("IDRIN", "12")}, False)
        Dim strPlik As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(strPlik, objXml.aafToXmlString(False, False))

        Dim objWczytany As New clsXml(False, strPlik)
        ' The attribute is found by element and attribute name in the file written above.
        Assert.Equal("12", objWczytany.aafGetAtrybut(objWczytany.xmlRoot, 0, "ELEMENT", "IDRIN", False))
        IO.File.Delete(strPlik)
    End Sub

End Class
