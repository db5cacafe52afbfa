''' <summary>
''' Holds messages as an indexed list and can reorder them in place with a nested comparer. Messages
''' are appended or inserted at a given index and read back by position. aafSortByDate orders
''' messages whose source ID is 0 by their own IDs and ranks other messages by date, newest first.
''' </summary>
Public Class clsRssWiadomosci
    Inherits CollectionBase
    Friend Function aafAdd(ByVal objRssWiadomosc As clsRssWiadomosc) As Integer
        aafAdd = List.Add(objRssWiadomosc)
    End Function
    Friend Function aafInsert(ByVal intIndex As Integer, ByVal objWiadomosc As clsRssWiadomosc) As Integer
        List.Insert(intIndex, objWiadomosc)
        ' Returns the index exactly as passed rather than looking up a position afterwards;
        ' List.Insert throws for an index below 0 or above Count.
        aafInsert = intIndex
    End Function
    Default Friend ReadOnly Property aapWiadomosc(ByVal index As Integer) As clsRssWiadomosc
        Get
            aapWiadomosc = MyBase.List.Item(index)
        End Get
    End Property

    Friend Sub aafSortByDate()
        Dim objSortByDate As System.Collections.IComparer = New clsRssWiadomosciSortByDate()
        ' Sorts InnerList directly, so the collection's insert and remove hooks do not run;
        ' ArrayList.Sort is not stable, so messages the comparer ranks equal may swap places.
        Me.InnerList.Sort(objSortByDate)
    End Sub
    Private Class clsRssWiadomosciSortByDate
        Implements System.Collections.IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim curRetval As Integer = 0

            Dim curWiadomoscX As clsRssWiadomosc = CType(x, clsRssWiadomosc)
            Dim curWiadomoscY As clsRssWiadomosc = CType(y, clsRssWiadomosc)
            ' When x's source has ID 0 and y's does not, the result is -1 and x comes first; when
            ' only y's source has ID 0, the date branch below decides.
            If curWiadomoscX.aapRssZrodlo.ID = 0 AndAlso curWiadomoscY.aapRssZrodlo.ID <> 0 Then
                curRetval = -1
            ElseIf curWiadomoscX.aapRssZrodlo.ID = 0 AndAlso curWiadomoscY.aapRssZrodlo.ID = 0 Then
                ' For two messages whose sources both have ID 0, the lower message ID comes first;
                ' for example, IDs 3 and 7 give -1.
                If curWiadomoscX.ID < curWiadomoscY.ID Then
                    curRetval = -1
                ElseIf curWiadomoscX.ID > curWiadomoscY.ID Then
                    curRetval = 1
                End If
            Else
                ' Dates are compared in reverse so that newer messages sort first. If x is a day
                ' later than y, Date.Compare is above 0 and the result is -1. Equal dates give 0.
                If Date.Compare(curWiadomoscX.aapData, curWiadomoscY.aapData) < 0 Then
                    curRetval = 1
                ElseIf Date.Compare(curWiadomoscX.aapData, curWiadomoscY.aapData) > 0 Then
                    curRetval = -1
                End If
            End If
            Return curRetval
        End Function
    End Class
End Class
