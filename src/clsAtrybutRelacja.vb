''' <summary>
''' Obiekt Relacji
''' </summary>
''' <remarks>
''' Fragment definicji klasy - zarządzanie relacjami
''' </remarks>
<Serializable()> Friend Class clsAtrybutRelacja

#Region "Zmienne/Stałe"
    ''' <summary>
    ''' Nazwa tabeli relacji
    ''' </summary>
    Friend ReadOnly atrTabelaNazwa As String = ""
    ''' <summary>
    ''' Nazwa pola relacji
    ''' </summary>
    Friend ReadOnly atrPoleNazwa As String = ""
    ''' <summary>
    ''' Pole usuwania kaskadowego
    ''' </summary>
    Friend ReadOnly atrUsuwanieKaskadowe As Boolean = False
#End Region

#Region "Konstruktory"
    ''' <summary>
    ''' Konstruktor obiektu relacji klasy
    ''' </summary>
    ''' <param name="strTabelaNazwa">Para string: nazwa tabeli relacji</param>
    ''' <param name="strPoleNazwa">Para string: nazwa pola relacji</param>
    Friend Sub New(ByVal strTabelaNazwa As String, ByVal strPoleNazwa As String, ByVal blnUsuwanieKaskadowe As Boolean)

        '---------- Przekazywanie parametrów ----------
        atrTabelaNazwa = strTabelaNazwa
        ' The three fields are ReadOnly and set only here, so a relation cannot be repointed after
        ' construction. Names are stored as given, with no check for empty strings.
        atrPoleNazwa = strPoleNazwa
        ' This only records the flag; nothing in this class deletes rows.
        atrUsuwanieKaskadowe = blnUsuwanieKaskadowe

    End Sub
#End Region

End Class 'clsAtrybutRelacja
