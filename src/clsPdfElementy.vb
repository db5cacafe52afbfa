''' <summary>
''' Holds an ordered list of page elements and writes them to a PDF output stream. aafUzupelnijID
''' has to run before aafSave, because it sets the object number that aafSave writes.
''' Non-interactive elements go into one content stream object, and interactive ones are written
''' after it as raw text.
''' </summary>
Public Class clsPdfElementy
    Inherits Collections.CollectionBase

    Private _pdfDok As clsPdfDokument = Nothing

    Private _ID As Integer = 0
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property
    Default Friend ReadOnly Property aapItem(ByVal index As Integer) As clsPdfElementBase
        Get
            Return DirectCast(List(index), clsPdfElementBase)
        End Get
    End Property
    Friend Function aafAdd(ByVal Item As clsPdfElementBase)
        ' Returns the list index where the element was stored.
        Return List.Add(Item)
    End Function


    Friend Sub New(ByRef objPdfDok As clsPdfDokument)
        MyBase.New()
        _pdfDok = objPdfDok
    End Sub

    Friend Sub aafUzupelnijID(ByRef intID As Integer)
        Dim i As Integer

        ' The shared counter is incremented before use, so this collection takes the next number
        ' and its elements receive later numbers in list order.
        intID += 1
        _ID = intID

        For i = 0 To List.Count - 1
            aapItem(i).aafUzupelnijID(intID)
        Next
    End Sub

    Friend Function aafSave(ByRef s As System.IO.Stream) As Boolean
        Dim ret As Boolean = False

        Dim i As Integer

        Dim strElementy As String = ""

        For i = 0 To List.Count - 1
            If aapItem(i).aapInteraktywny = clsPdfElementBase.enuInteraktywny.Brak Then
                strElementy += aapItem(i).aafSave & vbNewLine
            End If
        Next

        ' Empty or whitespace-only content writes no stream object, even though _ID was already
        ' reserved.
        If strElementy.Trim.Length > 0 Then
            ' /Length has to count encoded bytes, so the text is first encoded with code page 1250
            ' and buff.Length is used instead of the string length.
            Dim buff() As Byte = System.Text.Encoding.GetEncoding(1250).GetBytes(strElementy)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(_ID.ToString & " 0 obj "), True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("<</Length " & buff.Length & ">>"), True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("stream"), True)
            clsPdfDokument.aafWriteStream(s, buff, True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("endstream"), True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("endobj"), True)
        End If


        strElementy = ""
        For i = 0 To List.Count - 1
            If aapItem(i).aapInteraktywny <> clsPdfElementBase.enuInteraktywny.Brak Then
                strElementy += aapItem(i).aafSave
            End If
        Next
        ' Interactive output is written as UTF-8 with no separators between elements, and this
        ' write happens even when the string is empty.
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(strElementy), True)

        ' True is returned whenever every write completes without an exception.
        ret = True

        Return ret
    End Function

End Class
