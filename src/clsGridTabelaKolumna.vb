''' <summary>
''' Describes one grid column: its ID, header captions, SQL field names, format, widths, alignment,
''' colours, fonts, footer settings, filter text and sort settings. Most fields are ReadOnly, so
''' they are fixed by one of the two constructors, which differ only in whether a first-row caption
''' and its span are supplied. Only Width and Visible raise aaeDaneChanged, and only when the value
''' really changes. The column collection forwards that event as its own change notice. The footer,
''' filter and colour members change silently.
''' </summary>
Friend Class clsGridTabelaKolumna
    Inherits clsCloneDeep

    Friend Event aaeDaneChanged()

    Friend ReadOnly ID As Long = 0
    Friend ReadOnly Nazwa1 As String = "qqqq"
    ''' <summary>
    ''' These initial values never survive construction, because both constructors assign Nazwa1 and
    ''' aapNazwa1Span; the first constructor sets them to "" and 0.
    ''' </summary>
    Friend ReadOnly aapNazwa1Span As Integer = 2
    Friend ReadOnly Nazwa2 As String = ""
    Friend ToolTip As String = ""
    'Stopka
    Private _aapStopkaTresc As String = ""
    Private _aapStopkaSpan As Integer = 1
    Private _aapStopkaAlignment As ContentAlignment = ContentAlignment.MiddleRight
    Private _aapStopkaForeColor As Color = Color.Transparent

    Friend ReadOnly SqlPole As String = ""
    Friend ReadOnly SqlPoleSkrypt As String = "" 'aagElementySql
    Friend ReadOnly Format As String = ""
    ''' <summary>
    ''' Width goes through the Width property, so a change raises aaeDaneChanged. WidthMin, WidthMax
    ''' and WidthAuto are plain fields that the caller sets after construction, with no event.
    ''' </summary>
    Private _aapWidth As Integer = 50 'podawane przez klienta, nie zmieniany przez klase
    Friend WidthMin As Integer = 0 'podaje klienta zmieniane wewn w automatyczce
    Friend WidthMax As Integer = 0 'podaje klient nigdy zmieniane wewn przez klase
    Friend WidthAuto As Integer = 0 'podaje klient nigdy zmieniane wewn przez klase
    Friend ReadOnly Alignment As ContentAlignment = ContentAlignment.MiddleLeft
    Private _aapVisible As Boolean = True 'podaje klient nigdy zmieniany wewt przez klase
    Friend ReadOnly [ReadOnly] As Boolean = False
    Friend ReadOnly WartoscDomyslna As Object = Nothing
    'kolory
    Friend BackColor1 As System.Drawing.Color = Color.Transparent
    Friend BackColor2 As System.Drawing.Color = Color.Transparent
    Friend ForeColor1 As System.Drawing.Color = Color.Transparent
    Friend ForeColor2 As System.Drawing.Color = Color.Transparent
    'czcionki
    Friend ReadOnly FontStyl As ctrGridTabela.enuFontStyl = _
    ctrGridTabela.enuFontStyl.BRAK
    Friend ReadOnly FontRegular As Font = _
    New System.Drawing.Font("ARIAL", 12, FontStyle.Regular, GraphicsUnit.Pixel)
    Friend ReadOnly FontBold As Font = _
    New System.Drawing.Font("ARIAL", 12, FontStyle.Bold, GraphicsUnit.Pixel)
    Friend ReadOnly FontItalic As Font = _
    New System.Drawing.Font("ARIAL", 12, FontStyle.Italic, GraphicsUnit.Pixel)
    Friend ReadOnly FontBoldItalic As Font = _
    New System.Drawing.Font("ARIAL", 12, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Pixel)
    'filtrowanie
    Private _mstrFiltr As String = ""
    'sortowanie
    Private _aapSortowanie As clsSort = _
    New clsSort(clsSort.enuSortTyp.ZABLOKOWANE _
    , Integer.MaxValue - 1, 0)

    ''' <summary>
    ''' Builds a column that has no first-row caption: Nazwa1 becomes "" and the span becomes 0. The
    ''' Integer ID is widened into the Long field. Width and Visible are assigned through their
    ''' properties, and every other field is written directly.
    ''' </summary>
    Friend Sub New(ByVal intID As Integer, ByVal strNazwa2 As String _
                   , ByVal blnVisible As Boolean, ByVal blnReadOnly As Boolean _
                   , ByVal objSortowanie As clsSort, ByVal objWartoscDomyslna As Object _
                   , ByVal strFormat As String, ByVal intWidth As Integer _
                   , ByVal intFontStyl As ctrGridTabela.enuFontStyl _
                   , ByVal intAlignment As Drawing.ContentAlignment _
                   , ByVal brBackColor1 As System.Drawing.Color _
                   , ByVal brBackColor2 As System.Drawing.Color _
                   , ByVal brForeColor1 As System.Drawing.Color _
                   , ByVal brForeColor2 As System.Drawing.Color, _
                   Optional ByVal strToolTip As String = "")

        ID = intID
        Nazwa1 = ""
        aapNazwa1Span = 0
        Nazwa2 = strNazwa2
        Width = intWidth
        WartoscDomyslna = objWartoscDomyslna
        Format = strFormat
        FontStyl = intFontStyl
        Visible = blnVisible
        [ReadOnly] = blnReadOnly
        ' Writing the field directly skips the Nothing check in aapSortowanie, so a Nothing
        ' objSortowanie is stored as given.
        _aapSortowanie = objSortowanie
        Alignment = intAlignment
        BackColor1 = brBackColor1
        BackColor2 = brBackColor2
        ForeColor1 = brForeColor1
        ForeColor2 = brForeColor2
        ToolTip = strToolTip
        ' The name check runs only after all assignments. A name that is empty or only spaces
        ' throws, while a Nothing name fails earlier at Trim with a NullReferenceException.
        If strNazwa2.Trim.Length = 0 Then
            Throw New Exception("Nazwa kolumny nie może być pusta !!!")
        End If
    End Sub

    ''' <summary>
    ''' Same as the first constructor, but it also takes a first-row caption strNazwa1 and the
    ''' number of columns intNazwa1Span that the caption covers. It applies the same check on
    ''' Nazwa2.
    ''' </summary>
    Friend Sub New(ByVal intID As Long, ByVal strNazwa1 As String _
                   , ByVal intNazwa1Span As Integer, ByVal strNazwa2 As String _
                   , ByVal blnVisible As Boolean, ByVal blnReadOnly As Boolean _
                   , ByVal objSortowanie As clsSort, ByVal objWartoscDomyslna As Object _
                   , ByVal strFormat As String, ByVal intWidth As Integer _
                   , ByVal intFontStyl As ctrGridTabela.enuFontStyl _
                   , ByVal intAlignment As Drawing.ContentAlignment _
                   , ByVal brBackColor1 As System.Drawing.Color _
                   , ByVal brBackColor2 As System.Drawing.Color _
                   , ByVal brForeColor1 As System.Drawing.Color _
                   , ByVal brForeColor2 As System.Drawing.Color, _
                   Optional ByVal strToolTip As String = "")
        ID = intID
        Nazwa1 = strNazwa1
        aapNazwa1Span = intNazwa1Span
        Nazwa2 = strNazwa2
        Width = intWidth
        WartoscDomyslna = objWartoscDomyslna
        Format = strFormat
        FontStyl = intFontStyl
        Visible = blnVisible
        [ReadOnly] = blnReadOnly
        _aapSortowanie = objSortowanie
        Alignment = intAlignment
        BackColor1 = brBackColor1
        BackColor2 = brBackColor2
        ForeColor1 = brForeColor1
        ForeColor2 = brForeColor2
        ToolTip = strToolTip
        If strNazwa2.Trim.Length = 0 Then
            Throw New Exception("Nazwa kolumny nie może być pusta !!!")
        End If
    End Sub

