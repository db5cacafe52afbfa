' A typed list of clsKalkulatorRejentaWydrukKwota items built on CollectionBase.
Imports System.Collections

Friend Class clsKalkulatorRejentaWydrukKwoty : Inherits CollectionBase

    Friend Function aafAdd(ByVal Item As clsKalkulatorRejentaWydrukKwota) As Integer
        Return List.Add(Item)
    End Function

    ''' <summary>
    ''' The default indexer casts each stored item back to its type; path lookups reach rows through
    ''' this property.
    ''' </summary>
    Default Public Property aapItem(ByVal intIndex As Integer) As clsKalkulatorRejentaWydrukKwota
        Get
            Return CType(List(intIndex), clsKalkulatorRejentaWydrukKwota)
        End Get
        Set(ByVal Value As clsKalkulatorRejentaWydrukKwota)
            List(intIndex) = Value
        End Set
    End Property


End Class
