''' <summary>
''' Writes the object tree of a PDF file: the document information dictionary, the catalog with its
''' page tree and optional form dictionary, each page, the shared resource dictionary with its
''' fonts, and the trailer. Object numbers come from one counter passed ByRef through every
''' aafUzupelnijID. Each object takes the current value and advances the counter, so numbering must
''' finish before any aafSave writes references. clsPdfInfo.aafSave emits the %PDF header, so it
''' must be written first. clsPdfTrailer.aafSave must come last because it uses the stream length as
''' the cross-reference offset.
''' </summary>
Friend Class clsPdfInfo

#Region "zmienne lokalne"
    Dim _pdfDok As clsPdfDokument = Nothing
    Dim _ID As Integer = 0
#End Region

#Region "własności"
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Creator is always taken from the application name, not from a parameter. Producent is not
    ''' assigned here, so it keeps its empty initial value. The keyword array must not be Nothing,
    ''' because aapSlowaKluczowe reads its upper bound.
    ''' </summary>
    Sub New(ByRef objPdfDok As clsPdfDokument, _
            ByVal strAutor As String, _
            ByVal strTytul As String, _
            ByVal strTemat As String, _
            ByVal achSlowaKluczowe() As String, _
            ByVal strPlikNazwa As String)

        _pdfDok = objPdfDok

        Autor = strAutor
        Tworca = modStart.aapAplikacja.aapNazwa
        Tytul = strTytul
        Temat = strTemat
        _SlowaKluczowe = achSlowaKluczowe
        PlikNazwa = strPlikNazwa

    End Sub

    ''' <summary>
    ''' Takes the current counter value as this dictionary's object number and advances the counter
    ''' by one; the trailer's /Info entry refers to this number.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        _ID = intID
        intID = intID + 1

    End Sub

#Region "własności pliku"

    Friend ReadOnly Autor As String = ""
    Friend ReadOnly Tworca As String = ""
    Friend ReadOnly Producent As String = ""
    Friend ReadOnly Tytul As String = ""
    Friend ReadOnly Temat As String = ""

    Dim _SlowaKluczowe() As String = Nothing
    ''' <summary>
    ''' Puts a space after each keyword, so {"pdf", "raport"} gives "pdf raport " with a trailing
    ''' space. An empty array gives "" because its upper bound is -1, while a Nothing array throws.
    ''' </summary>
    Friend ReadOnly Property aapSlowaKluczowe() As String
        Get

            aapSlowaKluczowe = ""
            Dim intI As Integer = 0
            Dim str As String = ""

            For intI = 0 To _SlowaKluczowe.GetUpperBound(0)
                str = str & _SlowaKluczowe(intI) & " "
            Next

            aapSlowaKluczowe = str

        End Get
    End Property

    Friend ReadOnly PlikNazwa As String = ""

#End Region

    ''' <summary>
    ''' Writes the %PDF-1.7 header and then the info dictionary, so it has to be the first thing
    ''' written into an empty stream. Each text entry takes three calls: the key with its opening
    ''' parenthesis, the converted value, and the closing parenthesis, and only the last passes True
    ''' as the final argument. Nothing is caught here, so a failing write propagates instead of
    ''' returning False.
    ''' </summary>
    Friend Function aafSave(ByRef s As IO.Stream) As Boolean

        aafSave = False

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("%PDF-1.7"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(_ID.ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Author ("), False)
        clsPdfDokument.aafWriteStream(s, aafConvert(Autor), False)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(")"), True)
        ' The creation date uses local time with no time-zone suffix: D: followed by fourteen
        ' digits for year, month, day, hour, minute and second.
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/CreationDate (D:" & Format(Now, "yyyyMMddHHmmss") & ")"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Creator ("), False)
        clsPdfDokument.aafWriteStream(s, aafConvert(Tworca), False)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(")"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Producer ("), False)
        ' Producent is never set, so only the two-byte marker produced by aafConvert goes between
        ' these parentheses.
        clsPdfDokument.aafWriteStream(s, aafConvert(Producent), False)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(")"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Title ("), False)
        clsPdfDokument.aafWriteStream(s, aafConvert(Tytul), False)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(")"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Subject ("), False)
        clsPdfDokument.aafWriteStream(s, aafConvert(Temat), False)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(")"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Keywords ("), False)
        clsPdfDokument.aafWriteStream(s, aafConvert(aapSlowaKluczowe), False)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(")"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)

        aafSave = True

    End Function

    ''' <summary>
    ''' Encodes text as the body of a PDF literal string in UTF-16 big-endian with a leading 254 255
    ''' marker. Encoding.Unicode yields little-endian pairs, so each pair is swapped and stored two
    ''' bytes in, after the marker. For example, "A" gives 65 0, which becomes 254 255 0 65. An
    ''' empty string yields just 254 255.
    ''' </summary>
    Private Function aafConvert(ByVal strDane As String) As Byte()

        Dim achBufor() As Byte = System.Text.Encoding.Unicode.GetBytes(strDane)
        ' The buffer is two bytes longer than the encoded text to hold the marker; VB declares
        ' arrays by upper index, hence the - 1.
        Dim achPom(achBufor.Length - 1 + 2) As Byte
        achPom(0) = 254
        achPom(1) = 255
        Dim intI As Integer = 0

        For intI = 0 To achBufor.Length - 1 Step 2
            achPom(intI + 2) = achBufor(intI + 1)
            achPom(intI + 2 + 1) = achBufor(intI)
        Next

        ' Bytes equal to "(", ")" or "\" are preceded by "\" so the literal string stays intact.
        Dim lstWynik As New System.Collections.Generic.List(Of Byte)
        For Each btZnak As Byte In achPom
            ' The test is made per byte, so a high byte equal to 40, 41 or 92 is escaped as well;
            ' "(" becomes 0 92 40.
            If btZnak = 40 OrElse btZnak = 41 OrElse btZnak = 92 Then lstWynik.Add(CByte(92))
            lstWynik.Add(btZnak)
        Next

        Return lstWynik.ToArray()

    End Function

End Class

''' <summary>
''' Page collection that also writes the catalog, the page-tree node and, when any element is
''' interactive, the form dictionary, using three consecutive object numbers starting at its own.
''' </summary>
Public Class clsPdfStrony
    Inherits System.Collections.CollectionBase

#Region "zmienne lokalne"
    Dim _pdfDok As clsPdfDokument = Nothing
    Dim _ID As Integer = 0
#End Region

#Region "własności"
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Reserves _ID for the catalog, _ID + 1 for the page tree and _ID + 2 for the form dictionary.
    ''' The counter moves by only two because each page increments before taking its number. With
    ''' _ID = 5 the counter becomes 7, and the first page takes 8, leaving 7 to the form dictionary.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        _ID = intID
        intID = intID + 2

        Dim intI As Integer = 0
        For intI = 0 To Me.List.Count - 1
            Me.aapItem(intI).aafUzupelnijID(intID)
        Next

    End Sub

    Friend Sub New(ByRef objPdfDok As clsPdfDokument)

        _pdfDok = objPdfDok

    End Sub

    Friend Function aafSave(ByRef s As IO.Stream) As Boolean

        aafSave = False

        Dim intI As Integer = 0
        Dim intJ As Integer = 0

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(_ID.ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Type /Catalog"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Pages " & CInt(_ID + 1).ToString & " 0 R"), True)

        Dim strFormFields As String = ""
        ' Gathers references to every interactive element on every page, for example " 12 0 R  15
        ' 0 R ". The same non-empty test decides both the /AcroForm entry and whether object _ID +
        ' 2 is written, so the reference only appears when that object does.
        For intI = 0 To Me.Count - 1
            For intJ = 0 To Me.aapItem(intI).aapElementy.Count - 1
                If Me.aapItem(intI).aapElementy.aapItem(intJ).aapInteraktywny <> clsPdfElementBase.enuInteraktywny.Brak Then
                    strFormFields = strFormFields & " " & Me.aapItem(intI).aapElementy.aapItem(intJ).aapID.ToString & " 0 R "
                End If
            Next
        Next
        If strFormFields.Trim.Length > 0 Then
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/AcroForm  " & CInt(_ID + 2).ToString & " 0 R"), True)
        End If

        ' The open action points at the first page, using the number assigned in
        ' aafUzupelnijID.
        If Me.List.Count > 0 Then
            ' /FitH null fits the page width and leaves the vertical position unchanged. With no
            ' pages the entry is left out, since there is no first page to name.
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/OpenAction [" & Me.aapItem(0).aapID.ToString & " 0 R /FitH null]"), True)
        End If

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/PageLayout /OneColumn"), True)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(CInt(_ID + 1).ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Type /Pages"), True)

        Dim strStrony As String = ""
        For intI = 0 To Me.List.Count - 1
            strStrony = strStrony & Me.aapItem(intI).aapID.ToString & " 0 R "
        Next
        ' Kids and Count follow collection order, so the order in which pages were added is their
        ' order in the file.
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Kids [ " & strStrony & " ]"), True)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Count " & Me.List.Count.ToString), True)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)

        Dim strCzcionki As String = ""
        ' Font names /F1, /F2 and so on follow the collection index exactly as in
        ' clsPdfZasoby.aafSave, so the form's default resources name each font the same way the
        ' pages do.
        For intI = 0 To _pdfDok.aapPdfZasoby.aapPdfCzcionki.Count - 1
            strCzcionki = strCzcionki & "/F" & CInt(intI + 1).ToString & " " & _pdfDok.aapPdfZasoby.aapPdfCzcionki(intI).aapID.ToString & " 0 R "
        Next
        If strFormFields.Trim.Length > 0 Then
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(CInt(_ID + 2).ToString & " 0 obj <<"), True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Fields [" & strFormFields & "]"), True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/DR << /Font << " & strCzcionki & " >>  >> "), True)
            ' The default appearance uses /F1, which is ArialRegular, at size 0, letting the
            ' viewer choose the size, in black.
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/DA (/F1 0 Tf 0 g )"), True)
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)
        End If

        For intI = 0 To Me.List.Count - 1
            ' Pages are written after the three dictionaries. Each is passed _ID + 1, so its
            ' /Parent points at the page tree written above.
            Me.aapItem(intI).aafSave(s, _ID + 1)
        Next

        aafSave = True
    End Function

    ''' <summary>
    ''' Returns the index the new page received in the list.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsPdfStrona) As Integer
        Return Me.List.Add(Item)
    End Function

    Friend Default ReadOnly Property aapItem(ByVal index As Integer) As clsPdfStrona
        Get
            Return CType(Me.List.Item(index), clsPdfStrona)
        End Get
    End Property

