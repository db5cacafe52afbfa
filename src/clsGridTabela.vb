''' <summary>
''' Holds the row data behind a grid control: a collection of rows, each with a fixed array of
''' cells, plus a row-selection set, footer settings and paging state. The collection creates rows
''' sized from the grid's column count and wires each row to ask it for column default values. The
''' first value written to a cell of an empty row fills all of that row's cells with those defaults,
''' so the row stops being empty. The selection's change event is re-raised as
''' aaeSelectedIndexChanged, and the footer and paging classes raise aaeDataChanged when their
''' settings change.
''' </summary>
Friend Class clsGridTabelaWiersze
  Inherits CollectionBase

  Private WithEvents _mctrDataGrid As ctrGridTabela

  Friend Event aaeBeforeWierszAdd(ByRef objWiersz As clsGridTabelaWiersz)
  Friend Event aaeBeforeWierszRemove(ByVal intWiersz As Integer, ByRef strKomunikat As String, ByRef blnHandled As Boolean)
  Friend Event aaeAfterWierszRemove()
  Friend Event aaeSelectedIndexChanged()
  ''' <summary>
  ''' Single-selection index set for rows; its aaeCollectionChanged is forwarded by the handler
  ''' below, so Clear, aafSet and the removal paths all surface as aaeSelectedIndexChanged.
  ''' </summary>
  Private WithEvents _aapSelectedIndex As clsGridTabelaSelection = New clsGridTabelaSelection(clsGridTabelaSelection.enuTryb.SingleSelection)
  Private Sub aafSelectedIndexChanged() Handles _aapSelectedIndex.aaeCollectionChanged
    RaiseEvent aaeSelectedIndexChanged()
  End Sub
  Friend ReadOnly Property aapSelectedIndex() As clsGridTabelaSelection
    Get
      Return _aapSelectedIndex
    End Get
  End Property
  Friend Enum enuCountParam
    All = 0
    OnlyEmpty = 1
    OnlyNotEmpty = 2
  End Enum

  Friend Event aaeAllowAddNewChanged()
  Private _aapAllowAddNew As Boolean = False
  Friend Property aapAllowAddNew() As Boolean
    Get
      Return _aapAllowAddNew
    End Get
    Set(ByVal value As Boolean)
      If _aapAllowAddNew <> value Then
        _aapAllowAddNew = value
        RaiseEvent aaeAllowAddNewChanged()
      End If
    End Set
  End Property

  Friend aapAllowRemove As Boolean = False
  Friend aapAllowEdit As Boolean = False

  Friend aapBackColor1 As Color = Color.White
  Friend aapBackColor2 As Color = Color.WhiteSmoke
  Friend aapForeColor1 As Color = Color.Black
  Friend aapForeColor2 As Color = Color.Black
  Friend aapBackColorFocusWiersz As Color = Color.LightBlue
  Friend aapBackColorFocusKomorka As Color = Color.RoyalBlue
  Friend aapForeColorFocusWiersz As Color = Color.Black
  Friend aapForeColorFocusKomorka As Color = Color.White
  Private _aapFont As Font = New Font("ARIAL", 12, FontStyle.Bold, GraphicsUnit.Pixel)
  Friend Property aapFont() As Font
    Get
      Return _aapFont
    End Get
    Set(ByVal value As Font)
      _aapFont = value
    End Set
  End Property
  Friend ReadOnly aapFontStyl As ctrGridTabela.enuFontStyl = ctrGridTabela.enuFontStyl.BRAK

  ''' <summary>
  ''' Number of whole rows that fit in rParent after subtracting every visible header, filter,
  ''' column-header and footer band and the horizontal scrollbar. Example: height 300, header 24,
  ''' column headers 20+20, footer hidden, scrollbar 17 gives 219, and with a row height of 24 that
  ''' is Floor(9.125) = 9.
  ''' </summary>
  Friend ReadOnly Property aapScrollValue(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, ByVal rParent As Rectangle) As Integer
    Get
      Dim intH As Integer = rParent.Height
      'wysokosc caloksztaltu
      If _mctrDataGrid.aapNaglowek.aapVisible = True Then intH -= _mctrDataGrid.aapNaglowek.aapHeight
      If _mctrDataGrid.aapFiltr.aapVisible = True Then intH -= _mctrDataGrid.aapFiltr.aapNaglowekKolumnHeight
      If _mctrDataGrid.aapNaglowekKolumn.aapVisible = True Then intH -= (_mctrDataGrid.aapNaglowekKolumn.aapHeight1 + _mctrDataGrid.aapNaglowekKolumn.aapHeight2)
      If _mctrDataGrid.aapStopka.aapVisible = True Then intH -= _mctrDataGrid.aapStopka.aapHeight
      'Odejmij pasek scrollbara poziomego
      If _mctrDataGrid.scr1Kolumna.Visible = True Then intH -= _mctrDataGrid.scr1Kolumna.Height

      Return CInt(Math.Floor(intH / _mctrDataGrid.aapNaglowekWierszy.aapHeight))
    End Get
  End Property
  Friend Sub New(ByRef objCtrDatagrid As ctrGridTabela)
    _mctrDataGrid = objCtrDatagrid
  End Sub
  Default Friend ReadOnly Property Item(ByVal index As Integer) As clsGridTabelaWiersz
    Get
      Return DirectCast(List.Item(index), clsGridTabelaWiersz)
    End Get
  End Property
  ''' <summary>
  ''' Answers a row's aaeGetDefaultValue by reading the column's WartoscDomyslna at the same index,
  ''' so it relies on each row having one cell per grid column.
  ''' </summary>
  Private Sub aafGetKomorkaDefaultValue(ByVal intKolumna As Integer, ByRef objWartoscDomyslna As Object)
    objWartoscDomyslna = _mctrDataGrid.aapKolumny(intKolumna).WartoscDomyslna
  End Sub
  ''' <summary>
  ''' All returns the list size directly; the other two modes scan every row and test aapIsEmpty.
  ''' </summary>
  Friend Function count(Optional ByVal intParam As enuCountParam = enuCountParam.All) As Integer
    Dim intC As Integer = 0
    Dim intI As Integer = 0

    Select Case intParam
      Case enuCountParam.All
        intC = List.Count
      Case enuCountParam.OnlyEmpty
        For intI = 0 To List.Count - 1
          If Me.Item(intI).aapIsEmpty = True Then intC += 1
        Next
      Case enuCountParam.OnlyNotEmpty
        For intI = 0 To List.Count - 1
          If Me.Item(intI).aapIsEmpty = False Then intC += 1
        Next
    End Select

    Return intC
  End Function
  ''' <summary>
  ''' The constructor argument is an upper bound, so Count - 1 yields exactly one cell per column.
  ''' Because aaeBeforeWierszAdd passes the row ByRef, whatever object a handler leaves in dgr is
  ''' the one appended.
  ''' </summary>
  Friend Function aafAdd() As clsGridTabelaWiersz
    Dim dgr As clsGridTabelaWiersz = New clsGridTabelaWiersz(_mctrDataGrid.aapKolumny.Count - 1)
    AddHandler dgr.aaeGetDefaultValue, AddressOf aafGetKomorkaDefaultValue
    dgr.aapIsEmpty = True
    RaiseEvent aaeBeforeWierszAdd(dgr)
    List.Add(dgr)
    Return dgr
  End Function
  ''' <summary>
  ''' Inserts a new empty row above the selected row, or at the top when nothing (-1) or row 0 is
  ''' selected, then selects it and moves the column selection to the first writable column. At the
  ''' top, the insert needs an empty list or a filled row 0. Otherwise both the selected row and the
  ''' row above must be filled. Example: selection 3 with rows 2 and 3 filled puts the new row at 3,
  ''' shifts the old row to 4, and selection 3 now points at the new row. When the conditions fail,
  ''' nothing is inserted and Nothing is returned.
  ''' </summary>
  Friend Function aafInsert(Optional ByVal dgr As clsGridTabelaWiersz = Nothing) As clsGridTabelaWiersz
    Dim objWiersz As clsGridTabelaWiersz = Nothing
    If IsNothing(dgr) Then dgr = New clsGridTabelaWiersz(_mctrDataGrid.aapKolumny.Count - 1)
    AddHandler dgr.aaeGetDefaultValue, AddressOf aafGetKomorkaDefaultValue
    dgr.aapIsEmpty = True
    RaiseEvent aaeBeforeWierszAdd(dgr)
    ' A supplied dgr is still forced to aapIsEmpty = True, and aaeBeforeWierszAdd fires even when
    ' no insert happens afterwards.
    If Me.aapSelectedIndex.aafGetFirstSelection <= 0 Then
      If List.Count = 0 OrElse Me.Item(0).aapIsEmpty = False Then
        List.Insert(0, dgr)
        Me.aapSelectedIndex.aafSet(0)
        _mctrDataGrid.aapKolumny.aapSelectedIndex = _mctrDataGrid.aapKolumny.aafFirstWritableKolumnaIndex
        Return dgr
      End If
    ElseIf Me.Item(Me.aapSelectedIndex.aafGetFirstSelection).aapIsEmpty = False AndAlso Me.Item(Me.aapSelectedIndex.aafGetFirstSelection - 1).aapIsEmpty = False Then
      List.Insert(Me.aapSelectedIndex.aafGetFirstSelection, dgr)
      Me.aapSelectedIndex.aafSet(Me.aapSelectedIndex.aafGetFirstSelection)
      _mctrDataGrid.aapKolumny.aapSelectedIndex = _mctrDataGrid.aapKolumny.aafFirstWritableKolumnaIndex
      Return dgr
    End If

    Return objWiersz
  End Function
  ''' <summary>
  ''' Accepts only 0 to Count - 1, so it cannot append and always throws on an empty list;
  ''' aaeBeforeWierszAdd has already fired before the range check.
  ''' </summary>
  Friend Function aafInsert(ByVal intWiersz As Integer) As clsGridTabelaWiersz
    Dim objWiersz As clsGridTabelaWiersz = Nothing
    Dim dgr As clsGridTabelaWiersz = New clsGridTabelaWiersz(_mctrDataGrid.aapKolumny.Count - 1)
    AddHandler dgr.aaeGetDefaultValue, AddressOf aafGetKomorkaDefaultValue
    dgr.aapIsEmpty = True
    RaiseEvent aaeBeforeWierszAdd(dgr)
    If intWiersz <= List.Count - 1 AndAlso intWiersz >= 0 Then
      List.Insert(intWiersz, dgr)
      objWiersz = dgr
    Else
      Throw New Exception("Niepoprawny indeks wiersza !!!")
    End If

    Return objWiersz
  End Function
  ''' <summary>
  ''' Clears rows and selection together. CollectionBase.Clear does not call OnRemoveComplete, so
  ''' aaeAfterWierszRemove is not raised here.
  ''' </summary>
  Friend Shadows Sub Clear()
    MyBase.Clear()
    _aapSelectedIndex.Clear()
  End Sub
  ''' <summary>
  ''' Handlers of aaeBeforeWierszRemove can veto the removal by setting blnHandled. strKomunikat is
  ''' passed ByRef, but only this method's copy is changed. After a removal the whole selection is
  ''' cleared rather than shifted.
  ''' </summary>
  Friend Shadows Sub RemoveAt(ByVal index As Integer, Optional ByVal strKomunikat As String = "")
    Dim blnHandled As Boolean = False
    RaiseEvent aaeBeforeWierszRemove(index, strKomunikat, blnHandled)
    If Not blnHandled Then
      MyBase.RemoveAt(index)
      Me.aapSelectedIndex.Clear()
    End If
  End Sub
  ''' <summary>
  ''' CollectionBase calls this after every single-item removal through List, so
  ''' aaeAfterWierszRemove follows RemoveAt and also base Remove calls.
  ''' </summary>
  Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
    MyBase.OnRemoveComplete(index, value)
    RaiseEvent aaeAfterWierszRemove()
  End Sub
