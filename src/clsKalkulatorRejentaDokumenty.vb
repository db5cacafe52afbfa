''' <summary>
''' Typed list of clsKalkulatorRejentaDokument items built on CollectionBase: aafAdd appends an item
''' and the default indexer reads or replaces one by zero-based index, casting it back on read.
''' </summary>
Class clsKalkulatorRejentaDokumenty
    Inherits System.Collections.CollectionBase

    Friend Function aafAdd(ByVal Item As clsKalkulatorRejentaDokument) As Integer
        Return Me.List.Add(Item)
    End Function

    Default Public Property aapItem(ByVal intIndex As Integer) As clsKalkulatorRejentaDokument
        Get
            Return CType(Me.List.Item(intIndex), clsKalkulatorRejentaDokument)
        End Get

        Set(ByVal Value As clsKalkulatorRejentaDokument)
            Me.List.Item(intIndex) = Value
        End Set
    End Property
End Class
