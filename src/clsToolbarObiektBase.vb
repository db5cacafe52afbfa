''' <summary>
''' Holds the shared state of one toolbar entry: its enuID identifier, whether it is a separator or
''' a button (Klawisz), its tooltip, its enabled and visible flags, and its width. The constructor
''' fixes every value, and only the enabled and visible flags can change afterwards.
''' </summary>
Public Class clsToolbarObiektBase
    Enum enuID
        Brak = 0
        'ZawartoscAplikacji
        Wybierz = 1
        ''' <summary>
        ''' Has no explicit value, so it takes 2, following Wybierz = 1.
        ''' </summary>
        SeparatorWybierz
        'PrzyciskiWLewym Menu
        Wyjscie = 3
        'FormularzWyboru
        Ok = 4
        Anuluj = 5
        'FormularzEdycji
        Edycja = 6
        'SeparatorOkAnuluj
        SeparatorOkAnuluj = 7
        'Separator Otworz Zapisz
        SeparatorOtworzZapisz = 8
        'Separator Popraw Dodaj Usun Kopiuj
        SeparatorPoprawDodajUsun = 9
        'Separator Rozlicz
        SeparatorRozlicz = 10
        'Poleca
        Dodaj = 11
        Usun = 12
        'Drukuj
        Drukuj = 13
        ''' <summary>
        ''' Pomoc and Film follow without explicit values, so they become 15 and 16.
        ''' </summary>
        PierwszyWolnyID = 14

        'Pomoc
        Pomoc
        Film
    End Enum

    Friend Enum enuObiektTyp
        Separator = 0
        Klawisz = 1
    End Enum

    Friend ReadOnly ID As enuID = -1
    Friend ReadOnly aapObiektTyp As enuObiektTyp = enuObiektTyp.Klawisz
    Friend ReadOnly aapToolTip As String = ""
    Friend Property aapEnabled As Boolean = True
    Friend Property aapVisible As Boolean = True
    Friend ReadOnly aapWidth As Integer = 50

    Friend Sub New(ByVal intID As Integer, ByVal intObiektTyp As enuObiektTyp, ByVal strToolTip As String, ByVal blnEnabled As Boolean, ByVal blnVisible As Boolean, Optional ByVal intWidth As Integer = 50)
        MyBase.New()
        ID = intID
        aapObiektTyp = intObiektTyp
        aapToolTip = strToolTip
        ' Writes the hidden backing fields of the auto-properties directly, so any later setter
        ' logic would not run during construction.
        _aapEnabled = blnEnabled
        _aapVisible = blnVisible
        aapWidth = intWidth
    End Sub
End Class