End Class
''' <summary>
''' One grid row: a cell array fixed at construction, row-level display overrides, and the
''' aapIsEmpty flag that decides whether the first edit triggers default filling.
''' </summary>
Friend Class clsGridTabelaWiersz
  Inherits clsCloneDeep

  Friend ReadOnly aapKomorki() As clsGridTabelaKomorka

  Friend aapBackColor1 As Color = Color.Transparent
  Friend aapBackColor2 As Color = Color.Transparent
  Friend aapForeColor1 As Color = Color.Transparent
  Friend aapForeColor2 As Color = Color.Transparent
  Friend aapReadOnly As Boolean = False
  Friend ReadOnly aapFontStyl As ctrGridTabela.enuFontStyl = ctrGridTabela.enuFontStyl.BRAK
  Friend aapIsEmpty As Boolean = True

  Friend Event aaeGetDefaultValue(ByVal intKolumna As Integer, ByRef objWartoscDomyslna As Object)

  ''' <summary>
  ''' intLiczbaKolumn is the upper bound, not the count: ReDim (n) gives n + 1 cells. Each cell's
  ''' pre-change event is routed to this row.
  ''' </summary>
  Friend Sub New(ByVal intLiczbaKolumn As Integer)
    ReDim aapKomorki(intLiczbaKolumn)
    Dim intI As Integer = 0
    For intI = 0 To aapKomorki.GetUpperBound(0)
      aapKomorki(intI) = New clsGridTabelaKomorka
      AddHandler aapKomorki(intI).aaeBeforeValueChanged, AddressOf aafKomorkaBeforeValueChanged
    Next 'intI
  End Sub
  ''' <summary>
  ''' Runs before a cell stores its new value. On an empty row it clears aapIsEmpty first, then
  ''' writes a default into every cell. Each of those writes raises this event again, but the flag
  ''' is already False, so it does not recurse. The original setter then stores its own value over
  ''' the default, so the edited cell keeps the new value and the other cells get their column
  ''' defaults.
  ''' </summary>
  Private Sub aafKomorkaBeforeValueChanged()
    If Me.aapIsEmpty = True Then
      Me.aapIsEmpty = False
      Dim intI As Integer = 0
      Dim objWartoscDomyslna As Object
      For intI = 0 To aapKomorki.GetUpperBound(0)
        objWartoscDomyslna = Nothing
        RaiseEvent aaeGetDefaultValue(intI, objWartoscDomyslna)
        aapKomorki(intI).aapValue = objWartoscDomyslna
      Next 'intI
    End If
  End Sub
  Friend Sub aafBladClear()
    Dim intI As Integer = 0
    For intI = 0 To aapKomorki.GetUpperBound(0)
      aapKomorki(intI).Blad = Nothing
    Next 'intI
  End Sub
  ''' <summary>
  ''' Counts cells whose Blad holds non-blank text; whitespace-only text does not count, matching
  ''' aafIsBlad.
  ''' </summary>
  Friend Function aafBladCount() As Integer
    Dim intC As Integer = 0
    Dim intI As Integer = 0

    For intI = 0 To aapKomorki.GetUpperBound(0)
      If Not IsNothing(aapKomorki(intI).Blad) AndAlso aapKomorki(intI).Blad.Trim.Length > 0 Then intC += 1
    Next 'intI

    Return intC
  End Function
End Class
''' <summary>
''' One cell: its value, error text (Blad), per-cell colours and tooltip.
''' </summary>
Friend Class clsGridTabelaKomorka
  Inherits clsCloneDeep
  Friend Event aaeBeforeValueChanged()
  Private _aapValue As Object = Nothing
  Friend Property aapValue() As Object
    Get
      Return _aapValue
    End Get
    Set(ByVal value As Object)
      ' The event fires before the assignment, so handlers reading aapValue still see the old
      ' value.
      RaiseEvent aaeBeforeValueChanged()
      _aapValue = value
    End Set
  End Property
  Friend Blad As String = Nothing
  Friend BackColor1 As Color = Color.Transparent
  Friend BackColor2 As Color = Color.Transparent
  Friend Forecolor1 As Color = Color.Transparent
  Friend Forecolor2 As Color = Color.Transparent
  Friend [ReadOnly] As Boolean = False
  Friend ReadOnly FontStyl As ctrGridTabela.enuFontStyl = ctrGridTabela.enuFontStyl.BRAK
  Private _Tooltip As String = Nothing
  Friend Property aapTooltip() As String
    Get
      Return _Tooltip
    End Get
    Set(ByVal value As String)
      _Tooltip = value
    End Set
  End Property
  Friend Function aafIsBlad() As Boolean
    Return (Not IsNothing(Blad) AndAlso Blad.Trim.Length > 0)
  End Function
