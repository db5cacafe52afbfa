''' <summary>
''' Does the word processor's part: like a macro, it creates the text-editor service by its ProgId
''' and asks it to spell out an amount (1234,56 zł, enuUslugaEdytorTyp 0 = Kwota_zl, enuPrzypadek
''' 0 = Mianownik), then prints what comes back. Without a licence the service answers Nothing.
''' </summary>
Module MakroEdytora

    <STAThread()>
    Sub Main()
        Dim objUsluga As Object = CreateObject("PelbeTor.clsUslugaEdytorTekstowRss")
        Dim strWynik() As String = objUsluga.aafRozwiniecieSlowne("1234,56", 0, 0)
        If IsNothing(strWynik) Then
            Console.WriteLine("aafRozwiniecieSlowne: Nothing")
        Else
            Console.WriteLine("aafRozwiniecieSlowne: " & String.Join(" | ", strWynik))
        End If
    End Sub

End Module
