Option Explicit On
Option Strict On

''' <summary>
''' Obsluga PDF : Orientacja / Format papieru/ Ustawienia marginesów ze strony
''' </summary>
Friend Class clsPdfPapier

#Region "Pola prywatne"
    ''' <summary>
    ''' Format papieru
    ''' </summary>
    Friend ReadOnly Format As Integer = 0

    ''' <summary>
    ''' Orientacja arkusza (Poziomo/Pionowo)
    ''' </summary>
    Friend ReadOnly Orientacja As Integer = 0

    ''' <summary>
    ''' Obszar roboczy strony
    ''' </summary>
    Friend ReadOnly ClientArea As RectangleF = Nothing
#End Region

    ''' <summary>
    ''' Konstruktor domyślny
    ''' </summary>
    Public Sub New()

    End Sub


    ''' <summary>
    ''' Przeliczamy punkt od lewego górnego do lewego dolnego
    ''' </summary>
    ''' <param name="ptX">Punkt leży względem lewego/górnego</param>
    ''' <param name="ptY">Punkt leży względem lewego/górnego</param>
    ''' <returns>Punkt przeliczony: Lewy/Dolny</returns>
    Friend Function aafGetXY(ByVal ptX As Single, ByVal ptY As Single) As PointF
        ' Flips Y from a top-left origin to the PDF bottom-left origin, leaving units unchanged.
        ' Bottom - Top equals the area height. With Left 15, Top 10 and Height 277, the point (5,
        ' 20) becomes (20, 257).
        aafGetXY = New Drawing.PointF(Me.ClientArea.Left + ptX, Me.ClientArea.Bottom - Me.ClientArea.Top - ptY)
    End Function

    ''' <summary>
    ''' Przeliczamy punkt od lewego górnego do lewego dolnego
    ''' </summary>
    ''' <param name="pt">Punkt leży względem lewego/górnego</param>
    ''' <returns>Punkt przeliczony: Lewy/Dolny</returns>
    Friend Function aafGetXY(ByVal pt As PointF) As PointF
        aafGetXY = Me.aafGetXY(pt.X, pt.Y)
    End Function

    ''' <summary>
    ''' Zwraca format papieru aktualnie ustawiony
    ''' </summary>
    ''' <returns>Szerkość i wysokość arkusza</returns>
    Public Function aafPaperSize() As System.Drawing.SizeF

    End Function

End Class
