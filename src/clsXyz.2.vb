''' <summary>
''' Klasa obsługi licencji
''' </summary>
Partial Friend Class clsXyz
    Private _aapElementy As clsXyzElementy
    Private _aapSzczegoly As clsXyzSzczegoly
    Private _aapSzyfr As clsXyzSzyfr

    ''' <summary>
    ''' Konstruktor tworzący nowy obiekt licencji.
    ''' Jeżeli nie zostanie wczytana licencja za pomocą jednej z metod aafXMLLoad() lub aafSQLLoad()
    ''' ta właśnie będzie domyślnie zapisywana.
    ''' </summary>
    Friend Sub New()
        _aapElementy = New clsXyzElementy
        _aapSzyfr = New clsXyzSzyfr
        _aapSzczegoly = New clsXyzSzczegoly

        _aapElementy.aafDodaj("", mIDS_Klucz)
    End Sub


    ''' <summary>
    ''' Podłączana odpowiednio dla jądra lista modułów oraz użytkowników domyślnie powinna być określona 
    ''' jako tablica zawierająca 4 (czyli liczbę modułów (8) podzelną przez 2) zer.
    ''' </summary>
    Friend aalXyzLosowa(,) As Integer = {{0, 0}, {0, 0}, {0, 0}, {0, 0}}

    Friend Enum enuProgramModuly
        ZADANA_TRASA = 1
        MAGAZYN_RAMP = 2
        CRM = 4
        VENDING_COOLFOX = 8
        PODSUMOWANIE_HR = 16
        PODSUMOWANIE_TO = 32
        KOMUNIKACJA_SALE = 64
        KOMUNIKACJA_RAMPY = 128
        MENU_UZYTKOWNIK = 256
    End Enum

    Friend ReadOnly Property aapIgnorujDaty() As Boolean
        Get
            Return _aapElementy.aapIgnorujDaty
        End Get
    End Property


    Friend ReadOnly Property aapElementy() As clsXyzElementy
        Get
            Return _aapElementy
        End Get
    End Property


    ''' <summary>
    ''' Właściwość używana do filtrowania aktywnych i wszystkich licencji.
    ''' </summary>
    Friend Property aapFiltrAktywne() As Boolean
        Get
            Return _aapElementy.aapFiltrAktywne
        End Get
        Set(ByVal Value As Boolean)
            _aapElementy.aapFiltrAktywne = Value
        End Set
    End Property


    Friend ReadOnly Property aapSzczegoly() As clsXyzSzczegoly
        Get
            Return _aapSzczegoly
        End Get
    End Property


    ''' <summary>
    ''' Metoda sprawdza czy moduł o podanym identyfikatorze jest dostępny.
    ''' </summary>
    ''' <param name="intModul">Numer identyfikujący moduł.</param>
    Friend Function aafSprawdz(ByVal intModul As enuProgramModuly) As Boolean
        Dim blnResult As Boolean = False


        Return blnResult
    End Function


End Class