#Region "Stopka"
    ''' <summary>
    ''' The footer properties only store values. They raise no event, so a caller that changes them
    ''' must trigger any redraw itself.
    ''' </summary>
    Friend Property aapStopkaTresc() As String
        Get
            Return _aapStopkaTresc
        End Get
        Set(ByVal Value As String)
            _aapStopkaTresc = Value
        End Set
    End Property

    Friend Property aapStopkaSpan() As Integer
        Get
            Return _aapStopkaSpan
        End Get
        Set(ByVal Value As Integer)
            _aapStopkaSpan = Value
        End Set
    End Property

    Friend Property aapStopkaAlignment() As ContentAlignment
        Get
            Return _aapStopkaAlignment
        End Get
        Set(ByVal Value As ContentAlignment)
            _aapStopkaAlignment = Value
        End Set
    End Property

    Friend Property aapStopkaForeColor() As Color
        Get
            Return _aapStopkaForeColor
        End Get
        Set(ByVal Value As Color)
            _aapStopkaForeColor = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The comparison means that assigning the current width again, for example 50 to a column
    ''' already 50 wide, raises nothing. Only a real change such as 50 to 80 notifies the
    ''' collection.
    ''' </summary>
    Friend Property Width() As Integer
        Get
            Return _aapWidth
        End Get
        Set(ByVal Value As Integer)
            'nie dopuszczenie do wartości niezmienionych
            If (_aapWidth <> Value) Then
                _aapWidth = Value
                RaiseEvent aaeDaneChanged()
            End If
        End Set
    End Property

    Friend Property Visible() As Boolean
        Get
            Return _aapVisible
        End Get
        Set(ByVal Value As Boolean)
            'nie dopuszczenie do wartości niezmienionych
            If (_aapVisible <> Value) Then
                _aapVisible = Value
                RaiseEvent aaeDaneChanged()
            End If
        End Set
    End Property

    Friend Property aapFiltr() As String
        Get
            Return _mstrFiltr
        End Get
        Set(ByVal Value As String)
            _mstrFiltr = Value
        End Set
    End Property

    ''' <summary>
    ''' Later assignments must supply a sort object. Nothing is refused with an exception naming
    ''' this class, and the stored value stays unchanged.
    ''' </summary>
    Friend Property aapSortowanie() As clsSort
        Get
            Return _aapSortowanie
        End Get
        Set(ByVal Value As clsSort)
            'gdy pusto komikat
            If IsNothing(Value) Then
                Throw New Exception(Me.GetType.Name _
                    & ": Sortowanie nie może mieć wartości NOTHING !!!")
            Else
                _aapSortowanie = Value
            End If
        End Set
    End Property
End Class