End Class

''' <summary>
''' One page object that owns its element collection and points to the document's single resource
''' dictionary.
''' </summary>
Friend Class clsPdfStrona

#Region "Zmienne lokalne"
    Dim _pdfDok As clsPdfDokument = Nothing
    Dim _ID As Integer = 0
#End Region

#Region "własności"
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property
#End Region

#Region "własności klasy"

    Dim _pdfElementy As clsPdfElementy

    Friend ReadOnly Property aapElementy() As clsPdfElementy
        Get
            Return _pdfElementy
        End Get
    End Property

#End Region

    Friend Sub New(ByRef objPdfDok As clsPdfDokument)

        _pdfDok = objPdfDok
        _pdfElementy = New clsPdfElementy(_pdfDok)

    End Sub

    ''' <summary>
    ''' The counter is increased before the number is taken, so the value passed in is skipped. The
    ''' elements then continue numbering from this page's number.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        intID = intID + 1
        _ID = intID

        _pdfElementy.aafUzupelnijID(intID)

    End Sub

    ''' <summary>
    ''' Writes the page dictionary and then its elements. /Contents is fixed at the page's own
    ''' number plus one, and /Resources refers to the document's one resource dictionary, so every
    ''' page shares the same fonts and images.
    ''' </summary>
    Friend Function aafSave(ByRef s As IO.Stream, ByVal intIDParent As Integer) As Boolean

        aafSave = False

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(_ID.ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Type /Page"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Parent " & intIDParent.ToString & " 0 R"), True)


        Dim intI As Integer = 0
        Dim strFormFields As String = ""
        ' Only this page's interactive elements go into /Annots, and the entry is left out when
        ' there are none.
        For intI = 0 To Me.aapElementy.Count - 1
            If Me.aapElementy.aapItem(intI).aapInteraktywny <> clsPdfElementBase.enuInteraktywny.Brak Then
                strFormFields = strFormFields & " " & Me.aapElementy.aapItem(intI).aapID.ToString & " 0 R "
            End If
        Next
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Contents " & CInt(_ID + 1).ToString & " 0 R"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Resources " & CStr(_pdfDok.aapPdfZasoby.aapID) & " 0 R "), True)
        If strFormFields <> "" Then
            clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Annots [ " & strFormFields & " ]"), True)
        End If
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)

        ' The elements follow directly after their page object in the stream.
        _pdfElementy.aafSave(s)

        aafSave = True

    End Function