End Class
''' <summary>
''' Footer settings; each setter raises aaeDataChanged even when the new value equals the old one.
''' </summary>
Friend Class clsGridTabelaStopka

  Friend Event aaeDataChanged()
  Private _aapHeight As Integer = 24
  Friend Property aapHeight() As Integer
    Get
      Return _aapHeight
    End Get
    Set(ByVal value As Integer)
      _aapHeight = value
      RaiseEvent aaeDataChanged()
    End Set
  End Property
  Private _aapVisible As Boolean = False
  Friend Property aapVisible() As Boolean
    Get
      Return _aapVisible
    End Get
    Set(ByVal value As Boolean)
      _aapVisible = value
      RaiseEvent aaeDataChanged()
    End Set
  End Property

  Friend aapBackColor1 As Color = Color.WhiteSmoke
  Friend aapBackColor2 As Color = Color.LightGray
  Friend aapForeColor As Color = Color.Black
  Private _aapFont As Font = New Font("ARIAL", 12, FontStyle.Bold, GraphicsUnit.Pixel)
  Friend Property aapFont() As Font
    Get
      Return _aapFont
    End Get
    Set(ByVal value As Font)
      _aapFont = value
      RaiseEvent aaeDataChanged()
    End Set
  End Property

End Class
''' <summary>
''' Zero-based paging state. The current page stays within aapMin..aapMax, and aapMax is derived
''' from the record count and page size. Every effective change raises aaeDataChanged.
''' </summary>
Friend Class clsGridTabelaStronnicowanie
  Friend Event aaeDataChanged()
  Private _intMin As Integer = 0
  Private _intMax As Integer = _intMin
  Private _intBiezacaNumer As Integer = _intMin
  Friend ReadOnly Property aapMin() As Integer
    Get
      Return _intMin
    End Get
  End Property
  Friend Property aapMax() As Integer
    Get
      Return _intMax
    End Get
    Set(ByVal value As Integer)
      ' With paging disabled, any requested maximum is replaced by the minimum. A lowered maximum
      ' drags the current page down with it.
      If _mblnEnabled = False Then value = _intMin
      If value <> _intMax Then
        If value < _intMin Then Throw New Exception("clsDatagridStrony: Wartość maksymalna nie może być mniejsza niż wartość minimalna !!!")
        _intMax = value
        If _intBiezacaNumer > _intMax Then _intBiezacaNumer = _intMax
        RaiseEvent aaeDataChanged()
      End If
    End Set
  End Property
  Friend Property aapBiezacaNumer() As Integer
    Get
      Return _intBiezacaNumer
    End Get
    Set(ByVal value As Integer)
      ' With paging disabled, the page is forced to the minimum. Out-of-range values throw instead
      ' of being clamped.
      If _mblnEnabled = False Then value = _intMin
      If value <> _intBiezacaNumer Then
        If value < _intMin Then Throw New Exception("clsDatagridStrony: Bieżąca strona nie może być mniejsza niż wartość minimalna !!!")
        If value > _intMax Then Throw New Exception("clsDatagridStrony: Bieżąca strona nie może być większa niż wartość maksymalna !!!")
        _intBiezacaNumer = value
        RaiseEvent aaeDataChanged()
      End If
    End Set
  End Property
  ''' <summary>
  ''' Moves relative to the current page and clamps to the valid range instead of throwing. Example:
  ''' current page 2 with maximum 3 and offset +5 ends on 3. Positive offsets throw while disabled;
  ''' negative ones are allowed. The field is written directly, so the event fires even if clamping
  ''' leaves the page unchanged.
  ''' </summary>
  Friend Sub aafBiezacaOffset(ByVal intOffset As Integer)
    If _mblnEnabled = False AndAlso intOffset > 0 Then Throw New Exception("Niepoprawny parametr aafBiezacaOffset ponieważ stronnicowanie wyników jest zablokowane !!!")
    If intOffset = 0 Then Exit Sub
    _intBiezacaNumer = Math.Min(aapMax, Math.Max(aapMin, _intBiezacaNumer + intOffset))
    RaiseEvent aaeDataChanged()
  End Sub
  Private _intLRekordow As Integer = 0
  Friend Property aapLRekordow() As Integer
    Get
      Return _intLRekordow
    End Get
    Set(ByVal value As Integer)
      If value <> _intLRekordow Then
        ' Negative counts throw; an accepted count recomputes the maximum page and re-clamps the
        ' current page.
        If value < 0 Then Throw New Exception("clsDatagridStrony: niepoprawna (zbyt mała) wartość parametru aapLRekordow !!!")
        _intLRekordow = value
        aafCalculate()
        RaiseEvent aaeDataChanged()
      End If
    End Set
  End Property
  Private _intLRekNaStronie As Integer = 5
  Friend Property aapLRekNaStronie() As Integer
    Get
      ' While disabled, the getter reports Integer.MaxValue - 1 regardless of the stored size.
      ' While enabled, the setter accepts 1 to 500 and then recomputes.
      If _mblnEnabled = False Then Return Integer.MaxValue - 1
      Return _intLRekNaStronie
    End Get
    Set(ByVal value As Integer)
      If _mblnEnabled = False Then value = Integer.MaxValue - 1
      If value <> _intLRekNaStronie Then
        If value <= 0 Then Throw New Exception("clsDatagridStrony: niepoprawna (zbyt mała) wartość parametru aapLRekNaStronie !!!")
        If value > 500 Then Throw New Exception("clsDatagridStrony: niepoprawna (zbyt duża) wartość parametru aapLRekNaStronie !!!")
        _intLRekNaStronie = value
        aafCalculate()
        RaiseEvent aaeDataChanged()
      End If
    End Set
  End Property
  Private _mblnEnabled As Boolean = True
  Friend Property aapEnabled() As Boolean
    Get
      Return _mblnEnabled
    End Get
    Set(ByVal value As Boolean)
      ' Toggling does not call aafCalculate, so aapMax and the current page keep their values
      ' until the record count or page size changes.
      If _mblnEnabled <> value Then
        _mblnEnabled = value
        RaiseEvent aaeDataChanged()
      End If
    End Set
  End Property
  Friend Function aafVisible() As Boolean
    Return _mblnEnabled
  End Function
  ''' <summary>
  ''' The maximum page is Ceiling(records / page size) - 1, floored at 0. Example: 23 records at 5
  ''' per page gives Ceiling(4.6) - 1 = 4, and 0 records gives 0. The current page is reassigned
  ''' through its property, which raises its own event only when clamping changes it.
  ''' </summary>
  Private Sub aafCalculate()
    If _mblnEnabled = False Then
      _intMax = _intMin
      aapBiezacaNumer = _intMin
    Else
      _intMax = CInt(Math.Max(0, Math.Ceiling(aapLRekordow / _intLRekNaStronie) - 1))
      aapBiezacaNumer = Math.Min(aapMax, Math.Max(aapMin, _intBiezacaNumer))
    End If
  End Sub

