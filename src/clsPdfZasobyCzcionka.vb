Option Explicit On

''' <summary>
''' Jedna z czterech czcionek dokumentu: standardowa czcionka Type1 PDF z rodziny Helvetica
''' (odpowiednik Arial). Nie jest osadzana w pliku. Wszystkie miary są w 1/1000 rozmiaru
''' czcionki (jednostki glifów PDF), zmierzone na kroju Arial o tym samym stylu.
''' </summary>
Friend Class clsPdfZasobyCzcionka

#Region "zmienne lokalne"
    Dim _ID As Integer = 0
    ''' <summary>Szerokości już zmierzonych znaków</summary>
    Dim _Szerokosci As New Dictionary(Of Char, Integer)
#End Region

#Region "własności"
    Friend ReadOnly Property aapID() As Integer
        Get
            Return _ID
        End Get
    End Property

    Friend ReadOnly Typ As clsPdfZasobyCzcionki.enuTyp
#End Region

    Friend Sub New(ByRef objPdfDok As clsPdfDokument, ByVal intTyp As clsPdfZasobyCzcionki.enuTyp)

        Typ = intTyp

    End Sub

    ''' <summary>
    ''' One object per font: takes intID and moves the counter by 1.
    ''' </summary>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)

        _ID = intID
        intID = intID + 1

    End Sub

    ''' <summary>
    ''' Writes the font dictionary.
    ''' </summary>
    Friend Function aafSave(ByRef s As IO.Stream) As Boolean

        aafSave = False

        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(_ID.ToString & " 0 obj <<"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Type /Font"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/Subtype /Type1"), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes("/BaseFont /" & aafNazwaBazowa()), True)
        clsPdfDokument.aafWriteStream(s, System.Text.Encoding.UTF8.GetBytes(">>" & vbCrLf & "endobj"), True)

        aafSave = True

    End Function

    ''' <summary>
    ''' Szerokość (przesunięcie) znaku w 1/1000 rozmiaru czcionki, np. około 556 dla "a" w Arial.
    ''' </summary>
    Friend Function aafGetFontWidth(ByVal chZnak As Char) As Integer

        Dim intSzerokosc As Integer = 0

        If Not _Szerokosci.TryGetValue(chZnak, intSzerokosc) Then
            ' Font of 1000 pixels to the em, measured in pixels, gives 1/1000 em directly. The
            ' typographic format adds no padding; MeasureTrailingSpaces keeps the width of a space.
            Using objBitmapa As New Bitmap(1, 1), _
                  g As Graphics = Graphics.FromImage(objBitmapa), _
                  objCzcionka As Font = aafUtworzCzcionke(), _
                  objFormat As New StringFormat(StringFormat.GenericTypographic)
                g.PageUnit = GraphicsUnit.Pixel
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                objFormat.FormatFlags = objFormat.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                intSzerokosc = CInt(Math.Round(g.MeasureString(chZnak.ToString, objCzcionka, New PointF(0, 0), objFormat).Width))
            End Using
            _Szerokosci.Add(chZnak, intSzerokosc)
        End If

        Return intSzerokosc

    End Function

    ''' <summary>
    ''' Wysokość tekstu (wznios + zejście) w 1/1000 rozmiaru czcionki.
    ''' </summary>
    Friend Function aafGetFontHeight() As Integer

        Using objCzcionka As Font = aafUtworzCzcionke()
            Return aafMiara(objCzcionka, objCzcionka.FontFamily.GetCellAscent(objCzcionka.Style) + _
                                         objCzcionka.FontFamily.GetCellDescent(objCzcionka.Style))
        End Using

    End Function

    ''' <summary>
    ''' Odstęp między liniami (od linii bazowej do linii bazowej) w 1/1000 rozmiaru czcionki.
    ''' </summary>
    Friend Function aafGetLineHeight() As Integer

        Using objCzcionka As Font = aafUtworzCzcionke()
            Return aafMiara(objCzcionka, objCzcionka.FontFamily.GetLineSpacing(objCzcionka.Style))
        End Using

    End Function

    ''' <summary>
    ''' Odległość linii bazowej od dołu tekstu (zejście) w 1/1000 rozmiaru czcionki.
    ''' </summary>
    Friend Function aafGetFontBaseLine() As Integer

        Using objCzcionka As Font = aafUtworzCzcionke()
            Return aafMiara(objCzcionka, objCzcionka.FontFamily.GetCellDescent(objCzcionka.Style))
        End Using

    End Function

    ''' <summary>Przelicza jednostki projektowe kroju na 1/1000 em</summary>
    Private Function aafMiara(ByVal objCzcionka As Font, ByVal intJednostki As Integer) As Integer

        Return CInt(Math.Round(intJednostki * 1000 / objCzcionka.FontFamily.GetEmHeight(objCzcionka.Style)))

    End Function

    ''' <summary>Arial w stylu tej czcionki, 1000 pikseli na em</summary>
    Private Function aafUtworzCzcionke() As Font

        Dim intStyl As FontStyle = FontStyle.Regular
        Select Case Typ
            Case clsPdfZasobyCzcionki.enuTyp.ArialBold
                intStyl = FontStyle.Bold
            Case clsPdfZasobyCzcionki.enuTyp.ArialItalic
                intStyl = FontStyle.Italic
            Case clsPdfZasobyCzcionki.enuTyp.ArialBoldItalic
                intStyl = FontStyle.Bold Or FontStyle.Italic
        End Select

        Return New Font("Arial", 1000, intStyl, GraphicsUnit.Pixel)

    End Function

    ''' <summary>Nazwa standardowej czcionki PDF odpowiadającej Arial w tym stylu</summary>
    Private Function aafNazwaBazowa() As String

        Select Case Typ
            Case clsPdfZasobyCzcionki.enuTyp.ArialBold
                Return "Helvetica-Bold"
            Case clsPdfZasobyCzcionki.enuTyp.ArialItalic
                Return "Helvetica-Oblique"
            Case clsPdfZasobyCzcionki.enuTyp.ArialBoldItalic
                Return "Helvetica-BoldOblique"
            Case Else
                Return "Helvetica"
        End Select

    End Function

End Class
