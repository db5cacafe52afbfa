''' <summary>
''' Declares two public enumerations: enuUslugaEdytorTyp with members numbered 0 to 20, and
''' enuPrzypadek with two members. Both add Brak = -1 below their zero-based values.
''' </summary>
Public Module modEdytorTekstow
    Public Enum enuUslugaEdytorTyp
        Brak = -1
        Kwota_zl = 0
        Kwota_usd = 1
        Kwota_euro = 2
        Kwota_chf = 3
        Liczba = 4
        Powierzchnia = 5
        Obszar = 6
        Kubatura = 7
        Nr_dzialki = 8
        Ulamek = 9
        Procenty = 10
        Data = 11
        Pkd = 12
        KodPocztowy = 13
        Paragrafy = 14
        Wyszukiwanie = 15
        Kreskowanie = 16
        Inne = 17
        Repertorium = 18
        NIP = 19
        KsiegaWieczysta = 20
    End Enum
    Public Enum enuPrzypadek
        Brak = -1
        Mianownik = 0
        Dopelniacz = 1
    End Enum
End Module