End Class

Public Class clsPdfTrailer

#Region "Zmienne lokalne"
    Dim _pdfDok As clsPdfDokument = Nothing
    Dim _ID As Integer = 0
#End Region

#Region "własności"
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property
#End Region

    Friend Sub New(ByRef objPdfDok As clsPdfDokument)

        _pdfDok = objPdfDok

    End Sub

    ''' <summary>
    ''' Must be called after every other object has been numbered. The value it then takes is above
    ''' every number handed out, and it is written both as /Size and as the count in the xref line.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        _ID = intID
        intID = intID + 1

    End Sub

    Friend Function aafSave(ByRef s As IO.Stream) As Boolean

        aafSave = False

        ' Records the stream length before "xref" is written and later writes it after startxref.
        ' It is the offset of the xref keyword only when the document starts at position 0 and
        ' every write appends at the end. CInt throws OverflowException past Integer.MaxValue
        ' bytes.
        Dim intIndexFirst As Integer = CInt(s.Length)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("xref" & vbCrLf & "0 " & _ID.ToString), True)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("trailer <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Size " & _ID.ToString), True)
        ' /Info and /Root take the numbers of the info dictionary and of the catalog owned by the
        ' page collection.
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Info " & CStr(_pdfDok.aapPdfInfo.aapID) & " 0 R"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Root " & CStr(_pdfDok.aapPdfStrony.aapID) & " 0 R "), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("startxref" & vbCrLf & CStr(intIndexFirst)), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("%%EOF"), True)

        aafSave = True

    End Function

End Class

''' <summary>
''' Resource dictionary shared by all pages, followed in the file by its font and image objects.
''' </summary>
Friend Class clsPdfZasoby

