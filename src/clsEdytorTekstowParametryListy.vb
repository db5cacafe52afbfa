''' <summary>
''' Builds fixed, ordered lists of selectable options for text-editor parameters: formats, prefixes,
''' separators, suffixes, number styles, fonts, search characters and paragraph settings. Each list
''' class inherits CollectionBase and fills itself in its constructor with items holding an
''' immutable ID and display name (Nazwa). Every constructor adds items with IDs counting up from 0
''' in insertion order, so an item's ID equals its position and the index passed to the default
''' property. Most item classes nest an enum whose members, numbered from 0 in declaration order,
''' line up with those same IDs. Only the format list varies: its constructor takes a type value,
''' and for dates it computes its labels from the current date.
''' </summary>
Public Class clsEdytorTekstowParametryFormaty
    Inherits CollectionBase

    ''' <summary>
    ''' The type argument selects one branch. Each branch adds its options with IDs 0, 1, 2… in
    ''' order, so ID and list index agree. A type value with no matching Case adds nothing and
    ''' leaves an empty collection; indexing that collection with any value then throws.
    ''' </summary>
    Public Sub New(ByVal intRozwiniecieTyp As modEdytorTekstow.enuUslugaEdytorTyp)
        Select Case intRozwiniecieTyp

            ' All four currency types share the same six options. IDs 0–5 follow the declaration
            ' order of clsEdytorTekstowParametryFormat.enuKwota; for example, ID 4 is
            ' SKROT_WALUTA_SEPTYS_SPACJA, whose numeric value is also 4.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, _
                        modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, _
                        modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, _
                        modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf

                ' The labels alternate between two thousands separators: even IDs use a space and
                ' odd IDs use a dot. This matches the SEPTYS_SPACJA / SEPTYS_KROPKA pairs in
                ' enuKwota.
                aafAdd(New clsEdytorTekstowParametryFormat(0, "12 234,87 - rozwinięcie pełne"))
                aafAdd(New clsEdytorTekstowParametryFormat(1, "12.234,87 - rozwinięcie pełne"))
                aafAdd(New clsEdytorTekstowParametryFormat(2, "12 234,87 - rozwinięcie + 87/100"))
                aafAdd(New clsEdytorTekstowParametryFormat(3, "12.234,87 - rozwinięcie + 87/100"))
                aafAdd(New clsEdytorTekstowParametryFormat(4, "12 234,87 - rozwinięcie + 87/100 + waluta"))
                aafAdd(New clsEdytorTekstowParametryFormat(5, "12.234,87 - rozwinięcie + 87/100 + waluta"))

            ' Plain numbers get a single option, ID 0, which corresponds to enuLiczba.SEPTYS_BRAK
            ' (value 0).
            Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                aafAdd(New clsEdytorTekstowParametryFormat(0, "1123,03"))

            ' Area and volume share the two separator variants. IDs 0 and 1 match
            ' enuPowierzchniaKubatura.SEPTYS_SPACJA and SEPTYS_KROPKA.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia, modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
                aafAdd(New clsEdytorTekstowParametryFormat(0, "12 234,87"))
                aafAdd(New clsEdytorTekstowParametryFormat(1, "12.234,87"))

            ' The three land-area options map in order onto enuObszar: 0 is HA_M2, 1 is HA_AR_M2,
            ' and 2 is HA_AR_M2_JEDNOSTKI. The last label shows the unit-suffixed form of the same
            ' dotted value.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                aafAdd(New clsEdytorTekstowParametryFormat(0, "1223,0345 - hektary i metry kwadratowe"))
                aafAdd(New clsEdytorTekstowParametryFormat(1, "123.56.77 - hektary, ary i metry kwadratowe"))
                aafAdd(New clsEdytorTekstowParametryFormat(2, "123.56.77 -> 123ha 56a 77m2"))

            ' The three parcel-number options map in order onto enuNrDzialki: 0 is LAMANE_PRZEZ, 1
            ' is LAMANE, and 2 is SLASH.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                aafAdd(New clsEdytorTekstowParametryFormat(0, "1234/98 rozwinięcie: ...łamane przez..."))
                aafAdd(New clsEdytorTekstowParametryFormat(1, "1234/98 rozwinięcie: ...przez..."))
                aafAdd(New clsEdytorTekstowParametryFormat(2, "1234/98 rozwinięcie: .../..."))


            ' IDs 0 and 1 match enuUlamek.ZWYKLY and ZWYKLY_DZIESIETNY.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                aafAdd(New clsEdytorTekstowParametryFormat(0, "123/2345 i 234/1000 (tylko zwykły)"))
                aafAdd(New clsEdytorTekstowParametryFormat(1, "123/2123 i 0.234 (zwykły i dziesiętny)"))

            ' This single option, ID 0, corresponds to enuProcent.LICZBA_SYMBOL.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                aafAdd(New clsEdytorTekstowParametryFormat(0, "12,3%"))

            ' Unlike the other branches, the date options have no fixed labels. Each of the nine
            ' IDs 0–8 gets a label produced by clsRejentRozwiniecieSlowne for the current moment.
            ' The labels therefore change with the date on which the list is built, and the nine
            ' IDs line up with the nine members of enuData.
            Case modEdytorTekstow.enuUslugaEdytorTyp.Data
                'dummy tablica
                Dim aafDate() As String
                ' This variable is reassigned for every option below. Each block creates a fresh
                ' instance with the same date type, the Mianownik case and "PL", and changes only
                ' the fourth argument. That argument is the option's ID passed as a string, via
                ' CStr(0) through CStr(8).
                Dim clsRozwSlowne As clsRejentRozwiniecieSlowne

                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(0), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                ' The label joins elements 0 and 2 of the returned array with a single space;
                ' element 1 is not used. The array must therefore have at least three elements, or
                ' this line throws an IndexOutOfRangeException. The same rule applies to each
                ' block that follows.
                aafAdd(New clsEdytorTekstowParametryFormat(0, aafDate(0) & " " & aafDate(2)))

                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(1), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                ' ID 1 repeats the pattern with format argument "1". The label is again elements 0
                ' and 2 of the new array, and it corresponds to enuData.YYYY_MM_DD_SEPMINUS.
                aafAdd(New clsEdytorTekstowParametryFormat(1, aafDate(0) & " " & aafDate(2)))

                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(2), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                aafAdd(New clsEdytorTekstowParametryFormat(2, aafDate(0) & " " & aafDate(2)))


                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(3), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                aafAdd(New clsEdytorTekstowParametryFormat(3, aafDate(0) & " " & aafDate(2)))

                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(4), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                aafAdd(New clsEdytorTekstowParametryFormat(4, aafDate(0) & " " & aafDate(2)))

                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(5), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                aafAdd(New clsEdytorTekstowParametryFormat(5, aafDate(0) & " " & aafDate(2)))

                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(6), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                aafAdd(New clsEdytorTekstowParametryFormat(6, aafDate(0) & " " & aafDate(2)))


                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(7), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                aafAdd(New clsEdytorTekstowParametryFormat(7, aafDate(0) & " " & aafDate(2)))


                'rozwiniecie slowne
                clsRozwSlowne = New clsRejentRozwiniecieSlowne(Date.Now, _
                                                               modEdytorTekstow.enuUslugaEdytorTyp.Data, _
                                                               modEdytorTekstow.enuPrzypadek.Mianownik, _
                                                               CStr(8), _
                                                               "PL")

                'tablica rozwinac slownych
                aafDate = clsRozwSlowne.aafSlownie

                ' ID 8 is the last date option. It corresponds to the final enuData member,
                ' DD_MM_YYYY_SEPKROPKA, so the enum and the list both hold nine entries.
                aafAdd(New clsEdytorTekstowParametryFormat(8, aafDate(0) & " " & aafDate(2)))

            ' Land-register numbers have one option, ID 0, which corresponds to
            ' enuKsiegaWieczysta.NAWIASY.
            Case modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta
                aafAdd(New clsEdytorTekstowParametryFormat(0, "AA1A/12345678/1 - rozwinięcie"))


        End Select
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryFormat) As Integer
        ' List.Add returns the zero-based position of the new item. Because constructors add items
        ' in ID order starting at 0, the value returned here equals the item's ID. The method is
        ' Friend, so code outside the assembly cannot add to the list.
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryFormat
        Get
            ' The index is a list position, not a search by ID; the two coincide only because of
            ' the insertion order above. An index outside 0 to Count-1 throws
            ' ArgumentOutOfRangeException from the underlying list.
            Return CType(List.Item(Index), clsEdytorTekstowParametryFormat)
        End Get
    End Property
End Class

''' <summary>
''' An immutable pair of ID and display name for one format option. Its nested enums give each
''' editor type named values that match the IDs its constructor branch assigns.
''' </summary>
Friend Class clsEdytorTekstowParametryFormat
    ''' <summary>
    ''' There are nine members, valued 0–8, one for each date option ID. Names ending in _R form
    ''' pairs with the same separator: MINUS at 0 and 6, SLASH at 2 and 7, KROPKA at 4 and 8.
    ''' </summary>
    Friend Enum enuData
        DD_MM_YYYY_SEPMINUS_R
        YYYY_MM_DD_SEPMINUS
        DD_MM_YYYY_SEPSLASH_R
        YYYY_MM_DD_SEPSLASH
        DD_MM_YYYY_SEPKROPKA_R
        YYYY_MM_DD_SEPKROPKA
        DD_MM_YYYY_SEPMINUS
        DD_MM_YYYY_SEPSLASH
        DD_MM_YYYY_SEPKROPKA
    End Enum
    Friend Enum enuKsiegaWieczysta
        NAWIASY
    End Enum

    ''' <summary>
    ''' The six members, valued 0–5, follow the same order as the six currency options, where the
    ''' separator alternates space and dot.
    ''' </summary>
    Friend Enum enuKwota
        'rozwinięcie pełne
        PELNE_SEPTYS_SPACJA
        PELNE_SEPTYS_KROPKA
        'rozwinięcie + 87/100
        SKROT_SEPTYS_SPACJA
        SKROT_SEPTYS_KROPKA
        'rozwinięcie + 87/100 + waluta
        SKROT_WALUTA_SEPTYS_SPACJA
        SKROT_WALUTA_SEPTYS_KROPKA
    End Enum

    Friend Enum enuLiczba
        'separatory
        SEPTYS_BRAK
    End Enum

    ''' <summary>
    ''' Each member's value equals the ID of the parcel-number option in the same position.
    ''' </summary>
    Friend Enum enuNrDzialki
        'separator liczn. pow.
        LAMANE_PRZEZ
        LAMANE
        SLASH
    End Enum

    ''' <summary>
    ''' The three members are valued 0–2 and follow the order of the land-area options.
    ''' </summary>
    Friend Enum enuObszar
        'znacznik jednostek
        HA_M2
        HA_AR_M2
        HA_AR_M2_JEDNOSTKI
    End Enum

    ''' <summary>
    ''' This enum is shared by the area and volume types, whose constructor branch adds the same two
    ''' options.
    ''' </summary>
    Friend Enum enuPowierzchniaKubatura
        'separatory
        SEPTYS_SPACJA
        SEPTYS_KROPKA
    End Enum

    Friend Enum enuProcent
        LICZBA_SYMBOL
    End Enum

    ''' <summary>
    ''' ZWYKLY is 0 and ZWYKLY_DZIESIETNY is 1, matching the two fraction options.
    ''' </summary>
    Friend Enum enuUlamek
        ZWYKLY
        ZWYKLY_DZIESIETNY
    End Enum

    ''' <summary>
    ''' These fields are ReadOnly, so they can only be set by the constructor and never change
    ''' afterwards. Their initial values are always overwritten, because the class has only the one
    ''' constructor.
    ''' </summary>
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' The constructor stores both values as given. It does not check for duplicate IDs or that ID
    ''' matches list position; that agreement depends entirely on the order in which the list
    ''' constructors add items.
    ''' </summary>
    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Lists the prefix choices. ID 0 is "brak" and ID 1 is "TAB", matching enuPrefixTyp.BRAK and
