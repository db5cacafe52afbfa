' Holds the images of a PDF document and writes each one as an image XObject. The collection walks
' its items twice. First, aafUzupelnijID hands out consecutive object numbers through a shared
' ByRef counter. Then aafSave writes every item, so numbering must run first or each object is
' written with number 0. A Format32bppArgb image takes two numbers: its colour object and a
' DeviceGray soft-mask object at the next number, which the colour dictionary references through
' /SMask. All pixel data is written as two hex digits per byte under ASCIIHexDecode.
Imports System.IO
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class clsPdfZasobyObrazki
    Inherits CollectionBase
    Private _pdfDok As clsPdfDokument = Nothing
    ''' <summary>Konstruktor</summary>
    ''' <remarks>Sam się nie zwalnia; obsługuje go dokument Pdf. Nie używać NEW samodzielnie, nie używać po zainicjowaniu dokumentu i wczytaniu dokumentu.</remarks>
    Friend Sub New(ByRef objPdfDok As clsPdfDokument)
        _pdfDok = objPdfDok
    End Sub
    ''' <summary>
    ''' Returns the index List.Add gives the new item, boxed as Object. Duplicates are not checked,
    ''' so the same image added twice is numbered and written twice.
    ''' </summary>
    Friend Overloads Function aafAdd(ByVal Item As clsPdfZasobyObrazek) As Object
        Return MyBase.List.Add(Item)
    End Function
    ''' <summary>
    ''' Casts the stored entry back to the image type; an index outside 0 to Count - 1 throws from
    ''' the underlying list.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal index As Integer) As clsPdfZasobyObrazek
        Get
            Return CType(List(index), clsPdfZasobyObrazek)
        End Get
    End Property
    ''' <summary>
    ''' Passes the same counter to each item in insertion order, so afterwards intID is one past the
    ''' last number used. Starting at 5 with an ARGB image and then an RGB image gives 5 (mask 6)
    ''' and 7, leaving intID at 8.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)
        Dim intI As Integer = 0
        For intI = 0 To List.Count - 1
            aapItem(intI).aafUzupelnijID(intID)
        Next
    End Sub
    ''' <summary>
    ''' Writes items in the order they were numbered. Each item's return value is ignored and True
    ''' is returned once the loop ends; an exception from an item stops the loop and propagates.
    ''' </summary>
    Friend Function aafSave(ByRef s As Stream) As Boolean
        Dim blnResult As Boolean = False
        Dim intI As Integer = 0
        For intI = 0 To List.Count - 1
            aapItem(intI).aafSave(s)
        Next
        blnResult = True
        Return blnResult
    End Function
End Class

Friend Class clsPdfZasobyObrazek
    Private _pdfDok As clsPdfDokument = Nothing
    ''' <summary>
    ''' Object number of the colour image; it stays 0 until aafUzupelnijID runs.
    ''' </summary>
    Private _ID As Integer = 0

    Private _Image As Image
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property
    Friend ReadOnly Property aapObrazek() As Image
        Get
            Return _Image
        End Get
    End Property

    Friend Sub New(ByRef objPdfDok As clsPdfDokument, ByVal objImage As Image)
        _pdfDok = objPdfDok
        _Image = objImage
    End Sub

    ''' <summary>
    ''' Takes the current counter as this object's number and advances it by one, or by two for
    ''' Format32bppArgb so the soft mask can use _ID + 1. aafSave repeats the same pixel-format
    ''' test, so the two methods must stay in step.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)
        _ID = intID
        intID += 1
        If _Image.PixelFormat = PixelFormat.Format32bppArgb Then
            intID += 1
        End If
    End Sub

    Friend Function aafSave(ByRef s As Stream) As Boolean
        Dim blnResult As Boolean = False
        Dim objBitmap As Bitmap
        ' The image must be a Bitmap; the cast throws otherwise.
        objBitmap = CType(_Image, Bitmap)

        'Obrazek (z przezroczystościa)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(_ID.ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Type /XObject"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Subtype /Image"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Width " & _Image.Width.ToString), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Height " & _Image.Height.ToString), True)
        ' Same test as in aafUzupelnijID; _ID + 1 is the mask object written at the end of this
        ' method.
        If _Image.PixelFormat = PixelFormat.Format32bppArgb Then
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/SMask " & (_ID + 1).ToString & " 0 R"), True)
        End If
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/ColorSpace /DeviceRGB"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/BitsPerComponent 8"), True)

        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Filter /ASCIIHexDecode"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/DecodeParms <</Predictor 15 /Colors 3 /BitsPerComponent 8 /Columns " & _Image.Width.ToString & ">>"), True)

        Dim achContent() As Byte = Nothing
        ' Pixels are read through GetPixel as Color values and stored R, G, B, so the bitmap's
        ' in-memory channel order does not affect the output. Rows run top to bottom and pixels
        ' left to right, giving Width * Height * 3 bytes.
        If _Image.PixelFormat = PixelFormat.Format24bppRgb OrElse _Image.PixelFormat = PixelFormat.Format32bppRgb OrElse _Image.PixelFormat = PixelFormat.Format32bppArgb Then
            'Postać: (int)b,g,r? Colors to podobno w kolejności trzy
            ReDim achContent(_Image.Width * _Image.Height * 3 - 1)
            Dim intX As Integer = 0
            Dim intY As Integer = 0

            Dim intBufferPos As Integer = 0
            For intY = 0 To _Image.Height - 1
                For intX = 0 To _Image.Width - 1
                    achContent(intBufferPos) = CType(_Image, Bitmap).GetPixel(intX, intY).R
                    achContent(intBufferPos + 1) = CType(_Image, Bitmap).GetPixel(intX, intY).G
                    achContent(intBufferPos + 2) = CType(_Image, Bitmap).GetPixel(intX, intY).B
                    intBufferPos += 3
                Next
            Next
        End If

        ' Each byte becomes two hex digits, so the length is twice the buffer: a 3 x 2 image gives
        ' 18 bytes and /Length 36.
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Length " & (achContent.Length * 2).ToString), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(">>"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("stream"), True)

        Dim intI As Integer = 0
        For intI = 0 To achContent.Length - 1
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(achContent(intI).ToString("X2")), False)
        Next intI

        ' Ends the hex data with an empty write passing True, the flag used after each dictionary
        ' line, before endstream.
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(""), True)

        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("endstream"), True)
        clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("endobj"), True)

        ' The mask object is written after the colour object's endobj, so the two objects do not
        ' nest.
        If _Image.PixelFormat = PixelFormat.Format32bppArgb Then
            'Przezroczystosc
            Dim objAlpha As Bitmap = CType(_Image, Bitmap)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes((_ID + 1).ToString & " 0 obj <<"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Type /XObject"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Subtype /Image"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Width " & _Image.Width.ToString), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Height " & _Image.Height.ToString), True)

            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/ColorSpace /DeviceGray"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/BitsPerComponent 8"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Filter /ASCIIHexDecode"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/DecodeParms <</Predictor 15 /Colors 1 /BitsPerComponent 8 /Columns " & _Image.Width.ToString & ">>"), True)

            ' One alpha byte per pixel, in the same row order as the colour data; a 3 x 2 image
            ' gives 6 bytes and /Length 12.
            ReDim achContent(_Image.Width * _Image.Height - 1)

            Dim intX As Integer = 0
            Dim intY As Integer = 0

            Dim intBufferPos As Integer = 0
            For intY = 0 To _Image.Height - 1
                For intX = 0 To _Image.Width - 1
                    achContent(intBufferPos) = objBitmap.GetPixel(intX, intY).A
                    intBufferPos += 1
                Next
            Next

            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("/Length " & (achContent.Length * 2).ToString), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(">>"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("stream"), True)

            For intI = 0 To achContent.Length - 1
                clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(achContent(intI).ToString("X2")), False)
            Next intI

            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes(""), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("endstream"), True)
            clsPdfDokument.aafWriteStream(s, Encoding.ASCII.GetBytes("endobj"), True)
        End If
        blnResult = True
        Return blnResult
    End Function

    ''' <summary>Czyta ciąg ascii z tablicy bajtów i przesuwa pozycję</summary>
    Private Function aafReadString(ByVal achObrazek() As Byte, ByRef intPos As Integer, ByVal intCount As Integer) As String
        Dim ssResult As String
        Dim oBuf As New MemoryStream
        oBuf.Write(achObrazek, intPos, intCount)
        oBuf.Seek(0, SeekOrigin.Begin)
        ssResult = System.Text.Encoding.ASCII.GetString(oBuf.ToArray)
        oBuf.Close()
        oBuf = Nothing
        intPos += intCount
        Return ssResult
    End Function
    ''' <summary>Czyta Int32 z tablicy bajtów i przesuwa pozycję</summary>
    Private Function aafReadInt(ByVal achObrazek() As Byte, ByRef intPos As Integer) As Long
        Dim lngResult As Long
        lngResult = achObrazek(intPos) * 256 * 256 * 256 _
            + achObrazek(intPos + 1) * 256 * 256 _
            + achObrazek(intPos + 2) * 256 _
            + achObrazek(intPos + 3)
        intPos += 4
        Return lngResult
    End Function
    ''' <summary>Czyta Byte z tablicy bajtów i przesuwa pozycję</summary>
    Private Function aafReadByte(ByVal achObrazek() As Byte, ByRef intPos As Integer) As Byte
        Dim bytResult As Byte
        bytResult = achObrazek(intPos)
        intPos += 1
        Return bytResult
    End Function
    ''' <summary>Czyta Byte[] z tablicy bajtów i przesuwa pozycję</summary>
    Private Function aafReadBytes(ByVal achObrazek() As Byte, ByRef intPos As Integer, ByVal intCount As Integer) As Byte()
        Dim achResult() As Byte
        Dim oBuf As New MemoryStream
        oBuf.Write(achObrazek, intPos, intCount)
        oBuf.Seek(0, SeekOrigin.Begin)
        achResult = oBuf.ToArray
        oBuf.Close()
        oBuf = Nothing
        intPos += intCount
        Return achResult
    End Function

End Class