#Region "Zmienne lokalne"
    Dim _pdfDok As clsPdfDokument = Nothing
    Dim _pdfObrazki As clsPdfZasobyObrazki
    Dim _pdfCzcionki As clsPdfZasobyCzcionki

    Dim _ID As Integer = 0
#End Region

#Region "własności"

    Public ReadOnly Property aapPdfObrazki() As clsPdfZasobyObrazki
        Get
            Return _pdfObrazki
        End Get
    End Property

    Public ReadOnly Property aapPdfCzcionki() As clsPdfZasobyCzcionki
        Get
            Return _pdfCzcionki
        End Get
    End Property

    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property

#End Region

    Friend Sub New(ByRef objPdfDok As clsPdfDokument)

        _pdfDok = objPdfDok
        _pdfObrazki = New clsPdfZasobyObrazki(_pdfDok)
        _pdfCzcionki = New clsPdfZasobyCzcionki(_pdfDok)

    End Sub

    ''' <summary>
    ''' Takes one number for itself, then numbers the fonts before the images, matching the order in
    ''' which aafSave writes them.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        _ID = intID
        intID = intID + 1

        _pdfCzcionki.aafUzupelnijID(intID)
        _pdfObrazki.aafUzupelnijID(intID)

    End Sub

    Friend Function aafSave(ByRef s As IO.Stream) As Boolean

        aafSave = False

        Dim intI As Integer = 0
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(_ID.ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/ProcSet [/PDF /Text /ImageB /ImageC /ImageI]"), True)

        ' Fonts are named /F1 to /Fn by list position, so with the four fonts added by
        ' clsPdfZasobyCzcionki, ArialBoldItalic is /F4.
        Dim strCzcionki As String = "/Font << "
        For intI = 0 To _pdfCzcionki.Count - 1
            strCzcionki = strCzcionki & " /F" & CInt(intI + 1).ToString & " " & _pdfCzcionki.aapItem(intI).aapID.ToString & " 0 R "
        Next
        strCzcionki = strCzcionki & ">>"
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(strCzcionki), True)

        ' Images are named /I1, /I2 and so on by list position. With no images the dictionary is
        ' written empty as "/XObject << >>".
        Dim strObrazki As String = "/XObject << "
        For intI = 0 To _pdfObrazki.Count - 1
            strObrazki = strObrazki & " /I" & CInt(intI + 1).ToString & " " & _pdfObrazki.aapItem(intI).aapID.ToString & " 0 R "
        Next
        strObrazki = strObrazki & ">>"
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(strObrazki), True)

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)

        _pdfCzcionki.aafSave(s)
        _pdfObrazki.aafSave(s)

        aafSave = True

    End Function

End Class

''' <summary>
''' Font collection that starts with the four Arial variants added by its constructor.
''' </summary>
Public Class clsPdfZasobyCzcionki
    Inherits System.Collections.CollectionBase