''' enuPrefixTyp.TAB.
''' </summary>
Public Class clsEdytorTekstowParametryPrefixTypy
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryPrefixTyp(0, "brak"))
        aafAdd(New clsEdytorTekstowParametryPrefixTyp(1, "TAB"))
    End Sub

    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryPrefixTyp) As Integer
        ' Returns the zero-based position from List.Add, which equals the ID because the
        ' constructor adds items in order.
        Return List.Add(Item)
    End Function
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryPrefixTyp
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryPrefixTyp)
        End Get
    End Property
End Class


Friend Class clsEdytorTekstowParametryPrefixTyp
    ''' <summary>
    ''' BRAK is 0 and TAB is 1, the same as the IDs in clsEdytorTekstowParametryPrefixTypy.
    ''' </summary>
    Friend Enum enuPrefixTyp
        BRAK
        TAB
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Six separator options with IDs 0–5. Each label corresponds by position to a member of
''' enuSeparatorTyp.
''' </summary>
Public Class clsEdytorTekstowParametrySeparatorTypy
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametrySeparatorTyp(0, "Brak"))
        aafAdd(New clsEdytorTekstowParametrySeparatorTyp(1, "spacja"))
        aafAdd(New clsEdytorTekstowParametrySeparatorTyp(2, "spacja n."))
        aafAdd(New clsEdytorTekstowParametrySeparatorTyp(3, "-"))
        ' The label "_-_" has ID 4, which matches enuSeparatorTyp.MINUS_SPACJA rather than plain
        ' MINUS at ID 3.
        aafAdd(New clsEdytorTekstowParametrySeparatorTyp(4, "_-_"))
        aafAdd(New clsEdytorTekstowParametrySeparatorTyp(5, "TAB"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametrySeparatorTyp) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametrySeparatorTyp
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametrySeparatorTyp)
        End Get
    End Property
End Class


Friend Class clsEdytorTekstowParametrySeparatorTyp
    ''' <summary>
    ''' The values 0–5 follow the list order. SPACJA_N (2) corresponds to the label "spacja n.", and
    ''' TAB is last at 5.
    ''' </summary>
    Friend Enum enuSeparatorTyp
        BRAK
        SPACJA
        SPACJA_N
        MINUS
        MINUS_SPACJA
        TAB
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Five suffix options with IDs 0–4, positioned to match enuSuffixTyp.
''' </summary>
Public Class clsEdytorTekstowParametrySuffixTypy
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametrySuffixTyp(0, "brak"))
        aafAdd(New clsEdytorTekstowParametrySuffixTyp(1, "spacja"))
        aafAdd(New clsEdytorTekstowParametrySuffixTyp(2, "TAB"))
        ' The label "----" is ID 3, which in enuSuffixTyp is WYKRESLENIE.
        aafAdd(New clsEdytorTekstowParametrySuffixTyp(3, "----"))
        aafAdd(New clsEdytorTekstowParametrySuffixTyp(4, "ENTER"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametrySuffixTyp) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametrySuffixTyp
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametrySuffixTyp)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametrySuffixTyp
    ''' <summary>
    ''' BRAK 0, SPACJA 1, TAB 2, WYKRESLENIE 3 and ENTER 4, matching the suffix list order.
    ''' </summary>
    Friend Enum enuSuffixTyp
        BRAK
        SPACJA
        TAB
        WYKRESLENIE
        ENTER
    End Enum

    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' The 32 options form eight groups of four. ID = 4 × group + style, where the group is the
''' wrapping and the style is 0 normal, 1 pogrubiona, 2 pochyła, or 3 both. For example, 22 = 4 × 5
''' + 2: group 5 is "(rozwinięcie)" and style 2 is pochyła. IDs 0–15 are "liczba" variants and IDs
''' 16–31 are "rozwinięcie" variants.
''' </summary>
Public Class clsEdytorTekstowParametryCyfraRozwTypy
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(0, "liczba"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(1, "liczba - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(2, "liczba - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(3, "liczba - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(4, "(liczba)"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(5, "(liczba) - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(6, "(liczba) - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(7, "(liczba) - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(8, "[liczba]"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(9, "[liczba] - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(10, "[liczba] - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(11, "[liczba] - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(12, "/liczba/"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(13, "/liczba/ - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(14, "/liczba/ - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(15, "/liczba/ - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(16, "rozwinięcie"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(17, "rozwinięcie - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(18, "rozwinięcie - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(19, "rozwinięcie - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(20, "(rozwinięcie)"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(21, "(rozwinięcie) - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(22, "(rozwinięcie) - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(23, "(rozwinięcie) - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(24, "[rozwinięcie]"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(25, "[rozwinięcie] - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(26, "[rozwinięcie] - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(27, "[rozwinięcie] - pogrubiona i pochyła"))

        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(28, "/rozwinięcie/"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(29, "/rozwinięcie/ - pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(30, "/rozwinięcie/ - pochyła"))
        aafAdd(New clsEdytorTekstowParametryCyfraRozwTyp(31, "/rozwinięcie/ - pogrubiona i pochyła"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryCyfraRozwTyp) As Integer
        ' Returns the insertion position. With the 32 ordered adds above, the returned values run
        ' from 0 to 31, the same as the IDs.
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryCyfraRozwTyp
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryCyfraRozwTyp)
        End Get
    End Property
End Class


Friend Class clsEdytorTekstowParametryCyfraRozwTyp
    ''' <summary>
    ''' The members mirror the 32 IDs in the same grouping. In the low two bits of each value, bit 0
    ''' marks BOLD and bit 1 marks ITALIC. For example, LICZBA_NAWIAS_BOLD_ITALIC is 7 = 4 + 3.
    ''' </summary>
    Friend Enum enuCyfraRozwTyp
        LICZBA
        LICZBA_BOLD
        LICZBA_ITALIC
        LICZBA_BOLD_ITALIC

        LICZBA_NAWIAS
        LICZBA_NAWIAS_BOLD
        LICZBA_NAWIAS_ITALIC
        LICZBA_NAWIAS_BOLD_ITALIC

        LICZBA_NAWIASKW
        LICZBA_NAWIASKW_BOLD
        LICZBA_NAWIASKW_ITALIC
        LICZBA_NAWIASKW_BOLD_ITALIC

        LICZBA_SLASH
        LICZBA_SLASH_BOLD
        LICZBA_SLASH_ITALIC
        LICZBA_SLASH_BOLD_ITALIC

        ''' <summary>
        ''' ROZWINIECIE is 16, so any value of 16 or more is one of the "rozwinięcie" variants.
        ''' Subtracting 16 gives the matching "liczba" variant with the same wrapping and style.
        ''' </summary>
        ROZWINIECIE
        ROZWINIECIE_BOLD
        ROZWINIECIE_ITALIC
        ROZWINIECIE_BOLD_ITALIC

        ROZWINIECIE_NAWIAS
        ROZWINIECIE_NAWIAS_BOLD
        ROZWINIECIE_NAWIAS_ITALIC
        ROZWINIECIE_NAWIAS_BOLD_ITALIC

        ROZWINIECIE_NAWIASKW
        ROZWINIECIE_NAWIASKW_BOLD
        ROZWINIECIE_NAWIASKW_ITALIC
        ROZWINIECIE_NAWIASKW_BOLD_ITALIC

        ROZWINIECIE_SLASH
        ROZWINIECIE_SLASH_BOLD
        ROZWINIECIE_SLASH_ITALIC
        ROZWINIECIE_SLASH_BOLD_ITALIC
    End Enum


    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Two font choices: ID 0 "Bieżąca" and ID 1 "Courier New", matching enuTyp.BIEZACA and
''' enuTyp.COURIER_NEW.
''' </summary>
Public Class clsEdytorTekstowParametryWykreslenieCzczionki
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryWykreslenieCzczionka(0, "Bieżąca"))
        aafAdd(New clsEdytorTekstowParametryWykreslenieCzczionka(1, "Courier New"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryWykreslenieCzczionka) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryWykreslenieCzczionka
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryWykreslenieCzczionka)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryWykreslenieCzczionka
    ''' <summary>
    ''' BIEZACA is 0 and COURIER_NEW is 1, in the same order as the font list.
    ''' </summary>
    Friend Enum enuTyp
        BIEZACA
        COURIER_NEW
    End Enum


    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class


