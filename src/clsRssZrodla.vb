''' <summary>
''' Builds the feed sources for the application's notary chamber, reads their messages on a
''' background thread and merges them into one sorted list. The constructor adds at most one source,
''' chosen by aapAplikacja.IDRin. aafReadWiadomosciFromUrl queues a pool thread that fills each
''' source's messages and reports progress through aaeReadWiadomosciFromUrlComplete.
''' aafGetWiadomosciZeWszystkichZrodel then gathers whatever the sources hold at that moment and
''' sorts it by date. The sources are read by that thread and by callers of the merge.
''' </summary>
Public Class clsRssZrodla
    Inherits CollectionBase
    Friend Const aapIDRenneNex As Integer = 0


    ''' <summary>
    ''' Raised from the pool thread, so handlers run on that thread and not on the thread that
    ''' started the read.
    ''' </summary>
    Friend Event aaeReadWiadomosciFromUrlComplete()

    Friend Sub New()
        ' Every chamber source gets ID 1 and a URL made by appending the chamber's number, from 2
        ' to 12, to the RssUrl setting; for example, Kraków gives RssUrl & "6". An IDRin that
        ' matches no case leaves the collection empty.
        Select Case aapAplikacja.IDRin
            Case clsAplikacja.enuIzbyNotarialne.WARSZAWA
                Me.aafAdd(New clsRssZrodlo(1, "RIN Warszawa", "", My.Settings.RssUrl & "2"))
            Case clsAplikacja.enuIzbyNotarialne.WROCLAW
                Me.aafAdd(New clsRssZrodlo(1, "RIN Wrocław", "", My.Settings.RssUrl & "3"))
            Case clsAplikacja.enuIzbyNotarialne.KATOWICE
                Me.aafAdd(New clsRssZrodlo(1, "RIN Katowice", "", My.Settings.RssUrl & "4"))
            Case clsAplikacja.enuIzbyNotarialne.BIALYSTOK
                Me.aafAdd(New clsRssZrodlo(1, "RIN Białystok", "", My.Settings.RssUrl & "5"))
            Case clsAplikacja.enuIzbyNotarialne.KRAKOW
                Me.aafAdd(New clsRssZrodlo(1, "RIN Kraków", "", My.Settings.RssUrl & "6"))
            Case clsAplikacja.enuIzbyNotarialne.RZESZOW
                Me.aafAdd(New clsRssZrodlo(1, "RIN Rzeszów", "", My.Settings.RssUrl & "7"))
            Case clsAplikacja.enuIzbyNotarialne.LODZ
                Me.aafAdd(New clsRssZrodlo(1, "RIN Łódź", "", My.Settings.RssUrl & "8"))
            Case clsAplikacja.enuIzbyNotarialne.SZCZECIN
                Me.aafAdd(New clsRssZrodlo(1, "RIN Szczecin", "", My.Settings.RssUrl & "9"))
            Case clsAplikacja.enuIzbyNotarialne.LUBLIN
                Me.aafAdd(New clsRssZrodlo(1, "RIN Lublin", "", My.Settings.RssUrl & "10"))
            Case clsAplikacja.enuIzbyNotarialne.POZNAN
                Me.aafAdd(New clsRssZrodlo(1, "RIN Poznań", "", My.Settings.RssUrl & "11"))
            Case clsAplikacja.enuIzbyNotarialne.GDANSK
                Me.aafAdd(New clsRssZrodlo(1, "RIN Gdańsk", "", My.Settings.RssUrl & "12"))

        End Select
    End Sub
    Friend Function aafAdd(ByVal objZrodlo As clsRssZrodlo) As Integer
        aafAdd = List.Add(objZrodlo)
    End Function
    Default Friend ReadOnly Property aapItem(ByVal index As Integer) As clsRssZrodlo
        Get
            aapItem = MyBase.List.Item(index)
        End Get
    End Property
    ''' <summary>
    ''' uzupełnia wszystkie wiadomości ze wszystkich źródeł, w jednym zbiorze clsRssWiadomosci, które jest zwracane, wiadomości są posortowane od najnowszhe do najstarszych
    ''' </summary>
    ''' <returns></returns>
    Friend Function aafGetWiadomosciZeWszystkichZrodel() As clsRssWiadomosci
        Dim objWiadomosci As New clsRssWiadomosci
        Dim objZrodlo As clsRssZrodlo
        Dim objWiadomosc As clsRssWiadomosc

        Dim intIndex1 As Integer = 0
        Dim intIndex2 As Integer = 0
        ' Walks the sources in order and appends each one's messages, then sorts the combined list
        ' once; with no sources or no messages the result is an empty collection.
        For intIndex2 = 0 To Me.List.Count - 1
            objZrodlo = Me.aapItem(intIndex2)
            For intIndex1 = 0 To objZrodlo.aapWiadomosci.Count - 1
                objWiadomosc = objZrodlo.aapWiadomosci.aapWiadomosc(intIndex1)
                objWiadomosci.aafAdd(objWiadomosc)
            Next
        Next
        objWiadomosci.aafSortByDate()

        Return objWiadomosci
    End Function

    Friend Sub aafReadWiadomosciFromUrl()
        ' Returns at once; the reading happens in the callback on a thread pool thread, and the
        ' caller learns of completion only through the event.
        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf aafReadWiadomosciFromUrlCallback, Nothing)
    End Sub
    Private Sub aafReadWiadomosciFromUrlCallback()
        Dim intIndex As Integer = 0
        Dim objRssZrodlo As clsRssZrodlo

        For intIndex = 0 To Me.List.Count - 1
            objRssZrodlo = Me.aapItem(intIndex)
            ' Each source catches its own read errors, so one failing feed does not stop the loop
            ' over the rest.
            objRssZrodlo.aafReadWiadomosciFromUrl()

            ' The event fires once after the first source has been read and again after the loop.
            ' With a single source it is therefore raised twice, and with no sources it is raised
            ' once, at the end.
            If intIndex = 0 Then RaiseEvent aaeReadWiadomosciFromUrlComplete()
        Next

        RaiseEvent aaeReadWiadomosciFromUrlComplete()
    End Sub

End Class

''' <summary>
''' Identyfikatory źródeł RSS (clsRssZrodlo.ID); źródła izb mają ID 1.
''' </summary>
Friend Enum enuRssZrodla As Integer
    Omnis_Studio = 2
End Enum
