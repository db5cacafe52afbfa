Option Explicit On

''' <summary>
''' Holds the parts of one PDF file, each created with Me as its owner. aafSave numbers and writes
''' them in one fixed order.
''' </summary>
Friend Class clsPdfDokument

#Region "Pola prywatne"
    ''' <summary>Arkusz na którym umieszczony bedzie tekst</summary>
    Private _pdfPapier As clsPdfPapier

    ''' <summary>Informacje o dokumencie</summary>
    Private _pdfInfo As clsPdfInfo

    ''' <summary>Zestaw czcionek, határek, kolorów oraz składowanych obrazków</summary>
    Private _pdfZasoby As clsPdfZasoby

    ''' <summary>Poszczególne strony dokumentu</summary>
    Private _pdfStrony As clsPdfStrony

    ''' <summary>Ścieżka do pliku pdf</summary>
    Private _pdfPlikScierzka As String = ""

    ''' <summary>Końcowe dane pliku PDF</summary>
    Private _pdfTrailer As clsPdfTrailer = Nothing
#End Region
#Region "Właściwości"
    ''' <summary>Zwraca rodzaj papieru dla PDF</summary>
    Friend ReadOnly Property aapPdfPapier() As clsPdfPapier
        Get
            Return Me._pdfPapier
        End Get
    End Property

    ''' <summary>Informacje o dokumencie (autor/tytuł/...)</summary>
    Friend ReadOnly Property aapPdfInfo() As clsPdfInfo
        Get
            Return Me._pdfInfo
        End Get
    End Property

    ''' <summary>
    ''' Zasoby pliku - Fonty/Obrazki
    ''' </summary>
    Friend ReadOnly Property aapPdfZasoby() As clsPdfZasoby
        Get
            Return Me._pdfZasoby
        End Get
    End Property

    ''' <summary>
    ''' Poszczególne strony PDF
    ''' </summary>
    Friend ReadOnly Property aapPdfStrony() As clsPdfStrony
        Get
            Return Me._pdfStrony
        End Get
    End Property

    ''' <summary>
    ''' Ścieżka do pliku
    ''' </summary>
    Friend ReadOnly Property aapPdfPlikSciezka() As String
        Get
            Return Me._pdfPlikScierzka
        End Get
    End Property

    ''' <summary>
    ''' Końcowe dane pliku
    ''' </summary>
    Friend ReadOnly Property aapPdfTrailer() As clsPdfTrailer
        Get
            Return Me._pdfTrailer
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Konstruktor parametryczny
    ''' </summary>
    ''' <param name="strAutor">Autor PDF</param>
    ''' <param name="strTytul">Tytuł dokumentu</param>
    ''' <param name="strTemat">Temat dokumentu</param>
    ''' <param name="achSlowaKluczowe">Tablica ze słowami kluczowymi</param>
    ''' <param name="strPlikNazwa">Nazwa pliku</param>
    ''' <param name="objPdfPapier">Format papieru</param>
    Friend Sub New(ByVal strAutor As String, ByVal strTytul As String, ByVal strTemat As String,
              ByVal achSlowaKluczowe As String(), ByVal strPlikNazwa As String, ByVal objPdfPapier As clsPdfPapier)

        Try
            ' The paper is stored before the parts that receive Me are built.
            Me._pdfPapier = objPdfPapier

            Me._pdfInfo = New clsPdfInfo(Me, strAutor, strTytul, strTemat, achSlowaKluczowe, strPlikNazwa)
            Me._pdfZasoby = New clsPdfZasoby(Me)
            Me._pdfStrony = New clsPdfStrony(Me)
            Me._pdfTrailer = New clsPdfTrailer(Me)

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Zapis PDF
    ''' </summary>
    ''' <param name="strSciezka">Ścieżka pod którą zostanie zapisany PDF bez rozszerzenia</param>
    ''' <returns>True-OK/False-bład</returns>
    Friend Function aafSave(ByVal strSciezka As String) As Boolean
        ' Returns True only after the user confirms the dialog and all parts are written. A
        ' cancelled dialog or any exception returns False.
        aafSave = False

        Try
            Dim sfd As New SaveFileDialog
            ' strSciezka is only the suggested name, and the user may pick another. DefaultExt
            ' adds .pdf when the user types no extension.
            sfd.FileName = strSciezka
            sfd.CheckFileExists = False
            sfd.CheckPathExists = True
            sfd.DefaultExt = ".pdf"
            sfd.Filter = "Pliki w formacie PDF (*.pdf)|*.pdf"

            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If sfd.FileName <> "" Then

                    ' OpenFile creates the chosen file or overwrites an existing one.
                    Dim objStrm As System.IO.FileStream = sfd.OpenFile()
                    Try

                    'Numerujemy Id wszystkich elementow od który będzie się rozpoczynał
                    Dim intNextID As Integer = 1
                    Call Me._pdfInfo.aafUzupelnijID(intNextID) 'Numerujemy ID elementów
                    Call Me._pdfZasoby.aafUzupelnijID(intNextID)
                    Call Me._pdfStrony.aafUzupelnijID(intNextID)
                    Call Me._pdfTrailer.aafUzupelnijID(intNextID)

                    ' Write order follows the numbering order, with the trailer last.
                    Call Me._pdfInfo.aafSave(objStrm) 'Zapis Info
                    Call Me._pdfZasoby.aafSave(objStrm) 'Zapis Fonts
                    Call Me._pdfStrony.aafSave(objStrm) 'Zapis Page
                    Call Me._pdfTrailer.aafSave(objStrm) 'Zapis Trailer 

                    Finally
                        objStrm.Close()
                    End Try
                    objStrm = Nothing
                    ' The path is stored only after a complete write, so a cancelled save keeps
                    ' the previous value.
                    Me._pdfPlikScierzka = sfd.FileName

                    aafSave = True
                End If
            End If
            sfd = Nothing
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Zapis danych do strumienia
    ''' </summary>
    ''' <param name="s">Strumień do którego zostaną zapisane dane</param>
    ''' <param name="achDane">Dane do zapisu</param>
    ''' <param name="blnAddNewLine">True-dodaj znak nowej lini</param>
    Public Shared Sub aafWriteStream(ByVal s As System.IO.Stream, ByVal achDane As Byte(), ByVal blnAddNewLine As Boolean)
        ' Writes the whole array. Exceptions, including those from a Nothing array, are caught
        ' here and not passed to the caller.
        Try
            s.Write(achDane, 0, achDane.Length)
            If blnAddNewLine Then
                ' vbNewLine is CR LF, which UTF-8 encodes as exactly 2 bytes, hence the fixed
                ' count.
                s.Write(System.Text.Encoding.UTF8.GetBytes(vbNewLine), 0, 2)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
