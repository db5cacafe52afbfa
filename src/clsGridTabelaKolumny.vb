''' <summary>
''' Keeps the grid's ordered list of column definitions and merges their changes into one
''' aaeDataChanged event. Add subscribes to each column's aaeDaneChanged. A width or visibility
''' change on an added column, each Add, and each write of the selected index therefore reach the
''' same listeners. The lookups scan the list in index order and return Nothing or -1 when no column
''' qualifies.
''' </summary>
Friend Class clsGridTabelaKolumny
    Inherits CollectionBase

    Friend Event aaeDataChanged()
    Private _mintSelectedIndex As Integer = -1

    Friend Function Add(ByVal objKolumna As clsGridTabelaKolumna) As Integer
        ' List.Add returns the position of the new column, which the function returns after
        ' hooking the column's change event and notifying listeners.
        Dim indKolumna As Integer = List.Add(objKolumna)
        AddHandler objKolumna.aaeDaneChanged _
        , AddressOf aaeKolumnaSizeChanged
        RaiseEvent aaeDataChanged()
        Return indKolumna
    End Function

    ''' <summary>
    ''' An index outside 0 to Count-1 makes the underlying list throw rather than return Nothing.
    ''' </summary>
    Default Friend Overloads ReadOnly Property Item(ByVal index As Integer) As clsGridTabelaKolumna
        Get
            Return CType(List.Item(index), clsGridTabelaKolumna)
        End Get
    End Property

    ''' <summary>
    ''' Linear search by ID. If two columns share an ID, the one with the lower index wins, and an
    ''' unknown ID returns Nothing.
    ''' </summary>
    Friend ReadOnly Property aapItemById(ByVal intID As Long) As clsGridTabelaKolumna
        Get
            Dim objKolumnaResult As clsGridTabelaKolumna = Nothing
            Dim intIndex As Integer = 0
            For intIndex = 0 To List.Count - 1
                Dim objKolumna As clsGridTabelaKolumna = _
                CType(List.Item(intIndex), clsGridTabelaKolumna)
                If objKolumna.ID = intID Then
                    objKolumnaResult = objKolumna
                    Exit For
                End If
            Next intIndex
            Return objKolumnaResult
        End Get
    End Property

    Friend Sub aafWyliczSzerokosciKolumn(ByVal intParentWidth As Integer)
        Dim intIndex As Integer = 0
        Dim intKolumna_WidthMin As Integer = 0
        For intIndex = 0 To List.Count - 1
            Select Case Me.Item(intIndex).WidthAuto
                Case 0
                    intKolumna_WidthMin += Me.Item(intIndex).WidthMin
            End Select
        Next intIndex
    End Sub

    ''' <summary>
    ''' Returns -1 when the list is empty or every column is hidden. For example, with visibility
    ''' flags False, True, True the result is 1.
    ''' </summary>
    Friend Function aafFirstVisibleKolumnaIndex() As Integer
        Dim intResult As Integer = -1
        Dim intIndex As Integer = 0
        For intIndex = 0 To List.Count - 1
            If Me.Item(intIndex).Visible = True Then
                intResult = intIndex
                Exit For
            End If
        Next intIndex
        Return intResult
    End Function

    Friend Function aafLastVisibleKolumnaIndex() As Integer
        Dim intResult As Integer = -1
        Dim intIndex As Integer = 0
        ' Scans from the end, so with flags True, True, False the result is 1. It returns -1 under
        ' the same conditions as the first-visible search.
        For intIndex = List.Count - 1 To 0 Step -1
            If Me.Item(intIndex).Visible = True Then
                intResult = intIndex
                Exit For
            End If
        Next intIndex
        Return intResult
    End Function

    ''' <summary>
    ''' Visibility is not considered, so a hidden column can be returned if it is the first one not
    ''' marked ReadOnly.
    ''' </summary>
    Friend Function aafFirstWritableKolumnaIndex() As Integer
        Dim intResult As Integer = -1
        Dim intIndex As Integer = 0
        For intIndex = 0 To List.Count - 1
            If Me.Item(intIndex).ReadOnly = False Then
                intResult = intIndex
                Exit For
            End If
        Next intIndex
        Return intResult
    End Function

    Private Sub aaeKolumnaSizeChanged()
        RaiseEvent aaeDataChanged()
    End Sub

    ''' <summary>
    ''' The setter raises aaeDataChanged on every write, including a repeat of the same value. It
    ''' does not check the index against Count, so -1 or any other value is stored as given.
    ''' </summary>
    Friend Property aapSelectedIndex() As Integer
        Get
            Return _mintSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            _mintSelectedIndex = Value
            RaiseEvent aaeDataChanged()
        End Set
    End Property
End Class
