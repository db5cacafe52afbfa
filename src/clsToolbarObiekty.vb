''' <summary>
''' Typed list of toolbar entries built on CollectionBase. Every add or insert path here raises
''' aaeAfterAddNew with the entry just stored, so a listener can build the matching visual. The
''' overload of aafAdd that takes an enuID builds the standard button or separator for that
''' identifier, using clsObrazki for the image. It throws for identifiers it has no case for.
''' Lookups by identifier scan the list from the start and stop at the first match.
''' </summary>
Friend Class clsToolbarObiekty
    Inherits CollectionBase

    Friend Event aaeAfterAddNew(ByVal objObiekt As clsToolbarObiektBase)

    Friend Function aafAdd(ByVal objObiekt As clsToolbarObiektBase) As Integer
        ' List.Add returns the zero-based index of the new entry, and that index becomes the
        ' result.
        aafAdd = MyBase.List.Add(objObiekt)
        RaiseEvent aaeAfterAddNew(objObiekt)
    End Function

    Friend Function aafAdd(ByVal intIDObiekt As clsToolbarObiektBase.enuID, Optional ByVal blnEnabled As Boolean = True, Optional ByVal blnVisible As Boolean = True) As Integer
        ' i stays -1 for Edycja, Pomoc and Film, whose cases are empty. For those, nothing is
        ' added, no event is raised and -1 is returned; for example, aafAdd(enuID.Pomoc) gives -1.
        aafAdd = -1
        Dim i As Integer = -1

        Select Case intIDObiekt
            Case clsToolbarObiektBase.enuID.Wyjscie
                i = MyBase.List.Add(New clsToolbarObiektKlawisz(intIDObiekt, "Wyjście", "", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Anuluj, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly, blnEnabled, blnVisible, Nothing, clsToolbarObiektKlawisz.enuPanelTyp.Widoczny, 50))
            Case clsToolbarObiektBase.enuID.Ok
                i = MyBase.List.Add(New clsToolbarObiektKlawisz(intIDObiekt, "Ok", "", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Ok, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly, blnEnabled, blnVisible, Nothing, clsToolbarObiektKlawisz.enuPanelTyp.Widoczny, 50))
            Case clsToolbarObiektBase.enuID.Anuluj
                i = MyBase.List.Add(New clsToolbarObiektKlawisz(intIDObiekt, "Anuluj", "", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Anuluj, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.Zwykly, blnEnabled, blnVisible, Nothing, clsToolbarObiektKlawisz.enuPanelTyp.Widoczny, 50))
            Case clsToolbarObiektBase.enuID.Drukuj
                ' Drukuj is the only predefined button created with the ZwyklyPlusPanel key type.
                ' The others use Zwykly.
                i = MyBase.List.Add(New clsToolbarObiektKlawisz(intIDObiekt, "Drukuj", "", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_32_Drukuj, "png"), Nothing, clsToolbarObiektKlawisz.enuKlawiszTyp.ZwyklyPlusPanel, blnEnabled, blnVisible, Nothing, clsToolbarObiektKlawisz.enuPanelTyp.Widoczny, 50))
            Case clsToolbarObiektBase.enuID.SeparatorOkAnuluj
                i = MyBase.List.Add(New clsToolbarObiektSeparator(intIDObiekt, blnVisible))
            Case clsToolbarObiektBase.enuID.SeparatorWybierz
                i = MyBase.List.Add(New clsToolbarObiektSeparator(intIDObiekt, blnVisible))
            Case clsToolbarObiektBase.enuID.SeparatorOtworzZapisz
                i = MyBase.List.Add(New clsToolbarObiektSeparator(intIDObiekt, blnVisible))
            Case clsToolbarObiektBase.enuID.SeparatorRozlicz
                i = MyBase.List.Add(New clsToolbarObiektSeparator(intIDObiekt, blnVisible))
            Case clsToolbarObiektBase.enuID.Edycja
            Case clsToolbarObiektBase.enuID.Pomoc
            Case clsToolbarObiektBase.enuID.Film
            ' Reached for Brak, Wybierz, Dodaj, Usun, SeparatorPoprawDodajUsun and
            ' PierwszyWolnyID, so callers must add those entries through the object overload
            ' instead.
            Case Else
                Throw New Exception("Niepoprawny identyfikator obiektu !!!")
        End Select

        ' The event gets the entry read back from the list at index i, which is the one just
        ' created.
        If i >= 0 Then RaiseEvent aaeAfterAddNew(MyBase.List.Item(i))
        Return i
    End Function

    ''' <summary>
    ''' Later entries shift up by one position. The index must lie between 0 and Count, or
    ''' CollectionBase throws ArgumentOutOfRangeException and no event is raised.
    ''' </summary>
    Friend Sub aafInsert(ByVal index As Integer, ByVal objObiekt As clsToolbarObiektBase)
        MyBase.List.Insert(index, objObiekt)
        RaiseEvent aaeAfterAddNew(objObiekt)
    End Sub

    Default Friend ReadOnly Property aapItem(ByVal index As Integer) As clsToolbarObiektBase
        Get
            ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
            Return MyBase.List.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when no entry has the identifier. If identifiers repeat, only the
    ''' lowest-index entry is found.
    ''' </summary>
    Friend ReadOnly Property aapItemById(ByVal intIDObiekt As clsToolbarObiektBase.enuID) As clsToolbarObiektBase
        Get
            aapItemById = Nothing
            Dim i As Integer = 0
            For i = 0 To MyBase.List.Count - 1
                If DirectCast(MyBase.List.Item(i), clsToolbarObiektBase).ID = intIDObiekt Then
                    aapItemById = DirectCast(MyBase.List.Item(i), clsToolbarObiektBase)
                    Exit For
                End If
            Next
        End Get
    End Property


    ''' <summary>
    ''' Returns -1 when no entry has the identifier. If identifiers repeat, the first position wins.
    ''' </summary>
    Friend ReadOnly Property aapIndexById(ByVal intIDObiekt As clsToolbarObiektBase.enuID) As Integer
        Get
            aapIndexById = -1
            Dim i As Integer = 0
            For i = 0 To MyBase.List.Count - 1
                If DirectCast(MyBase.List.Item(i), clsToolbarObiektBase).ID = intIDObiekt Then
                    aapIndexById = i
                    Exit For
                End If
            Next
        End Get
    End Property


    Public Sub New()
        MyBase.New()
    End Sub

End Class
