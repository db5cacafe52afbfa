''' <summary>
''' Holds only the enuWartosc enum, whose three members take the Integer values 0, 1 and 2.
''' </summary>
Public Class clsPrzywilej
    Enum enuWartosc As Integer
        Brak = 0
        Odczyt = 1
        OdczytZapis = 2

    End Enum
End Class