End Class
''' <summary>
''' Ordered set of selected row indices. aafAdd keeps it ascending, so aafGetFirstSelection yields
''' the lowest selected index.
''' </summary>
Friend Class clsGridTabelaSelection
  Inherits CollectionBase

  Friend Enum enuTryb
    SingleSelection = 0
    MultiSelection = 1
  End Enum
  Friend Event aaeCollectionChanged()

  Private _aapTryb As enuTryb = enuTryb.SingleSelection
  Private Sub clsGridTabelaSelection_aaeCollectionChanged() Handles Me.aaeCollectionChanged

  End Sub
  Friend Property aapTryb() As enuTryb
    Get
      Return _aapTryb
    End Get
    Set(ByVal value As enuTryb)
      ' Changing the mode always clears the selection and raises aaeCollectionChanged, including
      ' during construction.
      _aapTryb = value
      Me.aafClear()
    End Set
  End Property
  Friend Sub New(ByVal objTryb As enuTryb)
    aapTryb = objTryb
  End Sub
  ''' <summary>
  ''' Negative indices are ignored and the function returns 0. Otherwise the index goes before the
  ''' first larger item and its position is returned. Example: [1, 4, 7] plus 5 gives [1, 4, 5, 7]
  ''' and returns 2. In single mode the list is emptied first, so the result is 0. An index already
  ''' present is added again after its equal.
  ''' </summary>
  Friend Function aafAdd(ByVal intIndex As Integer) As Integer
    If intIndex >= 0 Then
      If Me.aapTryb = enuTryb.SingleSelection Then List.Clear()

      Dim blnIns As Boolean = False
      Dim intI As Integer = 0
      For intI = 0 To List.Count - 1
        If Me.aapItem(intI) > intIndex Then
          List.Insert(intI, intIndex)
          aafAdd = intI
          blnIns = True
          Exit For
        End If
      Next 'intI

      If Not blnIns Then aafAdd = List.Add(intIndex)

      RaiseEvent aaeCollectionChanged()
    End If
  End Function
  ''' <summary>
  ''' Replaces the whole selection with one index; a negative index leaves it empty. The change
  ''' event is raised in both cases.
  ''' </summary>
  Friend Sub aafSet(ByVal intIndex As Integer)
    List.Clear()
    If intIndex >= 0 Then List.Add(intIndex)
    RaiseEvent aaeCollectionChanged()
  End Sub
  Friend Sub aafClear()
    List.Clear()
    RaiseEvent aaeCollectionChanged()
  End Sub
  ''' <summary>
  ''' Returns -1 when nothing is selected; aafInsert relies on this to treat no selection like row
  ''' 0.
  ''' </summary>
  Friend Function aafGetFirstSelection() As Integer
    aafGetFirstSelection = -1
    If List.Count > 0 Then aafGetFirstSelection = Me.aapItem(0)
  End Function
  Friend ReadOnly Property aapItem(ByVal index As Integer) As Integer
    Get
      Return CInt(List.Item(index))
    End Get
  End Property
  Friend Function aafExist(ByVal intIndex As Integer) As Boolean
    aafExist = False
    Dim intI As Integer = 0
    For intI = 0 To List.Count - 1
      If Me.aapItem(intI) = intIndex Then
        aafExist = True
        Exit For
      End If
    Next 'intI
  End Function
End Class
