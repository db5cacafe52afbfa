''' <summary>
''' Builds fixed, ordered reference lists: one of numeric-expansion types, each with an ID, a
''' display name and a visibility flag, and one of two cases, each with an ID and a name. The
''' constructors fill both lists. Each collection wraps CollectionBase and offers a typed Add, a
''' positional indexer that casts the stored object back, and a linear lookup by ID. Entries cannot
''' change after they are built, because their fields are ReadOnly and are set only in their
''' constructor.
''' </summary>
Public Class clsRejentRozwiniecieSlowneTypy
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsRejentRozwiniecieSlowneTyp(0, "Kwota - złoty", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(1, "Kwota - dolar amerykański", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(2, "Kwota - euro", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(3, "Kwota - frank szwajcarski", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(4, "Liczba", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(5, "Powierzchnia w metrach kw.", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(6, "Obszar w hektarach", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(7, "Kubatura w metrach sześciennych", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(8, "Numer działki", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(9, "Ułamek", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(10, "Procent", True))
        aafAdd(New clsRejentRozwiniecieSlowneTyp(11, "Data", True))

        ' IDs jump from 11 to 20, so callers must look entries up with aapItemByID rather than
        ' using the ID as a list index; this is the only entry built with Visible set to False.
        aafAdd(New clsRejentRozwiniecieSlowneTyp(20, "Numer Księgi Wieczystej", False))
    End Sub
    ''' <summary>
    ''' Returns the zero-based position the item was stored at, as given by IList.Add.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsRejentRozwiniecieSlowneTyp) As Integer
        Return List.Add(Item)
    End Function
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsRejentRozwiniecieSlowneTyp
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return DirectCast(Me.List(Index), clsRejentRozwiniecieSlowneTyp)
        End Get
    End Property
    Friend ReadOnly Property aapItemByID(ByVal intID As Integer) As clsRejentRozwiniecieSlowneTyp
        Get
            Dim intCount As Integer = 0
            Dim objPozycja As clsRejentRozwiniecieSlowneTyp = Nothing
            For intCount = 0 To Me.List.Count - 1
                ' Scans from the front and stops at the first match, so with duplicate IDs the
                ' earliest entry wins; an ID not present, such as 15, gives Nothing.
                If Me.aapItem(intCount).ID = intID Then
                    objPozycja = Me.aapItem(intCount)
                    Exit For
                End If
            Next intCount
            Return objPozycja
        End Get
    End Property

End Class
Public Class clsRejentRozwiniecieSlowneTyp
    ''' <summary>
    ''' Key used by aapItemByID; it need not equal the entry's list position.
    ''' </summary>
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""
    Friend ReadOnly Visible As Boolean = False

    Public Sub New(ByVal intID As Integer, ByVal strNazwa As String, ByVal blnVisible As Boolean)
        Me.ID = intID
        Me.Nazwa = strNazwa
        Me.Visible = blnVisible
    End Sub
End Class
Public Class clsRejentRozwiniecieSlownePrzypadki
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsRejentRozwiniecieSlownePrzypadek(0, "Mianownik"))
        aafAdd(New clsRejentRozwiniecieSlownePrzypadek(1, "Dopełniacz"))
    End Sub
    Friend Function aafAdd(ByVal Item As clsRejentRozwiniecieSlownePrzypadek) As Integer
        Return List.Add(Item)
    End Function
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsRejentRozwiniecieSlownePrzypadek
        Get
            Return DirectCast(Me.List(Index), clsRejentRozwiniecieSlownePrzypadek)
        End Get
    End Property
    Friend ReadOnly Property aapItemByID(ByVal intID As Integer) As clsRejentRozwiniecieSlownePrzypadek
        Get
            Dim intCount As Integer = 0
            Dim objPozycja As clsRejentRozwiniecieSlownePrzypadek = Nothing
            For intCount = 0 To Me.List.Count - 1
                ' Same first-match linear search as for the types; an unknown ID such as 2 returns
                ' Nothing.
                If Me.aapItem(intCount).ID = intID Then
                    objPozycja = Me.aapItem(intCount)
                    Exit For
                End If
            Next intCount
            Return objPozycja
        End Get
    End Property
End Class
Public Class clsRejentRozwiniecieSlownePrzypadek
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Public Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        Me.ID = intID
        Me.Nazwa = strNazwa
    End Sub
End Class
