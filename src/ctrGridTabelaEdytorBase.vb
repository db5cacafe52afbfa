''' <summary>
''' Klasa bazowa do wszelkiego rodzaju edytorów ctrDataGrid.
''' </summary>
''' <remarks>
''' DATA: kwietnień 2013 / grudzień 2013
''' </remarks>
Public Class ctrGridTabelaEdytorBase

#Region " DEFINICJE "

    ''' <summary>
    ''' Carries an edit result between the grid and an editor: Value is the edited value and
    ''' SelectedRow is the chosen row of the drop-down list, with -1 meaning no row is chosen.
    ''' </summary>
    <Serializable()>
    Public Class clsWynik
        Inherits clsCloneDeep
        Friend Value As Object = Nothing
        Friend SelectedRow As Integer = -1
        Friend Sub New(objValue As Object, intSelectedRow As Integer)
            Value = objValue
            SelectedRow = intSelectedRow
        End Sub
        Friend Sub New()

        End Sub
    End Class

    Public Enum enuTyp
        TextBox
        PasswordBox
        ComboBoxDropDown
        ComboBoxDropDownList
        TextBoxButton
        PictureBox
        PictureBoxText
        NumericUpDown
        FolderBrowserDialog
        FileBrowserDialog
    End Enum

#End Region

#Region " DEKLARACJE pół "

    'Dla potomnych
    Protected _aapWynik As New clsWynik(Nothing, -1)

    Protected _aapDropDownList As Boolean = False        'Dotyczy ctrDatagridEdytorComboBox - określa czy ComboBox ma być typu ComboBoxStyle.DropDownList.
    Protected _aapParentRect As Rectangle = Nothing      'Prostokąt z DGC na którym się stoi.

    Protected WithEvents _aapDatagridLista As ctrGridTabela = Nothing 'Lista wartości (dla ComboBoxy).
    ''' <summary>
    ''' Preferred size of the drop-down list; the derived editor's Load uses its height as one cap
    ''' on the editor height.
    ''' </summary>
    Protected _aapListaSize As Size = Nothing

    ''' <summary>
    ''' True selects the whole initial text when the editor loads; False puts the caret after the
    ''' last character with nothing selected.
    ''' </summary>
    Protected _aapSelect As Boolean = True
    ''' <summary>
    ''' Shadow depth in pixels: it is kept free at the right and bottom of child controls and is the
    ''' offset of the black fill painted under them.
    ''' </summary>
    Protected _aapCienOffset As Integer = 3

#End Region

#Region " Standard Windows Form [przenieś do Form]"

    Sub New()
        MyBase.New()

        InitializeComponent()

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Text = ""

        ' Pink is also the TransparencyKey, so every background pixel not covered by a child
        ' control or the painted shadow shows through, and the borderless form looks like a
        ' floating text box.
        Me.BackColor = Color.Pink
        Me.TransparencyKey = Me.BackColor

        Me.DoubleBuffered = True

        ' User painting with double buffering lets the derived Paint handler draw the shadow
        ' without flicker; Selectable lets the editor take focus.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

    End Sub

    ''' <summary>
    ''' Chains to Me.New first so the styling is in place before the fields are stored; objInit
    ''' replaces the default result and must not be Nothing, because the derived Load reads its
    ''' Value.
    ''' </summary>
    Sub New(ByVal rParent As Rectangle, ByRef dg As ctrGridTabela, ByVal sListaSize As Size, ByVal objInit As clsWynik, ByVal blnSelect As Boolean)
        Me.New()
        _aapParentRect = rParent
        _aapDatagridLista = dg
        _aapListaSize = sListaSize
        _aapWynik = objInit
        _aapSelect = blnSelect
    End Sub

#End Region

#Region " PROPERTIES "

    Friend Property aapWynik As clsWynik
        Get
            Return _aapWynik
        End Get
        Set(objValue As clsWynik)
            _aapWynik = objValue
        End Set
    End Property

#End Region

#Region " EVENTS "

    ''' <summary>
    ''' blnSaveDane is True when the edit should be committed (Enter, a list click, focus loss) and
    ''' False when it is cancelled (Escape).
    ''' </summary>
    Friend Event aaeEndEdit(ByVal objWynik As clsWynik, ByVal blnSaveDane As Boolean)
    ''' <summary>
    ''' Derived editors call this method because a Visual Basic event can be raised only from the
    ''' class that declares it.
    ''' </summary>
    Protected Sub aafEndEdit(ByVal objWynik As clsWynik, ByVal blnSaveDane As Boolean)
        RaiseEvent aaeEndEdit(objWynik, blnSaveDane)
    End Sub

#End Region

End Class
