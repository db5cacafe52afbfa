''' <summary>
''' One update record filled by the reply parser; each field keeps its default when its tag is
''' missing from the reply.
''' </summary>
Class clsAktualizacjaInfo
    Sub New()

    End Sub
    Friend Property InitOK() As Boolean = True
    Property ID() As Long = 0
    Property IDZrodlo() As Long = 0
    Friend Property aapData() As Date = Today
    Friend Property aapWersja() As Integer = 0
    Friend Property aapOpis() As String = ""
    Friend Property aapPlikSha1() As String = ""
    Friend Property aapPlikSciezka() As String = ""
End Class