#Region "zmienne lokalne"
    Dim _pdfDok As clsPdfDokument = Nothing
#End Region

    Friend Sub New(ByRef objPdfDok As clsPdfDokument)

        _pdfDok = objPdfDok

        ' Adding in enum order makes each font's list index equal its enuTyp value. So
        ' ArialRegular is index 0 and therefore /F1, ArialBold /F2, ArialItalic /F3 and
        ' ArialBoldItalic /F4.
        Me.aafAdd(New clsPdfZasobyCzcionka(_pdfDok, clsPdfZasobyCzcionki.enuTyp.ArialRegular))
        Me.aafAdd(New clsPdfZasobyCzcionka(_pdfDok, clsPdfZasobyCzcionki.enuTyp.ArialBold))
        Me.aafAdd(New clsPdfZasobyCzcionka(_pdfDok, clsPdfZasobyCzcionki.enuTyp.ArialItalic))
        Me.aafAdd(New clsPdfZasobyCzcionka(_pdfDok, clsPdfZasobyCzcionki.enuTyp.ArialBoldItalic))
    End Sub

    ''' <summary>
    ''' Returns the index from List.Add, boxed as Object.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsPdfZasobyCzcionka) As Object
        Return Me.List.Add(Item)
    End Function

    Friend Default ReadOnly Property aapItem(ByVal index As Integer) As clsPdfZasobyCzcionka
        Get
            Return CType(Me.List.Item(index), clsPdfZasobyCzcionka)
        End Get
    End Property

    ''' <summary>
    ''' Linear search that returns the first font whose Typ matches, or Nothing when none does.
    ''' </summary>
    Friend ReadOnly Property aapItemByTyp(ByVal intTyp As enuTyp) As clsPdfZasobyCzcionka
        Get
            aapItemByTyp = Nothing
            Dim intI As Integer = 0
            For intI = 0 To Me.List.Count - 1
                If Me.aapItem(intI).Typ = intTyp Then
                    aapItemByTyp = CType(Me.List(intI), clsPdfZasobyCzcionka)
                    Exit For
                End If
            Next
        End Get
    End Property

    ''' <summary>
    ''' Numbers the fonts in list order, each one advancing the shared counter.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        Dim intI As Integer = 0
        For intI = 0 To List.Count - 1
            Me.aapItem(intI).aafUzupelnijID(intID)
        Next

    End Sub

    Friend Function aafSave(ByRef s As IO.Stream) As Boolean

        aafSave = False

        Dim intI As Integer = 0

        For intI = 0 To List.Count - 1
            Me.aapItem(intI).aafSave(s)
        Next

        aafSave = True

    End Function

    ''' <summary>
    ''' The values equal the positions the constructor adds the fonts in, so changing either one
    ''' changes which /F name a type gets.
    ''' </summary>
    Friend Enum enuTyp
        ArialRegular = 0
        ArialBold = 1
        ArialItalic = 2
        ArialBoldItalic = 3
    End Enum

End Class
