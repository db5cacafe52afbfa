''' <summary>
''' A separator entry with an empty tooltip, always enabled, and a fixed width of 4.
''' </summary>
Friend Class clsToolbarObiektSeparator
    Inherits clsToolbarObiektBase

    Friend Sub New(ByVal intIDSeparator As Integer, ByVal blnVisible As Boolean)
        MyBase.New(intIDSeparator, enuObiektTyp.Separator, "", True, blnVisible, 4)
    End Sub
End Class