''' <summary>
''' Two search characters, "?" with ID 0 and "*" with ID 1. Unlike the other item classes,
''' clsEdytorTekstowParametryWyszukiwanieZnak has no enum, so callers work with the ID or the Nazwa
''' text directly.
''' </summary>
Public Class clsEdytorTekstowParametryWyszukiwanieZnaki
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryWyszukiwanieZnak(0, "?"))
        aafAdd(New clsEdytorTekstowParametryWyszukiwanieZnak(1, "*"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryWyszukiwanieZnak) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryWyszukiwanieZnak
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryWyszukiwanieZnak)
        End Get
    End Property
End Class

''' <summary>
''' Holds only the immutable ID and character text; it has no nested enum.
''' </summary>
Friend Class clsEdytorTekstowParametryWyszukiwanieZnak
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Four paragraph-symbol options with IDs 0–3. They match enuSymbol: BRAK, PARAGRAF,
''' PARAGRAF_SPACJA and PARAGRAF_SPACJA_NIEROZDZ.
''' </summary>
Public Class clsEdytorTekstowParametryParagrafSymbole
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryParagrafSymbol(0, "brak"))
        aafAdd(New clsEdytorTekstowParametryParagrafSymbol(1, "§"))
        aafAdd(New clsEdytorTekstowParametryParagrafSymbol(2, "§ + spacja"))
        aafAdd(New clsEdytorTekstowParametryParagrafSymbol(3, "§ + spacja nierozdzielająca"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryParagrafSymbol) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryParagrafSymbol
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryParagrafSymbol)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryParagrafSymbol
    ''' <summary>
    ''' Each value equals the ID of the list entry in the same position, from 0 to 3.
    ''' </summary>
    Friend Enum enuSymbol
        BRAK
        PARAGRAF
        PARAGRAF_SPACJA
        PARAGRAF_SPACJA_NIEROZDZ
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Two numbering styles: ID 0 for Arabic numerals and ID 1 for Roman numerals, matching
''' enuFormatLiczby.ARABSKIE and RZYMSKIE.
''' </summary>
Public Class clsEdytorTekstowParametryParagrafFormatyLiczb
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryParagrafFormatLiczby(0, "1,2,3..."))
        aafAdd(New clsEdytorTekstowParametryParagrafFormatLiczby(1, "I,II,III..."))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryParagrafFormatLiczby) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryParagrafFormatLiczby
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryParagrafFormatLiczby)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryParagrafFormatLiczby
    Friend Enum enuFormatLiczby
        ARABSKIE
        RZYMSKIE
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Five paragraph-suffix options with IDs 0–4. Their order matches enuSuffixTyp in
''' clsEdytorTekstowParametryParagrafSuffixTyp, which is separate from the suffix enum of the same
''' name in clsEdytorTekstowParametrySuffixTyp.
''' </summary>
Public Class clsEdytorTekstowParametryParagrafSuffixTypy
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryParagrafSuffixTyp(0, "brak"))
        aafAdd(New clsEdytorTekstowParametryParagrafSuffixTyp(1, "kropka"))
        aafAdd(New clsEdytorTekstowParametryParagrafSuffixTyp(2, "kropka + spacja"))
        aafAdd(New clsEdytorTekstowParametryParagrafSuffixTyp(3, "kropka + spacja nierozdzielająca"))
        aafAdd(New clsEdytorTekstowParametryParagrafSuffixTyp(4, "spacja"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryParagrafSuffixTyp) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryParagrafSuffixTyp
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryParagrafSuffixTyp)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryParagrafSuffixTyp
    ''' <summary>
    ''' The values differ from the other enuSuffixTyp. Here 4 is SPACJA, whereas in
    ''' clsEdytorTekstowParametrySuffixTyp the value 4 is ENTER.
    ''' </summary>
    Friend Enum enuSuffixTyp
        BRAK
        KROPKA
        KROPKA_SPACJA
        KROPKA_SPACJA_NIEROZDZ
        SPACJA
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Three alignment options with IDs 0–2, matching DO_LEWEJ, DO_LEWEJ_Z_WCIECIEM and DO_SRODKA.
''' </summary>
Public Class clsEdytorTekstowParametryParagrafWyrownania
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryParagrafWyrownanie(0, "do lewej"))
        aafAdd(New clsEdytorTekstowParametryParagrafWyrownanie(1, "do lewej z wcięciem"))
        aafAdd(New clsEdytorTekstowParametryParagrafWyrownanie(2, "do środka"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryParagrafWyrownanie) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryParagrafWyrownanie
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryParagrafWyrownanie)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryParagrafWyrownanie
    Friend Enum enuWyrownanie
        DO_LEWEJ
        DO_LEWEJ_Z_WCIECIEM
        DO_SRODKA
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Four font styles with IDs 0–3 in the order normal, bold, italic, bold and italic. This is the
''' same order as the style part (ID mod 4) of the number-style list.
''' </summary>
Public Class clsEdytorTekstowParametryParagrafCzcionki
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryParagrafCzcionka(0, "normalna"))
        aafAdd(New clsEdytorTekstowParametryParagrafCzcionka(1, "pogrubiona"))
        aafAdd(New clsEdytorTekstowParametryParagrafCzcionka(2, "pochyła"))
        aafAdd(New clsEdytorTekstowParametryParagrafCzcionka(3, "pogrubiona i pochyła"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryParagrafCzcionka) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryParagrafCzcionka
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryParagrafCzcionka)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryParagrafCzcionka
    ''' <summary>
    ''' NORMALNA 0, POGRUBIONA 1, POCHYLA 2 and POGRUBIONA_POCHYLA 3. Bit 0 marks bold and bit 1
    ''' marks italic, as in enuCyfraRozwTyp.
    ''' </summary>
    Friend Enum enuCzcionka
        NORMALNA
        POGRUBIONA
        POCHYLA
        POGRUBIONA_POCHYLA
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Two ways to render a tab: ID 0 is ten non-breaking spaces and ID 1 is a real tab. They match
''' enuTabDzialanie.SPACJE_N and enuTabDzialanie.TAB.
''' </summary>
Public Class clsEdytorTekstowParametryInneTabOpcje
    Inherits CollectionBase

    Public Sub New()
        aafAdd(New clsEdytorTekstowParametryInneTab(0, "10 spacji nierozdzielających"))
        aafAdd(New clsEdytorTekstowParametryInneTab(1, "TAB"))
    End Sub

    'dodawanie elementow
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowParametryInneTab) As Integer
        Return List.Add(Item)
    End Function
    'pojedynczy element
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowParametryInneTab
        Get
            Return CType(List.Item(Index), clsEdytorTekstowParametryInneTab)
        End Get
    End Property
End Class

Friend Class clsEdytorTekstowParametryInneTab
    ''' <summary>
    ''' SPACJE_N is 0 and TAB is 1, in the same order as the entries in
    ''' clsEdytorTekstowParametryInneTabOpcje.
    ''' </summary>
    Friend Enum enuTabDzialanie
        SPACJE_N
        TAB
    End Enum
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class
