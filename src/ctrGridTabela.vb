' Owner-drawn grid control. It lays out a title band, an optional filter band, a two-level column
' header, the scrolled rows and a footer, and draws them through one paint routine, either to the
' screen or to a PDF graphics wrapper for printing. The mouse, tooltip and keyboard handlers
' repeat the same top-to-bottom layout arithmetic to find the band, row and column under a point.
' They then move the row and column selection, open a modal filter dialog, cycle column sorting or
' open a cell editor. Every edit ends in one handler that formats and stores the value and may
' append a blank row. The host can override colours, fonts, tooltips, keys, removals and edits
' through ByRef event arguments, and nothing is painted or laid out until the Load event sets the
' initialization flag.
Option Explicit On

Imports System.ComponentModel




''' <summary>Kontrolka implementująca datagrid (podobna do powszechnie znierny)</summary>
Partial Public Class ctrGridTabela
    Inherits UserControl

    ''' <summary>
    ''' Font style picked for each painted cell. BRAK means no preference, so the row painter falls
    ''' back from cell to column to row to row collection in that order, and uses REGULAR when all
    ''' of them are BRAK. The chosen value then selects one of the column's four fonts.
    ''' </summary>
    Friend Enum enuFontStyl
        BRAK
        REGULAR
        BOLD
        ITALIC
        BOLDITALIC
    End Enum

    ''' <summary>
    ''' Result of a hit test: the band a point lies in. It travels with ByRef row and column
    ''' indexes, which the hit test fills only for the parts it could resolve.
    ''' </summary>
    Friend Enum enuDatagridElemment
        Brak
        Naglowek
        NaglowekFiltr
        NaglowekKolumny
        NaglowekWiersza
        Komorka
    End Enum

    ''' <summary>
    ''' Input kind fed to the core click routine. The event handlers map the left, middle and right
    ''' buttons to L, S and R, single clicks to 1 and double clicks to 2. Enter is used when Return
    ''' or a typed character asks to edit the selected cell; in that case the selection, not the
    ''' point's x position, decides which cell is edited.
    ''' </summary>
    Private Enum enumMyszKlawisz
        L1Click
        L2Click
        S1Click
        S2Click
        R1Click
        R2Click
        Enter
    End Enum
#Region " Dane prywatne "
    ''' <summary>
    ''' Layout and data objects for each band. WithEvents lets the control react to the change
    ''' events it handles: title changes re-run the size handler, column changes recompute the
    ''' horizontal scrollbar, filter events clear filters or toggle the filter control, and row
    ''' events are either forwarded to the host or bring the selection into view.
    ''' </summary>
    Private WithEvents _aapNaglowek As New clsGridTabelaNaglowek
    Private WithEvents _aapFiltr As clsGridTabelaFiltr = Nothing
    Private WithEvents _aapNaglowekKolumn As New clsGridTabelaNaglowekKolumn
    Private WithEvents _aapNaglowekWierszy As New clsDataGridNaglowekWierszy
    Private WithEvents _aapKolumny As New clsGridTabelaKolumny
    ''' <summary>
    ''' The row collection is built with a reference to this control. Its aapSelectedIndex object
    ''' holds the multi-row selection that painting, click handling and key navigation all read
    ''' through aafGetFirstSelection.
    ''' </summary>
    Friend WithEvents _aapWiersze As New clsGridTabelaWiersze(Me)
    Private WithEvents _aapStopka As New clsGridTabelaStopka

    ''' <summary>
    ''' Set only in the Load handler; every band painter, the main paint routine and the size-change
    ''' handler return at once while it is False. The helper declared next, _aapGridTabelaMouseDown,
    ''' holds the column-resize drag state that MouseDown, MouseMove, MouseUp, MouseClick and the
    ''' paint routine's guide lines all share.
    ''' </summary>
    Private _aapInitOK As Boolean = False 'sygnalizuje fakt inicjalizacji kontrolki
                                          'true - kontrolka inicjalizowana
                                          'false - kontrolka nieinicjalizowana
    Private _aapGridTabelaMouseDown As New clsGridTabelaMouseDown
    ''' <summary>
    ''' Exists only while aafNaglowekFiltrBeginEdit shows it as a modal dialog; it is disposed and
    ''' set back to Nothing as soon as the dialog returns.
    ''' </summary>
    Private WithEvents _aapGridTabelaFiltrEdytor As ctrDatagridFiltrEdytor
    ''' <summary>
    ''' Cell editor currently open, or Nothing. Each new click first ends it without saving. The
    ''' end-edit handler closes it and clears the field, and that handler does nothing while the
    ''' field is Nothing.
    ''' </summary>
    Private WithEvents _aapGridTabelaEdytor As ctrGridTabelaEdytorBase
    ''' <summary>
    ''' Paging state created in the constructor. Painting disables it whenever the title band is
    ''' hidden, and its change event is passed on to the host as aaeStronaChanged.
    ''' </summary>
    Private WithEvents _Stronnicowanie As clsGridTabelaStronnicowanie
    ''' <summary>
    ''' Assigned by the host. While it is set, its mouse-move event is answered by
    ''' aafToolTipOnMouseMove, which fills in the tooltip for the element under the pointer.
    ''' </summary>
    Private WithEvents _aapToolTip As ctrToolTipNew
    ''' <summary>
    ''' Starts True, so editing, adding, removing and pasting rows stay off until the host clears
    ''' it. While it is set, a cut only copies rows to the internal list, and dragging over row
    ''' headers extends the selection.
    ''' </summary>
    Private _aapReadOnly As Boolean = True
    ''' <summary>
    ''' Pen for the line under every row, the line under the column header and the footer's top and
    ''' bottom borders.
    ''' </summary>
    Private _aapTabelaPioro As New Pen(Color.Gray, 1)
    Friend ReadOnly aapKolorDisabled As Color = _
        System.Drawing.Color.FromArgb(255, 230, 230, 230)
    ''' <summary>
    ''' Font for the "..." caption on an editable cell's button. GraphicsUnit.Pixel makes the size
    ''' 10 device pixels rather than points.
    ''' </summary>
    Private _aapFontKomorkaKlawisz As New Font("ARIAL", 10, FontStyle.Bold, GraphicsUnit.Pixel)


    Private WithEvents _mnuMenu As ContextMenuStrip = Nothing
    Private WithEvents _mnuMenuCut As ToolStripMenuItem = Nothing
    Private WithEvents _mnuMenuCopy As ToolStripMenuItem = Nothing
    Private WithEvents _mnuMenuPaste As ToolStripMenuItem = Nothing

    ''' <summary>
    ''' Internal clipboard shared by aafCut, aafCopy and aafPaste. It holds row objects taken from
    ''' the row collection and is cleared at the start of every cut or copy that has a selection.
    ''' </summary>
    Private _aapSchowek As New ArrayList
#End Region
#Region " Dane dostępne "
    ''' <summary>Dostęp do nagłowka podstawowego tabeli (tytuł tabeli) - odczyt</summary>
    Friend ReadOnly Property aapNaglowek() As clsGridTabelaNaglowek
        Get
            Return _aapNaglowek
        End Get
    End Property
    ''' <summary>Dostęp do nagłówka filtru kolumn tabeli - odczyt</summary>
    Friend ReadOnly Property aapFiltr() As clsGridTabelaFiltr
        Get
            Return _aapFiltr
        End Get
    End Property
    ''' <summary>Dostęp do nagłówka kolumn tabeli - odczyt</summary>
    Friend ReadOnly Property aapNaglowekKolumn() As clsGridTabelaNaglowekKolumn
        Get
            Return _aapNaglowekKolumn
        End Get
    End Property
    ''' <summary>Dostęp do nagłówka wierszy tabeli - odczyt</summary>
    Friend ReadOnly Property aapNaglowekWierszy() As clsDataGridNaglowekWierszy
        Get
            Return _aapNaglowekWierszy
        End Get
    End Property
    ''' <summary>Dostęp do kolumn tabeli - odczyt</summary>
    Friend ReadOnly Property aapKolumny() As clsGridTabelaKolumny
        Get
            Return _aapKolumny
        End Get
    End Property
    ''' <summary>Dostęp do wierszy tabeli - odczyt</summary>
    Friend ReadOnly Property aapWiersze() As clsGridTabelaWiersze
        Get
            Return _aapWiersze
        End Get
    End Property
    ''' <summary>Dostęp do stopki tabeli - odczyt</summary>
    Friend ReadOnly Property aapStopka() As clsGridTabelaStopka
        Get
            Return _aapStopka
        End Get
    End Property


    ''' <summary>Objekt obsługujący przełączanie pomiędzy stronami - odczyt</summary>
    Friend ReadOnly Property aapStronnicowanie() As clsGridTabelaStronnicowanie
        Get
            Return _Stronnicowanie
        End Get
    End Property


    ''' <summary>Tooltip kontrolki - odczyt/zapis</summary>
    Friend Property aapToolTip() As ctrToolTipNew
        Get
            Return _aapToolTip
        End Get
        Set(ByVal Value As ctrToolTipNew)
            _aapToolTip = Value
        End Set
    End Property
    ''' <summary>Tab tylko do odczytu - domyślnie true</summary>
    Friend Property aapReadOnly() As Boolean
        Get
            Return _aapReadOnly
        End Get
        Set(ByVal Value As Boolean)
            _aapReadOnly = Value
            Call aafWierszeAllowAddNewChanged()
        End Set
    End Property


    ''' <summary>Obszar danych tabeli</summary>
    Default Friend ReadOnly Property aapBodySize(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, ByVal rParent As Rectangle) As Rectangle
        Get
            ' Default property: indexing the control with a paint target and a parent rectangle
            ' gives the area left for data cells once the row header, title band, column header
            ' and both scrollbars are cut away. Example: a parent of (0,0,400,300) with a row
            ' header 20 wide, a title 24 high, a column header 30 high, a vertical scrollbar 17
            ' wide and the horizontal one hidden gives (20,54,363,246). The filter band and the
            ' footer are not subtracted.
            Dim r As Rectangle

            r = New Rectangle(rParent.Left + IIf(_aapNaglowekWierszy.aapVisible = True, _aapNaglowekWierszy.aapWidth, 0), _
                              rParent.Top + IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0) + _
                                            IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0), _
                             rParent.Width - IIf(_aapNaglowekWierszy.aapVisible = True, _aapNaglowekWierszy.aapWidth, 0) - _
                                             IIf(scr1Wiersz.Visible = True, scr1Wiersz.Width, 0), _
                             rParent.Height - IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0) - _
                                              IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0) - _
                                              IIf(scr1Kolumna.Visible = True, scr1Kolumna.Height, 0))
            Return r
        End Get
    End Property
#End Region

#Region " Eventy "
    ''' <summary>Pozwala na modyfikację informacji o parametrze - odwrócenie tabeli, kolorowanie, cośtam="</summary>
    Friend Event aaePodajKomorke(ByVal intWiersz As Integer, ByVal intKolumna As Integer, _
                                 ByRef objDatagridKomorka As clsGridTabelaKomorka, _
                                 ByRef Alignment As ContentAlignment)
    ''' <summary>
    ''' Raised once for each painted row, before its background is filled. The host may replace
    ''' BackBrush, which is also passed to aaeAfterPaintRow, or set blnHandled to skip the fill. The
    ''' intKolumna argument is the row painter's column counter, which stays 0 there.
    ''' </summary>
    Friend Event aaePaintRow(ByRef g As Graphics, ByVal intWiersz As Integer, ByVal intKolumna As Integer, _
                             ByVal r As Rectangle, ByRef BackBrush As Brush, ByRef blnHandled As Boolean)
    ''' <summary>
    ''' Raised after a row's cells and bottom line are drawn. It passes the same wrapper used for
    ''' screen and PDF output, so the host can draw over the finished row.
    ''' </summary>
    Friend Event aaeAfterPaintRow(ByRef g As clsPdfFromNetGraphics, _
                                  ByVal intWiersz As Integer, _
                                  ByVal r As Rectangle, _
                                  ByVal brBackBrush As Brush)
    ''' <summary>
    ''' Raised for each visible cell, after aaePodajKomorke has let the host swap the cell object
    ''' and its alignment. The host may change the fore and back brushes, the font style and the
    ''' alignment. Setting blnHandled skips the extra back fill, the value and the cell button, but
    ''' the red error frame is still drawn.
    ''' </summary>
    Friend Event aaePaintCell(ByRef g As Graphics, ByVal intWiersz As Integer, ByVal intKolumna As Integer, _
                              ByVal objDatagridKomorka As clsGridTabelaKomorka, _
                              ByVal r As Rectangle, _
                              ByRef ForeBrush As Brush, _
                              ByRef BackBrush As Brush, _
                              ByRef FontStyle As enuFontStyl, _
                              ByRef Alignment As ContentAlignment, ByRef blnHandled As Boolean)
    ''' <summary>
    ''' Receives the first selected row, or -1 when nothing is selected, after the vertical
    ''' scrollbar has been brought to the selection.
    ''' </summary>
    Friend Event aaeSelectedRowChanged(ByVal intWiersz As Integer)
    Friend Event aaeBeforeWierszAdd(ByRef objWiersz As clsGridTabelaWiersz)
    ''' <summary>
    ''' Raised by the Delete and minus keys for a non-empty row, and also forwarded from the row
    ''' collection. The host can rewrite the question in strKomunikat. Setting blnHandled makes the
    ''' key path skip the question and leave the row in place.
    ''' </summary>
    Friend Event aaeBeforeWierszRemove(ByVal intWiersz As Integer, _
                                       ByRef strKomunikat As String, _
                                       ByRef blnHandled As Boolean)
    Friend Event aaeAfterWierszRemove()
    ''' <summary>
    ''' Raised when a double left click lands anywhere inside a painted row, before the editor logic
    ''' runs.
    ''' </summary>
    Friend Event aaeOnWierszDblClick(ByVal intWiersz As Integer)
    ''' <summary>
    ''' Raised on a single left click inside a cell. Setting blnHandled to True stops the cell's
    ''' "..." button from opening the editor for that click, although the selection still moves.
    ''' </summary>
    Friend Event aaeOnKomorkaMouseClick(ByVal intWiersz As Integer, ByVal intKolumna As Integer, ByRef blnHandled As Boolean)
    ''' <summary>
    ''' Raised last in click processing, only for single left clicks that hit a cell, after the
    ''' selection has changed and any editor has been opened.
    ''' </summary>
    Friend Event aaeAfterKomorkaMouseClick(ByVal intWiersz As Integer, ByVal intKolumna As Integer)
    ''' <summary>
    ''' Raised before an editor opens. objKomorkaDane starts as the typed character or the cell's
    ''' value, and the host may supply a ctrGridTabela and a size that are handed to the editor.
    ''' With blnHandled set, the editor is not shown and blnSaveDane alone decides whether
    ''' objKomorkaDane is stored. rKomorka is in screen coordinates.
    ''' </summary>
    Friend Event aaeBeforeKomorkaEdycja(ByVal intWiersz As Integer, _
                                        ByVal intKolumna As Integer, _
                                        ByRef objKomorkaDane As Object, _
                                        ByRef dg As ctrGridTabela, _
                                        ByRef sLista As Size, _
                                        ByVal rKomorka As Rectangle, _
                                        ByRef blnSaveDane As Boolean, _
                                        ByRef blnHandled As Boolean)
    ''' <summary>
    ''' Raised only when an edit ends with saving requested. The host may change the result, or
    ''' clear blnSaveDane to drop the value.
    ''' </summary>
    Friend Event aaeAfterKomorkaEdycja(ByVal intWiersz As Integer, _
                                       ByVal intKolumna As Integer, _
                                       ByRef Wynik As ctrGridTabelaEdytorBase.clsWynik, _
                                       ByRef blnSaveDane As Boolean)


    Friend Event aaeStronaChanged()
    ''' <summary>
    ''' Raised after a column-header click has changed a column's sort type and priority.
    ''' </summary>
    Friend Event aaeReloadDataNeeded()
    ''' <summary>
    ''' Raised first for every command key. If the host sets blnProcessCmdKey, the control skips its
    ''' own key handling and reports the key as processed.
    ''' </summary>
    Friend Event aaeProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys, ByRef blnProcessCmdKey As Boolean)
    ''' <summary>
    ''' Last chance for the host to change the tooltip built for the element under the pointer; the
    ''' item's type and texts are read back after the event.
    ''' </summary>
    Friend Event aaeToolTipMouseMove(ByVal sender As Control, _
                                     ByVal intDatagridElement As enuDatagridElemment, _
                                     ByVal intWiersz As Integer, _
                                     ByVal intKolumna As Integer, _
                                     ByVal objToolTip As clsTooltipItem)
#End Region

#Region " Public "
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        DoubleBuffered = True

        ' Double buffering, together with UserPaint and AllPaintingInWmPaint, lets the Paint
        ' handler draw the whole grid itself in one buffered pass. Selectable lets the control
        ' take focus for keyboard navigation.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        Me.SetStyle(ControlStyles.StandardClick, True)

        ' Add any initialization after the InitializeComponent() call.
        _Stronnicowanie = New clsGridTabelaStronnicowanie
        ' The filter object is created after InitializeComponent because it is handed straight to
        ' ctrDataGridFiltr, a child control that InitializeComponent creates.
        _aapFiltr = New clsGridTabelaFiltr
        Me.ctrDataGridFiltr.aapDane = aapFiltr

        Call aafAddNewWiersz(False)
    End Sub
    ''' <summary>Funkcja czyszczący kolorowanie wierszy</summary>
    Friend Sub aafBladClear()
        Dim rw As Integer

        ' Calls each row's own aafBladClear for every row in the collection; painting and tooltips
        ' read the cells' error state afterwards.
        For rw = 0 To _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
            _aapWiersze.Item(rw).aafBladClear()
        Next
    End Sub

    ''' <summary>Funkcja zwracająca ilość wierszy posiadających minimum 1 błąd</summary>
    Friend Function aafBladRowCount() As Integer
        ' Counts rows, not errors: a row with three errors adds one to the result.
        Dim intReturn As Integer
        Dim rw As Integer

        intReturn = 0

        For rw = 0 To aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
            If _aapWiersze.Item(rw).aafBladCount > 0 Then
                intReturn += 1
            End If
        Next
        Return intReturn
    End Function

    ''' <summary>wycięcie zaznaczonego wiersza dp schowka</summary>
    Friend Sub aafCut()
        Dim v As clsGridTabelaWiersz
        ' Without permission to remove rows nothing happens, not even a copy to the internal list.
        If aapWiersze.aapAllowRemove = False Then Exit Sub

        If _aapWiersze.aapSelectedIndex.Count = 0 Then
            Call MessageBox.Show("Wybierz wiersz do wycięcia !", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        _aapSchowek.Clear()

        Dim rw As Integer
        ' Walks the selection from its last entry to its first, so the internal list holds the
        ' rows in reverse selection order. aafPaste later reads the list front to back.
        For rw = _aapWiersze.aapSelectedIndex.Count - 1 To 0 Step -1
            v = _aapWiersze.Item(_aapWiersze.aapSelectedIndex(rw))
            _aapSchowek.Add(v)
            ' In a read-only grid the row stays where it is, so the cut behaves like a copy.
            If aapReadOnly = False AndAlso _aapWiersze.aapAllowRemove = True Then
                _aapWiersze.RemoveAt(_aapWiersze.aapSelectedIndex(rw))
            End If
        Next

        ' Repaint so the removed rows disappear and the selection marker is redrawn.
        Call Me.Refresh()

    End Sub

    ''' <summary>kopiowanie zaznaczonego wiersza do schowka</summary>
    Friend Sub aafCopy()
        Dim v As clsGridTabelaWiersz

        If _aapWiersze.aapSelectedIndex.Count = 0 Then
            Call MessageBox.Show("Wybierz wiersz do skopiowania !", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        _aapSchowek.Clear()
        Dim rw As Integer
        ' Same reverse walk as in aafCut, so a cut and a copy leave the list in the same order.
        For rw = _aapWiersze.aapSelectedIndex.Count - 1 To 0 Step -1
            v = _aapWiersze.Item(_aapWiersze.aapSelectedIndex(rw))
            _aapSchowek.Add(v)
        Next
        Call Me.Refresh()
    End Sub
    ''' <summary>wklejenie wierszy ze schowka</summary>
    Friend Sub aafPaste()
        Dim intWierszSchowekNew As Integer
        Dim objWierszSchowek As clsGridTabelaWiersz
        Dim objWierszNew As clsGridTabelaWiersz
        Dim intSelectedIndex As Integer
        Dim cl As Integer

        ' Paste needs the row collection to allow new rows and, further down, an editable grid
        ' that also allows removal. Otherwise it returns without a message.
        If _aapWiersze.aapAllowAddNew = False Then Exit Sub


        If _aapSchowek.Count = 0 Then
            MessageBox.Show("Schowek jest pusty !", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        If aapReadOnly = False AndAlso _aapWiersze.aapAllowRemove = True Then

            'jesli jest cos zaznaczone to pobieram indeks
            intSelectedIndex = 0
            ' The first selected row serves as the reference index; with no selection it stays 0.
            If _aapWiersze.aapSelectedIndex.Count > 0 Then
                intSelectedIndex = _aapWiersze.aapSelectedIndex(0)
            End If

            'wklejam zawartość schowka
            intWierszSchowekNew = 0
            For intWierszSchowekNew = 0 To _aapSchowek.Count - 1
                objWierszSchowek = CType(_aapSchowek.Item(intWierszSchowekNew), clsGridTabelaWiersz)

                objWierszNew = Nothing
                ' With no selection, or with the last row selected, a filled last row gets a new
                ' row appended and the reference index moves down one, while an empty last row
                ' leads to aafInsert(0). Any other selection also uses aafInsert(0).
                If _aapWiersze.aapSelectedIndex.Count = 0 OrElse _
                   _aapWiersze.aapSelectedIndex(0) = _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1 Then

                    If _aapWiersze.Item(_aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1).aapIsEmpty = True Then
                        objWierszNew = _aapWiersze.aafInsert(0)
                    Else
                        objWierszNew = _aapWiersze.aafAdd()
                        intSelectedIndex += 1
                    End If
                Else
                    objWierszNew = _aapWiersze.aafInsert(0)
                End If


                If IsNothing(objWierszNew) = False Then
                    ' Values are copied by cell index up to the new row's upper bound, so each
                    ' clipboard row must have at least as many cells as the new row.
                    For cl = 0 To objWierszNew.aapKomorki.GetUpperBound(0)
                        objWierszNew.aapKomorki(cl).aapValue = objWierszSchowek.aapKomorki(cl).aapValue
                    Next cl
                End If
            Next intWierszSchowekNew

            ' Paste ends with a single selection at the reference index, which moved down once for
            ' each appended row.
            Call _aapWiersze.aapSelectedIndex.aafSet(intSelectedIndex)
            Call Me.Refresh()

        End If
    End Sub

#End Region

#Region " Events "

#Region " - Events - Pozostałe - "
    Private Sub ctrGridTabela_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Repaint so the selected editable cell switches to the colour the row painter uses when
        ' Me.Focused is False.
        Call Me.Refresh()
    End Sub
    Friend Sub aafMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        If scr1Wiersz.Visible = True Then
            Dim intWiersz As Integer = scr1Wiersz.Value

            ' One wheel notch (delta 120) moves one row: delta 120 lowers the value by 1 and delta
            ' -240 raises it by 2, clamped to 0..Maximum. Nothing happens while the vertical
            ' scrollbar is hidden, and the grid repaints only if the value changed.
            scr1Wiersz.Value = Math.Min(scr1Wiersz.Maximum, Math.Max(0, scr1Wiersz.Value - e.Delta \ 120))
            If intWiersz <> scr1Wiersz.Value Then
                Call Me.Refresh()
            End If
        End If
    End Sub

    ''' <summary>wydruk do PDF</summary>
    ''' <param name="g">Referencja do grafiki wydruku</param>
    ''' <param name="rParent">Prostokąt w granicach którego utwożony ma być datagrid</param>
    Friend Sub aafPrint(ByRef g As clsPdfFromNetGraphics, _
                        ByVal rParent As Rectangle)
        ' Printing runs the shared paint routine in printer mode: the grey background fill and the
        ' title's progress bar are skipped, and the title gets today's date on the right. It still
        ' paints nothing before the control has loaded.
        Call Me.aafPaint(clsPdfFromNetGraphics.enuPaintUrzadzenie.Drukarka, g, rParent)
    End Sub

    Friend Sub aafAddNewWiersz(ByVal blnZachowajWierszIdx As Object)


        ' A blank row is added only when the grid is editable, adding is allowed and the first
        ' selected row is the last row.
        If aapReadOnly = True OrElse _
           _aapWiersze.aapAllowAddNew = False OrElse _
           _aapWiersze.aapSelectedIndex.aafGetFirstSelection <> _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1 Then Exit Sub

        ' If that last row is already empty nothing is added, so repeated Down presses on the last
        ' row never stack blank rows.
        If _aapWiersze.aapSelectedIndex.aafGetFirstSelection >= 0 AndAlso _
        _aapWiersze.Item(_aapWiersze.aapSelectedIndex.aafGetFirstSelection).aapIsEmpty = True Then Exit Sub


        Dim objWiersz As clsGridTabelaWiersz

        objWiersz = _aapWiersze.aafAdd()
        ' Passing True for blnZachowajWierszIdx keeps the current selection, as at the end of an
        ' edit; False moves the selection to the new row, as for the Down key. The parameter is
        ' typed Object and is combined with Not through late binding.
        If Not blnZachowajWierszIdx AndAlso _
        IsNothing(objWiersz) = False Then
            _aapWiersze.aapSelectedIndex.aafSet(_aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1)
        End If
        Call Me.Refresh()
    End Sub

    Private Sub aafLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.Selectable, True)
        ' From this point on, the paint and size handlers do their work; until now they returned
        ' immediately.
        _aapInitOK = True
    End Sub

    Private Sub aafWierszeAllowAddNewChanged() Handles _aapWiersze.aaeAllowAddNewChanged
    End Sub

    Private Sub aafToolTipOnMouseMove(ByVal sender As System.Windows.Forms.Control, _
                                      ByVal ptMysz As System.Drawing.Point, _
                                      ByRef intTyp As clsTooltipItem.enuTyp, _
                                      ByRef strNaglowek As String, _
                                      ByRef strTresc As String, _
                                      ByRef rObszar As System.Drawing.Rectangle, _
                                      ByRef blnAutoResize As Boolean) Handles _aapToolTip.aaeOnMouseMove
        Dim intWiersz As Integer
        Dim intKolumna As Integer
        Dim enumTyp As enuDatagridElemment
        Dim objToolTip As clsTooltipItem

        ' The tooltip supplies the pointer in screen coordinates, so it is converted to client
        ' coordinates first. The early returns leave the ByRef tooltip values exactly as the
        ' caller passed them.
        ptMysz = PointToClient(ptMysz)

        If sender Is Me = False Then Return
        If Me.ClientRectangle.Contains(ptMysz) = False Then Return

        ' -1 means "no row" or "no column"; the hit test overwrites these only on a hit.
        intWiersz = -1
        intKolumna = -1

        ' Default item with type Brak and empty texts. Bands without their own case, such as the
        ' title and filter bands, keep it unless the host changes it.
        objToolTip = New clsTooltipItem(Me, Nothing, clsTooltipItem.enuTyp.Brak, "", "")

        enumTyp = aafElementFromPoint(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, _
                                      Me.ClientRectangle, _
                                      ptMysz, _
                                      intWiersz, _
                                      intKolumna)

        Select Case enumTyp
            Case enuDatagridElemment.Brak
                'nic specjalnego
            Case enuDatagridElemment.Naglowek
                'nic specjalnego

            Case enuDatagridElemment.NaglowekFiltr

            Case enuDatagridElemment.NaglowekKolumny
                ' Column-header tooltip: the column's lower caption becomes the heading and its
                ' ToolTip the text.
                If intKolumna >= 0 Then
                    objToolTip.aapTyp = clsTooltipItem.enuTyp.Informacja
                    objToolTip.aapNaglowek = Me.aapKolumny.Item(intKolumna).Nazwa2
                    objToolTip.aapTresc = _aapKolumny.Item(intKolumna).ToolTip
                End If
            Case enuDatagridElemment.NaglowekWiersza
                ' The row-header tooltip appears only for rows with at least one error, and it
                ' reports how many.
                If intWiersz >= 0 AndAlso aapWiersze.Item(intWiersz).aafBladCount > 0 Then
                    objToolTip.aapTyp = clsTooltipItem.enuTyp.Blad
                    objToolTip.aapNaglowek = "BŁĄD"
                    objToolTip.aapTresc = "Liczba błędów w wierszu: " & aapWiersze.Item(intWiersz).aafBladCount & "." & vbCrLf & "Sprawdź komórki oznaczone kolorem czerwonym ..."
                End If
            Case enuDatagridElemment.Komorka
                If intKolumna >= 0 AndAlso intWiersz >= 0 Then
                    ' Cell tooltip precedence: the cell's error text comes first; otherwise the
                    ' cell's own tooltip if it is not blank, and failing that the column's
                    ' ToolTip.
                    If _aapWiersze.Item(intWiersz).aapKomorki(intKolumna).aafIsBlad = True Then
                        objToolTip.aapTyp = clsTooltipItem.enuTyp.Blad
                        objToolTip.aapNaglowek = "BŁĄD"
                        objToolTip.aapTresc = _aapWiersze.Item(intWiersz).aapKomorki(intKolumna).Blad
                    Else
                        objToolTip.aapNaglowek = Me.aapKolumny.Item(intKolumna).Nazwa2
                        If IsNothing(aapWiersze.Item(intWiersz).aapKomorki(intKolumna).aapTooltip) = False AndAlso _
                           aapWiersze.Item(intWiersz).aapKomorki(intKolumna).aapTooltip.Trim.Length > 0 Then
                            objToolTip.aapTresc = aapWiersze.Item(intWiersz).aapKomorki(intKolumna).aapTooltip
                        Else
                            objToolTip.aapTresc = _aapKolumny.Item(intKolumna).ToolTip
                        End If
                    End If
                End If
        End Select

        'strona użytkownika
        RaiseEvent aaeToolTipMouseMove(Me, enumTyp, intWiersz, intKolumna, objToolTip)

        'właściwości tooltipa mogły być zmodyfikowane przez użytkownika
        intTyp = objToolTip.aapTyp
        ' Values are copied back into the ByRef arguments after the host event, so the host's
        ' changes win; rObszar and blnAutoResize go back as they were received.
        strNaglowek = objToolTip.aapNaglowek
        strTresc = objToolTip.aapTresc
    End Sub
    ''' <summary>
    ''' Hit test that retraces the paint layout from the top: title band, filter band, column-header
    ''' band, then the visible rows, each band offset by the heights of the ones above it. It
    ''' returns the band and writes intWiersz and intKolumna only where it can resolve them; the
    ''' bands that carry columns report row 0. Callers must initialise the ByRef indexes themselves,
    ''' since a miss leaves them untouched.
    ''' </summary>
    Private Function aafElementFromPoint(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                                         ByVal rParent As Rectangle, _
                                         ByVal pt As Point, _
                                         ByRef intWiersz As Integer, _
                                         ByRef intKolumna As Integer _
                                         ) As enuDatagridElemment
        Dim yTop As Integer
        Dim intWierszTmp As Integer
        Dim intKolumnaTmp As Integer
        Dim enumTyp As enuDatagridElemment = enuDatagridElemment.Brak
        Dim xLeft As Integer
        Dim rHeaderTitle As Rectangle
        Dim rHeaderFilter As Rectangle
        Dim rHeaderColumn As Rectangle
        Dim rHeaderColumnRECT1 As Rectangle
        Dim rHeaderColumnRECT2 As Rectangle
        Dim rWiersz As Rectangle
        Dim rWierszNaglowek As Rectangle
        Dim rWierszKomorka As Rectangle

        yTop = rParent.Top
        xLeft = rParent.Left
        intWierszTmp = 0
        intKolumnaTmp = 0


        'Naglowek            
        '-------
        rHeaderTitle = New Rectangle(Me.ClientRectangle.Left, _
                                     yTop, _
                                     Me.ClientRectangle.Width, _
                                     IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0))
        ' The title band spans the whole client width, not rParent, and a hit there ends the
        ' search without a row or a column.
        If rHeaderTitle.Contains(pt) = True Then
            enumTyp = enuDatagridElemment.Naglowek
            Return enumTyp
        End If

        'NaglowekFiltr
        '-------
        yTop += rHeaderTitle.Height
        ' The filter band's height comes from aapFiltr.aapNaglowekKolumnHeight and is 0 when the
        ' filter is hidden; a rectangle of height 0 never contains the point.
        rHeaderFilter = New Rectangle(rParent.Left, yTop, rParent.Width, IIf(aapFiltr.aapVisible = True, aapFiltr.aapNaglowekKolumnHeight, 0))
        If rHeaderFilter.Contains(pt) = True Then
            enumTyp = enuDatagridElemment.NaglowekFiltr
            intWiersz = 0
            xLeft = rParent.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
            'Kolumny
            For intKolumnaTmp = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                ' The column scan starts at the first column not scrolled away
                ' (aafLiczKolumnyVisible) and moves x by the widths of visible columns. On a hit
                ' the loop variable is set to Integer.MaxValue - 1, so the following Next ends the
                ' loop without overflowing.
                If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                    'Kolumna
                    '-------
                    rHeaderColumn = New Rectangle(xLeft, yTop, _aapKolumny.Item(intKolumnaTmp).Width, _aapNaglowekWierszy.aapHeight)
                    If rHeaderColumn.Contains(pt) Then
                        intKolumna = intKolumnaTmp
                        intKolumnaTmp = Integer.MaxValue - 1
                    End If
                    xLeft += rHeaderColumn.Width
                    rHeaderColumn = Nothing
                End If
            Next
            Return enumTyp
        End If

        'Naglowek            
        '-------
        yTop += rHeaderFilter.Height
        ' Column-header band: the same column scan as the filter band. It returns NaglowekKolumny
        ' with row 0, and leaves the caller's column value in place when the point lies right of
        ' the last column.
        rHeaderColumnRECT1 = New Rectangle(rParent.Left, yTop, rParent.Width, IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0))
        If rHeaderColumnRECT1.Contains(pt) = True Then
            enumTyp = enuDatagridElemment.NaglowekKolumny
            intWiersz = 0
            xLeft = rParent.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
            'Kolumny
            For intKolumnaTmp = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                    'Kolumna
                    '-------
                    rHeaderColumnRECT2 = New Rectangle(xLeft, yTop, _aapKolumny.Item(intKolumnaTmp).Width, _aapNaglowekWierszy.aapHeight)
                    If rHeaderColumnRECT2.Contains(pt) Then
                        intKolumna = intKolumnaTmp
                        intKolumnaTmp = Integer.MaxValue - 1
                    End If
                    xLeft += rHeaderColumnRECT2.Width
                    rHeaderColumnRECT2 = Nothing
                End If
            Next
            Return enumTyp
        End If
        yTop += rHeaderColumnRECT1.Height

        'Wiersze
        '-------
        For intWierszTmp = scr1Wiersz.Value To System.Math.Min(scr1Wiersz.Value + _
                                                               _aapWiersze.aapScrollValue(intTryb, rParent), _
                                                               _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1)
            ' Rows run from the scrollbar value through aapScrollValue more rows, clamped to the
            ' last row; with row 10 at the top and 20 rows per page, rows 10 to 30 are tested.
            ' Each row is one row-header height tall.
            xLeft = rParent.Left
            'Wiersz
            '------
            rWiersz = New Rectangle(xLeft, yTop, rParent.Width, _aapNaglowekWierszy.aapHeight)
            rWierszNaglowek = New Rectangle(rWiersz.Left, rWiersz.Top, _
                                            aapNaglowekWierszy.aapWidth, rWiersz.Height)
            xLeft += rWierszNaglowek.Width
            If rWiersz.Contains(pt) = True Then
                intWiersz = intWierszTmp

                'Kolumny
                '-------
                For intKolumnaTmp = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                    If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                        'Kolumna
                        '-------
                        rWierszKomorka = New Rectangle(xLeft, yTop, _aapKolumny.Item(intKolumnaTmp).Width, _aapNaglowekWierszy.aapHeight)
                        ' The row-header test sits inside the column loop. It therefore succeeds
                        ' only when a visible column exists at the scroll position, and it then
                        ' reports that first column as intKolumna. Setting both loop variables to
                        ' Integer.MaxValue - 1 ends the row loop as well.
                        If rWierszNaglowek.Contains(pt) Then
                            intKolumna = intKolumnaTmp
                            enumTyp = enuDatagridElemment.NaglowekWiersza
                            intKolumnaTmp = Integer.MaxValue - 1
                            intWierszTmp = Integer.MaxValue - 1
                        ElseIf rWierszKomorka.Contains(pt) Then
                            intKolumna = intKolumnaTmp
                            enumTyp = enuDatagridElemment.Komorka
                            intKolumnaTmp = Integer.MaxValue - 1
                            intWierszTmp = Integer.MaxValue - 1
                        End If
                        xLeft += rWierszKomorka.Width
                        rWierszKomorka = Nothing
                    End If
                Next
            End If
            yTop += rWiersz.Height
            rWierszNaglowek = Nothing
            rWiersz = Nothing
        Next



        ' A point inside a row but right of the last column leaves the result at Brak, even though
        ' intWiersz has already been set.
        Return enumTyp

    End Function
    Private Sub aafMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        'klasyfikuje najpierw typ wciśnięcia
        Dim enumMyszKlawisz As enumMyszKlawisz

        ' WinForms raises MouseClick before MouseUp, so the click that ends a column-resize drag
        ' still finds the drag flag set and is ignored here.
        If _aapGridTabelaMouseDown.blnMouseLButtonDown = True Then Exit Sub

        enumMyszKlawisz = enumMyszKlawisz.L1Click
        ' Buttons other than left, middle and right keep the L1Click default.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                enumMyszKlawisz = enumMyszKlawisz.L1Click
            Case Windows.Forms.MouseButtons.Middle
                enumMyszKlawisz = enumMyszKlawisz.S1Click
            Case Windows.Forms.MouseButtons.Right
                enumMyszKlawisz = enumMyszKlawisz.R1Click
        End Select

        ' Modifier keys are read at the moment the click is processed, not taken from the event.
        Call aafMouseClick(enumMyszKlawisz, My.Computer.Keyboard.ShiftKeyDown, My.Computer.Keyboard.CtrlKeyDown, My.Computer.Keyboard.AltKeyDown, e.Location, Nothing)
    End Sub

    ''' <summary>
    ''' Core click logic shared by mouse clicks, double clicks, right presses, Return and typed
    ''' characters. It walks the same bands as the hit test to find the target and acts on it:
    ''' filter dialog, sort, row double-click event, cell-click event or editor request. It then
    ''' updates the column and row selection according to Shift, Ctrl and Alt, repaints, and finally
    ''' opens the editor if one was requested.
    ''' </summary>
    Private Sub aafMouseClick(ByVal intMyszKlawisz As enumMyszKlawisz, _
                              ByVal blnShift As Boolean, _
                              ByVal blnControl As Boolean, _
                              ByVal blnAlt As Boolean, _
                              ByVal ptMysz As Point, _
                              ByVal objDane As Object)
        '-------------------------------------------
        'ZMIENNE
        '-------------------------------------------
        Dim yTop As Integer
        Dim xLeft As Integer

        Dim intWierszTmp As Integer
        Dim intKolumnaTmp As Integer
        Dim rKomorkaEdycja As Rectangle
        Dim intKomorkaWiersz As Integer
        Dim intKomorkaKolumna As Integer


        Dim rHeaderTitle As Rectangle
        Dim rHeaderFilter As Rectangle
        Dim rHeaderColumn As Rectangle
        Dim rHeaderColumnRECT1 As Rectangle
        Dim rHeaderColumnRECT2 As Rectangle
        Dim rWiersz As Rectangle
        Dim rWierszNaglowek As Rectangle
        Dim rWierszKomorka As Rectangle

        Dim blnWierszSelectedIndexChanged As Boolean
        Dim blnHandled As Boolean
        Dim intKomorka() As Integer = {-1, -1}

        '-------------------------------------------
        'PIERWSZA SPRAWDZAM CZY UŻYTKOWNIK NACISNĄŁ A CZY NIE WCŚNĄŁ TY PO PROSTU GDZIE_INDZIEJ
        '-------------------------------------------
        yTop = Me.ClientRectangle.Top 'parametr określający współrzędną Y kolejnego elementu
        xLeft = Me.ClientRectangle.Left 'parametr określający współrzędną X kolejnego elementu   
        intWierszTmp = 0
        intKolumnaTmp = 0

        ' Targets start at the current selection, so a click that hits no cell leaves the row and
        ' column selection where they were.
        intKomorkaWiersz = _aapWiersze.aapSelectedIndex.aafGetFirstSelection
        intKomorkaKolumna = _aapKolumny.aapSelectedIndex

        rKomorkaEdycja = Nothing
        'jeśli jest aktywny edytor to kończę go
        If IsNothing(_aapGridTabelaEdytor) = False Then
            Call _mDataGridEdytor_aaeEndEdit(New ctrGridTabelaEdytorBase.clsWynik(), False)
        End If


        Dim iWynik As Integer
        ' Width of the row header plus every visible column, ignoring horizontal scroll. All bands
        ' below are hit-tested with this width, so a click right of the last column hits nothing.
        ' Example: a header of 20 and visible columns of 80 and 120 give 220.
        iWynik = CInt(IIf(_aapNaglowekWierszy.aapVisible = True, _aapNaglowekWierszy.aapWidth, 0))
        For intKolumnaTmp = 0 To _aapKolumny.Count - 1
            If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                iWynik += _aapKolumny.Item(intKolumnaTmp).Width
            End If
        Next
        rHeaderTitle = New Rectangle(Me.ClientRectangle.Left, _
                                     yTop, _
                                     iWynik, _
                                     IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0))
        ' A click on the title band does nothing.
        If rHeaderTitle.Contains(ptMysz) = True Then
        Else
            'FILTR
            yTop += rHeaderTitle.Height
            rHeaderFilter = New Rectangle(Me.ClientRectangle.Left, _
                                yTop, _
                                iWynik, _
                                IIf(_aapFiltr.aapVisible = True, _aapFiltr.aapNaglowekKolumnHeight, 0))
            ' A click in the filter band moves the column selection to the column under the
            ' pointer and opens the modal filter dialog for it.
            If rHeaderFilter.Contains(ptMysz) = True Then
                xLeft = Me.ClientRectangle.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
                'Kolumny
                For intKolumnaTmp = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                    If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                        'Kolumna
                        '-------
                        rHeaderColumn = New Rectangle(xLeft, yTop, _aapKolumny.Item(intKolumnaTmp).Width, _aapNaglowekWierszy.aapHeight)
                        If rHeaderColumn.Contains(ptMysz) Then
                            intKomorkaKolumna = intKolumnaTmp
                            Call aafNaglowekFiltrBeginEdit(intKolumnaTmp, rHeaderColumn)
                            intKolumnaTmp = Integer.MaxValue - 1
                        End If
                        xLeft += rHeaderColumn.Width
                        rHeaderColumn = Nothing
                    End If
                Next
            Else

                'NAGŁÓWEK
                yTop += rHeaderFilter.Height
                rHeaderColumnRECT1 = New Rectangle(Me.ClientRectangle.Left, _
                                    yTop, _
                                    iWynik, _
                                    IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0))

                If rHeaderColumnRECT1.Contains(ptMysz) = True Then
                    ' A column-header click sets the row selection target to -1.
                    intKomorkaWiersz = -1
                    xLeft = Me.ClientRectangle.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)

                    'Kolumny
                    Dim intSpan As Integer
                    intSpan = 0
                    For intKolumnaTmp = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                        ' intSpan counts down across a group. A column that starts a group with
                        ' aapNazwa1Span 2 sets it to 2, so that column and the next one have a
                        ' positive count, and only their lower header part (aapHeight2, below
                        ' aapHeight1) is clickable. A column with span 0 gets the full height of
                        ' both parts.
                        If intSpan <= 0 Then
                            intSpan = _aapKolumny.Item(intKolumnaTmp).aapNazwa1Span
                        End If

                        If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                            'Kolumna
                            '-------
                            rHeaderColumnRECT2 = New Rectangle(xLeft, _
                                                               yTop + IIf(intSpan > 0, _aapNaglowekKolumn.aapHeight1, 0), _
                                                               _aapKolumny.Item(intKolumnaTmp).Width, _
                                                               IIf(intSpan > 0, _aapNaglowekKolumn.aapHeight2, _aapNaglowekKolumn.aapHeight1 + _aapNaglowekKolumn.aapHeight2))
                            If rHeaderColumnRECT2.Contains(ptMysz) Then
                                intKomorkaKolumna = intKolumnaTmp
                                ' Hands the click to the sorting logic, which also raises
                                ' aaeReloadDataNeeded.
                                Call aafNaglowekKolumnClick(intKolumnaTmp, rHeaderColumnRECT2)
                                intKolumnaTmp = Integer.MaxValue - 1
                            End If
                            xLeft += rHeaderColumnRECT2.Width
                            rHeaderColumnRECT2 = Nothing
                        End If
                        intSpan -= 1
                    Next
                Else
                    'WIERSZE
                    yTop += rHeaderColumnRECT1.Height

                    For intWierszTmp = scr1Wiersz.Value To System.Math.Min(scr1Wiersz.Value + _
                                                                           _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle), _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1)
                        'określam pozycję X wiersza
                        xLeft = Me.ClientRectangle.Left

                        'Wiersz
                        '------
                        rWiersz = New Rectangle(xLeft, yTop, iWynik, _aapNaglowekWierszy.aapHeight)
                        ' The row-header rectangle stays empty when the header is hidden, so it
                        ' cannot match the point.
                        rWierszNaglowek = Nothing
                        If _aapNaglowekWierszy.aapVisible = True Then
                            rWierszNaglowek = New Rectangle(rWiersz.Left, rWiersz.Top, _
                                            aapNaglowekWierszy.aapWidth, rWiersz.Height)
                            xLeft += rWierszNaglowek.Width
                        End If
                        ' The first row whose band contains the point becomes the row target, and
                        ' a double left click raises aaeOnWierszDblClick before the columns are
                        ' examined.
                        If rWiersz.Contains(ptMysz) = True Then
                            intKomorkaWiersz = intWierszTmp
                            If intMyszKlawisz = enumMyszKlawisz.L2Click Then
                                RaiseEvent aaeOnWierszDblClick(intKomorkaWiersz)
                            End If


                            'Kolumny
                            '-------
                            For intKolumnaTmp = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                                If _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                                    'Kolumna
                                    '-------
                                    rWierszKomorka = New Rectangle(xLeft, yTop, _aapKolumny.Item(intKolumnaTmp).Width, _aapNaglowekWierszy.aapHeight)
                                    ' For Enter and double left clicks the column is taken from
                                    ' the selection, not from the point. The editor is requested
                                    ' only for the selected cell of the selected row, and only
                                    ' when the grid, column, row and cell all allow editing. A
                                    ' double click's first press has already gone through the
                                    ' single-click path and selected the cell.
                                    If intMyszKlawisz = enumMyszKlawisz.Enter OrElse intMyszKlawisz = enumMyszKlawisz.L2Click Then
                                        If _aapReadOnly = False AndAlso _
                                             _aapKolumny.Item(intKolumnaTmp).ReadOnly = False AndAlso _
                                             _aapWiersze.Item(intWierszTmp).aapReadOnly = False AndAlso _
                                             _aapWiersze.Item(intWierszTmp).aapKomorki(intKolumnaTmp).ReadOnly = False AndAlso _
                                             intWierszTmp = _aapWiersze.aapSelectedIndex.aafGetFirstSelection AndAlso _
                                             intKolumnaTmp = _aapKolumny.aapSelectedIndex Then
                                            'ustawiam kontrolkę EDYTORA
                                            rKomorkaEdycja = rWierszKomorka
                                            intKomorkaKolumna = intKolumnaTmp
                                            intKomorkaWiersz = intWierszTmp
                                            intKolumnaTmp = Integer.MaxValue - 1
                                            intWierszTmp = Integer.MaxValue - 1
                                        End If
                                    Else
                                        ' A click on the row header targets that row only and
                                        ' leaves the column target unchanged.
                                        If rWierszNaglowek.Contains(ptMysz) Then
                                            intKomorkaWiersz = intWierszTmp
                                            intKolumnaTmp = Integer.MaxValue - 1
                                            intWierszTmp = Integer.MaxValue - 1
                                        ElseIf rWierszKomorka.Contains(ptMysz) Then
                                            Select Case intMyszKlawisz
                                                Case enumMyszKlawisz.L1Click
                                                    blnHandled = False

                                                    ' The cell is remembered so that
                                                    ' aaeAfterKomorkaMouseClick can be raised at the
                                                    ' end.
                                                    intKomorka(0) = intWierszTmp
                                                    intKomorka(1) = intKolumnaTmp
                                                    RaiseEvent aaeOnKomorkaMouseClick(intWierszTmp, intKolumnaTmp, blnHandled)

                                                    ' An unhandled single click opens the editor only
                                                    ' when the row is already the first selected row,
                                                    ' everything allows editing, and the point lies on
                                                    ' the square button at the cell's right edge.
                                                    If blnHandled = True Then
                                                    ElseIf (_aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1 >= intWierszTmp AndAlso _
                                                        _aapReadOnly = False AndAlso _
                                                        _aapWiersze.Item(intWierszTmp).aapReadOnly = False AndAlso _
                                                        _aapWiersze.Item(intWierszTmp).aapKomorki(intKolumnaTmp).ReadOnly = False AndAlso _
                                                        _aapKolumny.Item(intKolumnaTmp).ReadOnly = False AndAlso _
                                                        intWierszTmp = _aapWiersze.aapSelectedIndex.aafGetFirstSelection) Then

                                                        Dim rbutton As Rectangle
                                                        ' Example: a cell ending at x 200 and 20 high gives
                                                        ' a 19-by-19 square starting at x 178.
                                                        rbutton = New Rectangle(rWierszKomorka.Right - 1 - rWierszKomorka.Height - 1, _
                                                                                     rWierszKomorka.Top, _
                                                                                     rWierszKomorka.Height - 1, _
                                                                                     rWierszKomorka.Height - 1)

                                                        If (_aapReadOnly = False AndAlso rbutton.Contains(ptMysz)) Then
                                                            rKomorkaEdycja = rWierszKomorka
                                                        End If
                                                        rbutton = Nothing

                                                    End If
                                                ' Middle and right clicks request the editor for any
                                                ' editable cell, without the selection check.
                                                Case enumMyszKlawisz.L2Click, _
                                                        enumMyszKlawisz.S1Click, enumMyszKlawisz.S2Click, _
                                                        enumMyszKlawisz.R1Click, enumMyszKlawisz.R2Click
                                                    If _aapReadOnly = False AndAlso _
                                                            _aapWiersze.Item(intWierszTmp).aapReadOnly = False AndAlso _
                                                            _aapWiersze.Item(intWierszTmp).aapKomorki(intKolumnaTmp).ReadOnly = False AndAlso _
                                                            _aapKolumny.Item(intKolumnaTmp).ReadOnly = False Then
                                                        rKomorkaEdycja = rWierszKomorka
                                                    End If

                                            End Select
                                            ' The column target moves to the clicked cell whatever
                                            ' the button.
                                            intKomorkaKolumna = intKolumnaTmp

                                            intKolumnaTmp = Integer.MaxValue - 1
                                            intWierszTmp = Integer.MaxValue - 1
                                        End If
                                    End If
                                    xLeft += rWierszKomorka.Width
                                    rWierszKomorka = Nothing
                                End If
                            Next
                        End If
                        yTop += rWiersz.Height
                        rWierszNaglowek = Nothing
                        rWiersz = Nothing
                    Next
                End If
                rHeaderColumnRECT1 = Nothing

            End If


            rHeaderFilter = Nothing
        End If
        rHeaderTitle = Nothing

        'OK - mamy informacje w których komórkach mamy  
        'w intKomorkaWiersz, intKomorkaKolumna są informacje o komórce "pod myszką"

        'PRZESTAWIAM ZAZNACZENIE KOMÓRKI W KOLUMNIE
        '------------------------------------------
        blnWierszSelectedIndexChanged = False
        ' Column selection follows the target; the flag set here is overwritten further down.
        If intKomorkaKolumna <> _aapKolumny.aapSelectedIndex Then
            _aapKolumny.aapSelectedIndex = intKomorkaKolumna
            blnWierszSelectedIndexChanged = True
        End If

        ' Shift leaves the row selection as it is, Ctrl adds the row, Alt leaves it, and a plain
        ' click selects only that row, except on the row header.
        If blnShift = True Then
        ElseIf blnControl = True Then
            _aapWiersze.aapSelectedIndex.aafAdd(intKomorkaWiersz)
        Else
            If blnAlt = False Then
                Dim intColTmp As Integer
                Dim intRowTmp As Integer
                Dim enumret As enuDatagridElemment

                intColTmp = 0
                intRowTmp = 0
                ' Only the returned band is used. A plain row-header click adds the row to the
                ' selection that MouseDown has just cleared, so a header click selects one row
                ' and, in a read-only grid, a drag over the headers keeps adding rows.
                enumret = aafElementFromPoint(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, _
                                                                  Me.ClientRectangle, _
                                                                  ptMysz, _
                                                                  intColTmp, _
                                                                  intRowTmp)
                If enumret = enuDatagridElemment.NaglowekWiersza Then
                    _aapWiersze.aapSelectedIndex.aafAdd(intKomorkaWiersz)
                Else
                    _aapWiersze.aapSelectedIndex.aafSet(intKomorkaWiersz)
                End If


            End If


        End If
        ' The flag is set regardless of the checks above, so every processed click ends in a
        ' repaint.
        blnWierszSelectedIndexChanged = True

        If blnWierszSelectedIndexChanged = True Then
            Call Me.Refresh()
        End If

        ' An empty rectangle (height 0) means no branch asked for an editor.
        If rKomorkaEdycja.Height <> 0 Then
            Call aafMouseClickAction(intMyszKlawisz, intKomorkaWiersz, intKomorkaKolumna, rKomorkaEdycja, objDane)
        End If


        ' Raised only when a single left click reached a cell.
        If intKomorka(0) >= 0 AndAlso intKomorka(1) >= 0 Then
            RaiseEvent aaeAfterKomorkaMouseClick(intKomorka(0), intKomorka(1))
        End If

    End Sub
    Private Sub aafMouseClickAction(ByVal intMyszKlawisz As enumMyszKlawisz, _
                                    ByVal intWiersz As Integer, _
                                    ByVal intKolumna As Integer, _
                                    ByVal rKomorkaEdycja As Rectangle, _
                                    ByVal objDane As Object)
        Dim blnHandled As Boolean

        ' Only Enter and left-click kinds reach the editor; middle and right kinds pass through
        ' this method without effect.
        Select Case intMyszKlawisz
            Case enumMyszKlawisz.Enter, _
                enumMyszKlawisz.L2Click, enumMyszKlawisz.L1Click

                Dim sLista As Size
                Dim rWiersz As Rectangle
                Dim GridLista As ctrGridTabela
                Dim GridListaFont As Font

                ' The editor is placed over the cell in screen coordinates.
                rWiersz = Me.RectangleToScreen(rKomorkaEdycja)
                GridListaFont = New System.Drawing.Font("ARIAL", 14, FontStyle.Regular, GraphicsUnit.Pixel)

                'MOGE PODAĆ WARTOŚĆ INICJALIZUJĄCĄ
                GridLista = Nothing

                sLista = Nothing

                ' A typed character arrives as objDane and seeds the editor; otherwise the cell's
                ' current value is used.
                If IsNothing(objDane) = True Then
                    objDane = _aapWiersze.Item(intWiersz).aapKomorki(intKolumna).aapValue
                End If

                Dim blnSaveDane As Boolean = False
                blnHandled = False
                RaiseEvent aaeBeforeKomorkaEdycja(intWiersz, intKolumna, objDane, GridLista, sLista, rWiersz, blnSaveDane, blnHandled)


                ' The editor is created and positioned even when the host handled the edit,
                ' because the end-edit handler does nothing while _aapGridTabelaEdytor is Nothing.
                _aapGridTabelaEdytor = New ctrGridTabelaEdytorStandard(rWiersz, _
                                     GridLista, sLista, _
                                     New ctrGridTabelaEdytorBase.clsWynik(objDane, -1), _
                                                     IIf(IsNothing(objDane) = True, True, False))

                _aapGridTabelaEdytor.Left = rWiersz.Left
                _aapGridTabelaEdytor.Top = rWiersz.Top
                _aapGridTabelaEdytor.Width = rWiersz.Width
                _aapGridTabelaEdytor.Height = rWiersz.Height

                ' If the host handled the edit, it ends at once with objDane as the result and the
                ' host's blnSaveDane. Otherwise the editor is shown and ends later through its own
                ' aaeEndEdit event.
                If blnHandled = True Then
                    Call _mDataGridEdytor_aaeEndEdit(New ctrGridTabelaEdytorBase.clsWynik(objDane, -1), blnSaveDane)
                Else
                    Call _aapGridTabelaEdytor.Show()
                End If

        End Select
    End Sub

    Private Sub aafMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        Dim enumMyszKlawisz As enumMyszKlawisz

        ' Maps double clicks to the "2" kinds. WinForms raises MouseClick for the first press
        ' before MouseDoubleClick, so the cell is already selected when this runs.
        enumMyszKlawisz = enumMyszKlawisz.L1Click
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                enumMyszKlawisz = enumMyszKlawisz.L2Click
            Case Windows.Forms.MouseButtons.Middle
                enumMyszKlawisz = enumMyszKlawisz.S2Click
            Case Windows.Forms.MouseButtons.Right
                enumMyszKlawisz = enumMyszKlawisz.R2Click
        End Select

        Call aafMouseClick(enumMyszKlawisz, My.Computer.Keyboard.ShiftKeyDown, My.Computer.Keyboard.CtrlKeyDown, My.Computer.Keyboard.AltKeyDown, e.Location, Nothing)
    End Sub

    Private Sub _mDataGridEdytor_aaeEndEdit(ByVal Wynik As ctrGridTabelaEdytorBase.clsWynik, ByVal blnSaveDane As Boolean) Handles _aapGridTabelaEdytor.aaeEndEdit
        ' Static guard: if closing the editor or a host handler leads back into this method, the
        ' nested call returns at once. The Finally block resets the flag.
        Static blnReEntrant As Boolean = False

        If blnReEntrant = True Then Exit Sub
        blnReEntrant = True

        Try
            If IsNothing(_aapGridTabelaEdytor) = False Then
                If blnSaveDane = True Then
                    ' The target cell is the first selected row and the selected column, so the
                    ' selection must not move while the editor is open. The host may still clear
                    ' blnSaveDane here.
                    RaiseEvent aaeAfterKomorkaEdycja(aapWiersze.aapSelectedIndex.aafGetFirstSelection, aapKolumny.aapSelectedIndex, Wynik, blnSaveDane)
                    If blnSaveDane = True Then
                        Dim varValue As Object
                        varValue = Wynik.Value
                        ' Only String results are reformatted; other types are stored as returned.
                        ' The result's Value must not be Nothing, because its type name is read.
                        Select Case varValue.GetType.Name.Trim.ToUpper
                            Case GetType(String).Name.Trim.ToUpper
                                Dim strFormat As String
                                strFormat = ""
                                If IsNothing(aapKolumny.Item(aapKolumny.aapSelectedIndex).Format) = False Then
                                    strFormat = aapKolumny.Item(aapKolumny.aapSelectedIndex).Format
                                End If

                                ' The column's Format text selects a case conversion (ToUpper,
                                ' ToUpperInvariant, ToLower or ToLowerInvariant, compared
                                ' case-insensitively); any other non-empty text means numeric
                                ' rounding.
                                Select Case strFormat.Trim.ToUpper.Trim
                                    Case "ToUpper".ToUpper
                                        varValue = varValue.ToString.ToUpper
                                    Case "ToUpperInvariant".ToUpper
                                        varValue = varValue.ToString.ToUpperInvariant
                                    Case "ToLower".ToUpper
                                        varValue = varValue.ToString.ToLower
                                    Case "ToLowerInvariant".ToUpper
                                        varValue = varValue.ToString.ToLowerInvariant
                                    Case ""
                                    Case Else
                                        Try
                                            ' Any other format turns the text into a Decimal
                                            ' rounded by that format: in a culture that uses a
                                            ' dot, "3.14159" with "0.00" becomes 3.14. If parsing
                                            ' fails the text is kept as it is; if formatting fails
                                            ' the unrounded Decimal is kept.
                                            varValue = Decimal.Parse(varValue)
                                            varValue = CDec(Format(varValue, strFormat).Trim)
                                        Catch ex As Exception
                                        End Try
                                End Select

                            Case Else

                        End Select
                        ' The value is written to the first selected row in the selected column.
                        aapWiersze.Item(aapWiersze.aapSelectedIndex.aafGetFirstSelection).aapKomorki(aapKolumny.aapSelectedIndex).aapValue = varValue
                        Call Me.Refresh()
                    End If
                End If
                _aapGridTabelaEdytor.Close()
                _aapGridTabelaEdytor = Nothing

                ' After the editor closes, an edit on a filled last row appends a blank row while
                ' the selection stays where it is.
                Call aafAddNewWiersz(True)

            End If

        Catch ex As Exception
            Throw ex
        Finally
            blnReEntrant = False
        End Try

    End Sub
    Private Sub aafMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim rHeader As Rectangle
        Dim intX As Integer
        Dim intY As Integer
        Dim rKolumna As Rectangle
        Dim enret As enuDatagridElemment
        Dim intWork1 As Integer
        Dim intWork2 As Integer


        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left

                ' The header band starts right of the row header and below the title, and covers
                ' the filter band plus both column-header parts.
                rHeader = New Rectangle(Me.ClientRectangle.Left + IIf(aapNaglowekWierszy.aapVisible = True, _
                                                                          aapNaglowekWierszy.aapWidth, _
                                                                          0), _
                                        Me.ClientRectangle.Top + IIf(aapNaglowek.aapVisible = True, _
                                                                         aapNaglowek.aapHeight, _
                                                                         0), _
                                        Me.ClientRectangle.Width, _
                                        IIf(aapFiltr.aapVisible = True, _
                                            aapFiltr.aapNaglowekKolumnHeight, _
                                            0) + aapNaglowekKolumn.aapHeight1 + _
                                             aapNaglowekKolumn.aapHeight2)
                If aapNaglowekKolumn.aapVisible = True OrElse _
                   aapFiltr.aapVisible = True Then
                    If rHeader.Contains(e.Location) = True Then
                        intX = Me.ClientRectangle.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
                        intY = 5
                        intWork1 = 0
                        For intWork2 = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                            If _aapKolumny.Item(intWork2).Visible = True Then
                                ' Resize zone: 5 pixels on either side of each visible column's
                                ' right edge. Example: a column at x 20 that is 80 wide gives a
                                ' zone from x 95 to 104.
                                rKolumna = New Rectangle(intX + _aapKolumny.Item(intWork2).Width - intY, Me.ClientRectangle.Top, 2 * intY, Me.ClientRectangle.Height)
                                If rKolumna.Contains(e.Location) Then
                                    Me.Cursor = Cursors.VSplit
                                    ' Records the column, its width and its left edge in the drag
                                    ' helper. MouseMove then tracks the edge and MouseUp applies
                                    ' the new width.
                                    Call _aapGridTabelaMouseDown.aafMouseButtonDown(intWork2, _aapKolumny.Item(intWork2).Width, intX)
                                    Call Me.Refresh()
                                    Exit Sub
                                End If
                                intX += _aapKolumny.Item(intWork2).Width
                                rKolumna = Nothing
                            End If
                        Next intWork2
                        ' Any other left press in the header band stops here; header clicks
                        ' themselves are handled by MouseClick.
                        Exit Sub
                    End If
                End If
                intWork1 = 0
                intWork2 = 0
                enret = aafElementFromPoint(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle, e.Location, intWork1, intWork2)
                ' A plain press on a row header clears the selection, so the following click, or a
                ' header drag in a read-only grid, builds it afresh. With Ctrl held, the existing
                ' selection stays.
                If enret = enuDatagridElemment.NaglowekWiersza AndAlso _
                    My.Computer.Keyboard.CtrlKeyDown = False Then
                    'czyszczę zaznaczenie 
                    Call _aapWiersze.aapSelectedIndex.aafClear()
                End If

            Case Windows.Forms.MouseButtons.Right
                ' A right press is run through the click handler as a left button. It therefore
                ' selects the cell under the pointer and raises the cell-click event at press
                ' time; the right-button click that follows is processed as R1Click.
                Call Me.aafMouseClick(Me, New MouseEventArgs(Windows.Forms.MouseButtons.Left, e.Clicks, e.X, e.Y, e.Delta))
        End Select
    End Sub

    Private Sub aafMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim rKolumna As clsGridTabelaKolumna

        If _aapGridTabelaMouseDown.blnMouseLButtonDown = True Then
            rKolumna = _aapKolumny.Item(_aapGridTabelaMouseDown.intMouseLButtonDownKolumna)
            ' The new width adds the distance between the two x positions the drag helper tracked.
            ' The horizontal scrollbar is then recomputed because the total width has changed.
            rKolumna.Width += (_aapGridTabelaMouseDown.intMouseLButtonDownX - _aapGridTabelaMouseDown.intMouseLButtonDownXOld)
            Call _aapGridTabelaMouseDown.aafMouseButtonUp()
            Call aafObliczScrollbarKolumn()
            Me.Cursor = Cursors.Default
            Call Me.Refresh()
        End If
    End Sub

    Private Sub aafMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim rHeader As Rectangle
        Dim blnDefault As Boolean

        rHeader = New Rectangle(Me.ClientRectangle.Left + IIf(aapNaglowekWierszy.aapVisible = True, _
                                                                  aapNaglowekWierszy.aapWidth, _
                                                                  0), _
                                Me.ClientRectangle.Top + IIf(aapNaglowek.aapVisible = True, _
                                                                 aapNaglowek.aapHeight, _
                                                                 0), _
                                Me.ClientRectangle.Width, _
                                IIf(aapFiltr.aapVisible = True, _
                                            aapFiltr.aapNaglowekKolumnHeight, _
                                    0) + aapNaglowekKolumn.aapHeight1 + _
                                     aapNaglowekKolumn.aapHeight2)

        'Tryb dynamicznej zmiany szerokości kolumn
        '-----------------------------------------
        blnDefault = True '
        ' Shows the split cursor while the pointer is within 5 pixels of a visible column's right
        ' edge inside the header band; here the zone is only as tall as the band.
        If aapNaglowekKolumn.aapVisible = True OrElse _
           aapFiltr.aapVisible = True Then
            If rHeader.Contains(e.Location) = True Then
                Dim intX As Integer : Dim intY As Integer : Dim rKolumna As Rectangle
                intX = Me.ClientRectangle.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
                intY = 5
                Dim intWork1 As Integer
                Dim intWork2 As Integer
                intWork1 = 0
                For intWork2 = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
                    If _aapKolumny.Item(intWork2).Visible = True Then
                        rKolumna = New Rectangle(intX + _aapKolumny.Item(intWork2).Width - intY, rHeader.Top, 2 * intY, rHeader.Height)
                        If rKolumna.Contains(e.Location) Then
                            blnDefault = False
                            Exit For
                        End If
                        intX += _aapKolumny.Item(intWork2).Width
                        rKolumna = Nothing
                    End If
                Next intWork2
            End If
        End If

        'Tryb przeciągnięcia do zaznaczeni aktualnych pozycji w nagłówku
        '---------------------------------------------------------------
        If Me.aapReadOnly = True AndAlso _
           aapNaglowekWierszy.aapVisible AndAlso _
           (e.Button And Windows.Forms.MouseButtons.Left) <> 0 Then
            ' In a read-only grid with a visible row header, dragging with the left button over
            ' row headers adds each row passed to the selection.
            Dim intColumn As Integer
            Dim intRow As Integer
            Dim intResult As enuDatagridElemment
            intColumn = 0
            intRow = 0
            intResult = aafElementFromPoint(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, _
                                            Me.ClientRectangle, _
                                            e.Location, _
                                            intRow, _
                                            intColumn)
            If intResult = enuDatagridElemment.NaglowekWiersza Then
                Call _aapWiersze.aapSelectedIndex.aafAdd(intRow)
                Call Me.Refresh()
            End If
        End If

        ' The cursor is set on every move: the split cursor inside an edge zone, the default
        ' cursor anywhere else.
        If blnDefault = True Then
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.VSplit
        End If

        'Zmiana szerokości kolumny w trakcie przeciągania
        '-------------------------------------------------
        If _aapGridTabelaMouseDown.blnMouseLButtonDown = True Then
            ' During a drag the edge cannot move left of the tracked start plus the larger of the
            ' column's WidthMin and aapHeight2. A start of 100 with WidthMin 30 and aapHeight2 20
            ' gives a floor of 130, so a pointer at 110 is passed on as 130.
            If e.Location.X >= Math.Max(_aapGridTabelaMouseDown.intMouseLButtonDownXOldPocz + _aapKolumny.Item(_aapGridTabelaMouseDown.intMouseLButtonDownKolumna).WidthMin, _
                                       (_aapGridTabelaMouseDown.intMouseLButtonDownXOldPocz + aapNaglowekKolumn.aapHeight2)) Then
                Call _aapGridTabelaMouseDown.aafMouseMove(e.Location.X)
            Else
                Call _aapGridTabelaMouseDown.aafMouseMove(Math.Max(_aapGridTabelaMouseDown.intMouseLButtonDownXOldPocz + _aapKolumny.Item(_aapGridTabelaMouseDown.intMouseLButtonDownKolumna).WidthMin, _
                                                                   _aapGridTabelaMouseDown.intMouseLButtonDownXOldPocz + aapNaglowekKolumn.aapHeight2))
            End If
            Call Me.Refresh()
        End If
    End Sub

    Private Sub ctrGridTabela_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Dim intNewKolumna As Integer

        ' On focus with rows present but no selection, row 0 is selected and the column selection
        ' moves to the next visible, editable column after the current one.
        If _aapWiersze.aapSelectedIndex.Count = 0 AndAlso _
           _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) > 0 Then
            Call _aapWiersze.aapSelectedIndex.aafSet(0)
            For intNewKolumna = _aapKolumny.aapSelectedIndex + 1 To _aapKolumny.Count - 1
                If _aapKolumny.Item(intNewKolumna).Visible = True AndAlso _
                _aapKolumny.Item(intNewKolumna).ReadOnly = False Then
                    _aapKolumny.aapSelectedIndex = intNewKolumna
                    Exit For
                End If
            Next
        End If

        ' Repaint in every case so the selected cell switches to its focused colour.
        Me.Refresh()
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Static intSchowek As clsGridTabelaWiersz = Nothing
        Dim blnResult As Boolean
        Dim blnTmp As Boolean


        blnTmp = False
        ' The host sees every command key first; if it sets the flag, all handling below is
        ' skipped and True is returned.
        RaiseEvent aaeProcessCmdKey(msg, keyData, blnTmp)
        blnResult = blnTmp

        If blnTmp = False Then
            Select Case keyData
                ' Return, with or without Ctrl, locates the selected cell and replays it as an
                ' Enter click. When the grid is read-only or rows cannot be edited, the key is not
                ' consumed.
                Case Keys.Return, Keys.Control Or Keys.Return
                    If aapReadOnly = False AndAlso _
                        _aapWiersze.aapAllowEdit = True Then

                        Dim yTop As Integer
                        Dim xLeft As Integer

                        Dim intWierszTmp As Integer
                        Dim intKolumnaTmp As Integer

                        yTop = 0 'parametr określający współrzędną Y kolejnego elementu
                        xLeft = 0 'parametr określający współrzędną X kolejnego elementu

                        ' The data area starts below the title, filter and column-header bands;
                        ' row positions then step by the row height from the scroll position.
                        yTop = Me.ClientRectangle.Top + _
                                    IIf(_aapNaglowek.aapVisible = True, _aapNaglowek.aapHeight, 0) + _
                                    IIf(_aapFiltr.aapVisible = True, _aapFiltr.aapNaglowekKolumnHeight, 0) + _
                                    IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0)


                        'Wiersze
                        '--------------
                        For intWierszTmp = scr1Wiersz.Value To _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
                            'określam pozycję X wiersza
                            xLeft = 0

                            'Kolumny
                            '-------
                            For intKolumnaTmp = 0 To _aapKolumny.Count - 1
                                ' x is the sum of all column widths from zero in column order. For
                                ' Enter, the click routine takes the column from the selection, so
                                ' the synthesized point mainly has to fall inside the selected
                                ' row's band.
                                If intWierszTmp = _aapWiersze.aapSelectedIndex.aafGetFirstSelection AndAlso _
                                    intKolumnaTmp = _aapKolumny.aapSelectedIndex AndAlso _
                                    _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                                    Dim ptNew As Point
                                    ptNew = New Point(xLeft + 3, yTop + 3)
                                    Call aafMouseClick(enumMyszKlawisz.Enter, False, False, False, ptNew, Nothing)
                                    ' Both loop variables jump to Integer.MaxValue - 1 so that
                                    ' both loops end after this hit.
                                    intWierszTmp = Integer.MaxValue - 1
                                    intKolumnaTmp = Integer.MaxValue - 1
                                    Exit For
                                End If
                                xLeft += _aapKolumny.Item(intKolumnaTmp).Width
                            Next
                            yTop += _aapNaglowekWierszy.aapHeight
                        Next intWierszTmp

                        blnResult = True
                    End If
                Case Keys.Escape
                    ' Escape is consumed without any action.
                    blnResult = True

                Case Keys.Add
                    If aapReadOnly = False AndAlso _
                       _aapWiersze.aapAllowAddNew = True Then
                        ' Numeric-pad plus inserts a row through aafInsert when adding is allowed,
                        ' then scrolls one row if the selection has moved past the visible page.
                        Call _aapWiersze.aafInsert()
                        blnResult = True
                        Call Me.Refresh()
                        If scr1Wiersz.Visible = True AndAlso _
                           _aapWiersze.aapSelectedIndex.aafGetFirstSelection - scr1Wiersz.Value >= _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle) Then
                            scr1Wiersz.Value = Math.Min(scr1Wiersz.Maximum, scr1Wiersz.Value + 1)
                        End If
                        Call Me.Refresh()
                    End If

                Case Keys.Delete, Keys.Subtract
                    If aapReadOnly = False AndAlso _aapWiersze.aapAllowRemove = True Then
                        ' Delete and numeric-pad minus need an editable grid that allows removal,
                        ' and a selected row that is not read-only.
                        If _aapWiersze.aapSelectedIndex.aafGetFirstSelection > -1 AndAlso _
                        _aapWiersze.Item(_aapWiersze.aapSelectedIndex.aafGetFirstSelection).aapReadOnly = False Then
                            Dim blnZgoda As Boolean
                            blnZgoda = False
                            ' Empty rows are removed without asking.
                            If _aapWiersze.Item(_aapWiersze.aapSelectedIndex.aafGetFirstSelection).aapIsEmpty = True Then
                                blnZgoda = True
                            Else

                                Dim strKomunikat As String
                                strKomunikat = "Czy chcesz usunąć zaznaczony wiersz ?"
                                Dim blnHandled As Boolean
                                blnHandled = False
                                ' The host may rewrite the question or take over; when it sets
                                ' blnHandled, nothing is asked and the row stays.
                                RaiseEvent aaeBeforeWierszRemove(_aapWiersze.aapSelectedIndex.aafGetFirstSelection, strKomunikat, blnHandled)
                                If blnHandled = False Then
                                    If MessageBox.Show(strKomunikat, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        blnZgoda = True
                                    End If
                                End If
                            End If
                            If blnZgoda = True Then
                                Call _aapWiersze.RemoveAt(_aapWiersze.aapSelectedIndex.aafGetFirstSelection)
                                ' The selection is then clamped so that it does not pass the last
                                ' row.
                                Call _aapWiersze.aapSelectedIndex.aafSet(Math.Min(_aapWiersze.aapSelectedIndex.aafGetFirstSelection, _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1))
                                Call Me.Refresh()
                                blnResult = True
                            End If
                        End If
                    End If

                Case Keys.Left, Keys.Shift Or Keys.Tab
                    Dim blnOK As Boolean
                    blnOK = False
                    Dim intOldKolumna As Integer
                    intOldKolumna = _aapKolumny.aapSelectedIndex

                    Dim intWiersz As Integer
                    ' Moves to the nearest visible, editable column to the left of the selected
                    ' one.
                    For intWiersz = _aapKolumny.aapSelectedIndex - 1 To 0 Step -1
                        If _aapKolumny.Item(intWiersz).Visible = True AndAlso _
                             _aapKolumny.Item(intWiersz).ReadOnly = False Then
                            _aapKolumny.aapSelectedIndex = intWiersz
                            blnOK = True
                            Exit For
                        End If
                    Next
                    ' At the first editable column, on any row below row 0, the key is replayed as
                    ' Up and then End, which moves to the last editable column of the previous
                    ' row.
                    If blnOK = False Then
                        If _aapWiersze.aapSelectedIndex.aafGetFirstSelection > 0 Then
                            Call ProcessCmdKey(msg, Keys.Up)
                            Call ProcessCmdKey(msg, Keys.End)
                        End If
                    End If

                    ' Horizontal scroll then steps one column at a time in the direction of
                    ' travel, until aafIsKolumnaVisible reports the selected column in view or the
                    ' scrollbar reaches its limit.
                    If intOldKolumna > _aapKolumny.aapSelectedIndex Then
                        Do While aafIsKolumnaVisible(_aapKolumny.aapSelectedIndex) = False AndAlso _
                                scr1Kolumna.Value > 0
                            scr1Kolumna.Value = Math.Max(0, scr1Kolumna.Value - 1)
                        Loop
                    Else
                        Do While aafIsKolumnaVisible(_aapKolumny.aapSelectedIndex) = False AndAlso _
                                scr1Kolumna.Value < scr1Kolumna.Maximum
                            scr1Kolumna.Value = Math.Min(scr1Kolumna.Maximum, scr1Kolumna.Value + 1)
                        Loop
                    End If

                    Call Me.Refresh()
                    blnResult = True


                Case Keys.Right, Keys.Tab
                    Dim blnOK As Boolean
                    Dim intOldKolumna As Integer
                    Dim intWiersz As Integer

                    blnOK = False
                    intOldKolumna = _aapKolumny.aapSelectedIndex

                    ' Mirror of the left move: the next visible, editable column to the right; at
                    ' the last one, Down and then Home move to the first editable column of the
                    ' next row. That Down may append a blank row.
                    For intWiersz = _aapKolumny.aapSelectedIndex + 1 To _aapKolumny.Count - 1
                        If _aapKolumny.Item(intWiersz).Visible = True AndAlso _
                           _aapKolumny.Item(intWiersz).ReadOnly = False Then
                            _aapKolumny.aapSelectedIndex = intWiersz
                            blnOK = True
                            Exit For
                        End If
                    Next
                    If blnOK = False Then
                        If _aapWiersze.aapSelectedIndex.aafGetFirstSelection < _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1 Then
                            Call ProcessCmdKey(msg, Keys.Down)
                            Call ProcessCmdKey(msg, Keys.Home)
                        End If
                    End If

                    If intOldKolumna > _aapKolumny.aapSelectedIndex Then
                        Do While aafIsKolumnaVisible(_aapKolumny.aapSelectedIndex) = False AndAlso _
                                scr1Kolumna.Value > 0
                            scr1Kolumna.Value = Math.Max(0, scr1Kolumna.Value - 1)
                        Loop
                    Else
                        Do While aafIsKolumnaVisible(_aapKolumny.aapSelectedIndex) = False AndAlso _
                                scr1Kolumna.Value < scr1Kolumna.Maximum
                            scr1Kolumna.Value = Math.Min(scr1Kolumna.Maximum, scr1Kolumna.Value + 1)
                        Loop
                    End If
                    Call Me.Refresh()
                    blnResult = True

                Case Keys.Home
                    ' Home picks the first visible, editable column and scrolls fully left; when
                    ' column 0 is already selected it only consumes the key.
                    If _aapKolumny.aapSelectedIndex <> 0 Then
                        Dim intWynik As Integer
                        For intWynik = 0 To _aapKolumny.Count - 1
                            If _aapKolumny.Item(intWynik).Visible = True AndAlso _
                            _aapKolumny.Item(intWynik).ReadOnly = False Then
                                _aapKolumny.aapSelectedIndex = intWynik
                                Exit For
                            End If
                        Next


                        scr1Kolumna.Value = 0
                        Call Me.Refresh()
                    End If
                    blnResult = True

                Case Keys.End
                    Dim intWynik As Integer
                    ' End picks the last visible, editable column and scrolls fully right.
                    For intWynik = _aapKolumny.Count - 1 To 0 Step -1
                        If _aapKolumny.Item(intWynik).Visible = True AndAlso _
                           _aapKolumny.Item(intWynik).ReadOnly = False Then
                            _aapKolumny.aapSelectedIndex = intWynik
                            Exit For
                        End If
                    Next

                    scr1Kolumna.Value = scr1Kolumna.Maximum
                    Call Me.Refresh()
                    blnResult = True

                Case Keys.Up
                    ' Up moves the single selection one row up, and scrolls one row when the
                    ' selection rises above the top of the page.
                    If _aapWiersze.aapSelectedIndex.aafGetFirstSelection > 0 Then
                        Call _aapWiersze.aapSelectedIndex.aafSet(Math.Max(_aapWiersze.aapSelectedIndex.aafGetFirstSelection - 1, 0))
                        If scr1Wiersz.Visible = True AndAlso _
                           _aapWiersze.aapSelectedIndex.aafGetFirstSelection - scr1Wiersz.Value < 0 Then
                            scr1Wiersz.Value = Math.Max(scr1Wiersz.Minimum, scr1Wiersz.Value - 1)
                        End If
                        Call Me.Refresh()
                    End If
                    blnResult = True

                Case Keys.Down
                    ' Down moves the selection one row down, and scrolls one row once the
                    ' selection gets within about five rows of the page end. With 20 rows per page
                    ' and the scroll at 0, moving to row 16 gives 16 + 5 > 20, so the scroll moves
                    ' to 1.
                    If _aapWiersze.aapSelectedIndex.aafGetFirstSelection < _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1 Then
                        If _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) > 0 Then
                            _aapWiersze.aapSelectedIndex.aafSet(Math.Min(_aapWiersze.aapSelectedIndex.aafGetFirstSelection + 1, _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1))
                        End If
                        If scr1Wiersz.Visible = True AndAlso _
                           _aapWiersze.aapSelectedIndex.aafGetFirstSelection - scr1Wiersz.Value + 5 > _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle) Then
                            scr1Wiersz.Value = Math.Min(scr1Wiersz.Maximum, scr1Wiersz.Value + 1)
                        End If
                        Call Me.Refresh()
                    End If
                    ' Called even on the last row, so Down on a filled last row of an editable
                    ' grid that allows adding appends and selects a blank row.
                    Call aafAddNewWiersz(False)
                    blnResult = True

                Case Keys.PageUp
                    ' PageUp moves the selection up by a page less one row: from row 40 with 20
                    ' rows per page it goes to 21, and the scroll top follows the selection, up to
                    ' the scrollbar maximum.
                    _aapWiersze.aapSelectedIndex.aafSet(Math.Max(0, _aapWiersze.aapSelectedIndex.aafGetFirstSelection - _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle) + 1))
                    If scr1Wiersz.Visible = True Then
                        scr1Wiersz.Value = Math.Min(scr1Wiersz.Maximum, _aapWiersze.aapSelectedIndex.aafGetFirstSelection)
                    End If

                    Call Me.Refresh()
                    blnResult = True

                Case Keys.PageDown
                    ' PageDown moves down by a page less two rows, clamped to the last row: from
                    ' row 10 with 20 rows per page it goes to 28.
                    _aapWiersze.aapSelectedIndex.aafSet(Math.Min(_aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1, _aapWiersze.aapSelectedIndex.aafGetFirstSelection + _
                                                        _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle) - 2))
                    If scr1Wiersz.Visible = True Then
                        scr1Wiersz.Value = Math.Min(scr1Wiersz.Maximum, _aapWiersze.aapSelectedIndex.aafGetFirstSelection)
                    End If

                    Call Me.Refresh()
                    blnResult = True

                Case Keys.Insert
                    If aapReadOnly = False AndAlso _
                        _aapWiersze.aapAllowAddNew = True Then
                        Dim intWierszWYK As Integer
                        ' Insert remembers the selection, moves it one row up (down to -1 at most)
                        ' and calls aafInsert. If no row was created, the old selection is
                        ' restored.
                        intWierszWYK = _aapWiersze.aapSelectedIndex.aafGetFirstSelection
                        Call _aapWiersze.aapSelectedIndex.aafSet(Math.Max(-1, _aapWiersze.aapSelectedIndex.aafGetFirstSelection - 1))
                        Dim objWierszWYK As clsGridTabelaWiersz
                        objWierszWYK = _aapWiersze.aafInsert()
                        If IsNothing(objWierszWYK) = True Then
                            _aapWiersze.aapSelectedIndex.aafSet(intWierszWYK)
                        End If

                        Call Me.Refresh()
                        blnResult = True
                    End If


                ' Ctrl+X, Ctrl+C and Ctrl+V work on the internal row list, not the system
                ' clipboard.
                Case Keys.Control Or Keys.X
                    Call aafCut()
                    blnResult = True
                Case Keys.Control Or Keys.C
                    Call aafCopy()
                    blnResult = True
                Case Keys.Control Or Keys.V
                    Call aafPaste()
                    blnResult = True
                ' Ctrl pressed on its own matches here and leaves the result False.
                Case Keys.Control Or Keys.ControlKey
            End Select
        End If
        Return blnResult
    End Function
    ''' <summary>
    ''' Typed characters start editing the selected cell the same way Return does, but pass the
    ''' character on as the editor's starting value. A Return that ProcessCmdKey has consumed does
    ''' not reach this handler.
    ''' </summary>
    Private Sub aafKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If aapReadOnly = False AndAlso _
                        _aapWiersze.aapAllowEdit = True Then

            Dim yTop As Integer
            Dim xLeft As Integer

            Dim intWierszTmp As Integer
            Dim intKolumnaTmp As Integer

            yTop = 0 'parametr określający współrzędną Y kolejnego elementu
            xLeft = 0 'parametr określający współrzędną X kolejnego elementu   

            ' Same positioning as for the Return key: the bands above the data, then rows from the
            ' scroll position, with columns summed from zero.
            yTop = Me.ClientRectangle.Top + _
                        IIf(_aapNaglowek.aapVisible = True, _aapNaglowek.aapHeight, 0) + _
                        IIf(_aapFiltr.aapVisible = True, _aapFiltr.aapNaglowekKolumnHeight, 0) + _
                        IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0)

            'Wiersze
            '--------------
            For intWierszTmp = scr1Wiersz.Value To _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1
                'określam pozycję X wiersza
                xLeft = 0

                'Kolumny
                '-------
                For intKolumnaTmp = 0 To _aapKolumny.Count - 1
                    If intWierszTmp = _aapWiersze.aapSelectedIndex.aafGetFirstSelection AndAlso _
                        intKolumnaTmp = _aapKolumny.aapSelectedIndex AndAlso _
                        _aapKolumny.Item(intKolumnaTmp).Visible = True Then
                        Dim ptNew As Point
                        ptNew = New Point(xLeft + 3, yTop + 3)
                        Call aafMouseClick(enumMyszKlawisz.Enter, False, False, False, ptNew, e.KeyChar)

                        intWierszTmp = Integer.MaxValue - 1
                        intKolumnaTmp = Integer.MaxValue - 1
                        Exit For
                    End If

                    xLeft += _aapKolumny.Item(intKolumnaTmp).Width

                Next
                yTop += _aapNaglowekWierszy.aapHeight
            Next intWierszTmp

        End If
    End Sub
#End Region

#Region " - Events - Rysowanie - "
    ''' <summary>
    ''' Paints the title band: a vertical gradient between the title's two back colours, an optional
    ''' progress overlay on screen, and then the title text left-aligned inside the margin.
    ''' </summary>
    Private Sub aafPaintNaglowek(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                                 ByRef g As clsPdfFromNetGraphics, _
                                 ByVal r As Rectangle, _
                                 ByVal intKomorkaMargines As Integer)
        Dim brBackBrush As Drawing2D.LinearGradientBrush
        Dim FontBrushBrush As Brush
        Dim font As Font
        Dim rTekst As Rectangle

        If _aapInitOK = False Then Exit Sub

        'dla tabeli podstawowej
        brBackBrush = New Drawing2D.LinearGradientBrush(r, aapNaglowek.aapBackColor(0), _
                                       aapNaglowek.aapBackColor(1), _
                                       System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        g.aafFillRectangle(brBackBrush, r)

        'pasek postępu
        Dim intProgressBarY As Integer
        Select Case intTryb
            Case clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor
                If _aapNaglowek.aapProgressBarVisible = True Then
                    ' The overlay covers the part right of the progress point: a width of 400 and
                    ' a value of 25 give an offset of 100 and a fill 300 wide starting there.
                    intProgressBarY = CType((CDec(r.Width) * _aapNaglowek.aapProgressBarValue) / 100, Integer)
                    g.aafFillRectangle(_aapNaglowek.aapProgressBarBrush, New Rectangle(r.Left + intProgressBarY, r.Top, r.Width - intProgressBarY, r.Height))
                End If
        End Select

        ' A blank title draws no text, and when printing no date either.
        If aapNaglowek.aapText.Trim.Length > 0 Then
            'rysuję tekst          
            rTekst = New Rectangle(r.Left + intKomorkaMargines, r.Top, r.Width - 2 * intKomorkaMargines, r.Height)

            FontBrushBrush = New SolidBrush(aapNaglowek.ForeColor)
            font = Me.aapNaglowek.aapFont
            Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, aapNaglowek.aapText.Trim, _
                                 rTekst, _
                                 ContentAlignment.MiddleLeft, True, _
                                 font, FontBrushBrush, "", False, "", "")
            Select Case intTryb
                ' On the printer, today's date is drawn right-aligned in the same rectangle, as
                ' yyyy-MM-dd.
                Case clsPdfFromNetGraphics.enuPaintUrzadzenie.Drukarka
                    Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, Format(Date.Today, "yyyy-MM-dd"), _
                     rTekst, _
                     ContentAlignment.MiddleRight, True, _
                     font, FontBrushBrush, "", False, "", "")
            End Select

            font = Nothing
            FontBrushBrush.Dispose()
            FontBrushBrush = Nothing
            rTekst = Nothing
        End If
        brBackBrush.Dispose()
        brBackBrush = Nothing
    End Sub
    Private Sub aafPaintNaglowekFiltr(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                                 ByRef g As clsPdfFromNetGraphics, _
                                 ByVal r As Rectangle, _
                                 ByVal intKomorkaMargines As Integer)
        If _aapInitOK = False Then Exit Sub

        Dim xLeft As Integer
        Dim rTekst As Rectangle
        Dim brBackBrush As SolidBrush
        Dim brForeBrush As SolidBrush
        Dim intCol As Integer
        Dim font As Font

        intCol = 0
        ' Column text starts right of the row header when the header is visible.
        xLeft = IIf(aapNaglowekWierszy.aapVisible = True, r.Left + aapNaglowekWierszy.aapWidth, r.Left)

        'Paleta
        '------
        brBackBrush = New System.Drawing.SolidBrush(aapFiltr.aapBackColor)
        brForeBrush = New System.Drawing.SolidBrush(aapFiltr.aapForeColor)

        'Wyczyszczenie całości
        Call g.aafFillRectangle(brBackBrush, r)

        'Kolumny
        '-------
        For intCol = aafLiczKolumnyVisible(scr1Kolumna.Value) To _aapKolumny.Count - 1
            If _aapKolumny.Item(intCol).Visible = True Then
                ' Only columns with a non-blank filter get text, but x still advances over every
                ' visible column that is not scrolled away.
                If _aapKolumny.Item(intCol).aapFiltr.Trim.Length > 0 Then
                    'Zawartość 
                    '---------
                    rTekst = New Rectangle(xLeft + intKomorkaMargines, r.Top, _aapKolumny.Item(intCol).Width - 2 * intKomorkaMargines, r.Height)

                    font = Me.aapFiltr.aapFont

                    Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, _aapKolumny.Item(intCol).aapFiltr, rTekst, _
                        ContentAlignment.MiddleLeft, True, _
                        font, brForeBrush, "", False, "", "")

                    font = Nothing
                    rTekst = Nothing
                End If
                xLeft += _aapKolumny.Item(intCol).Width
            End If
        Next

        'Zwolnienie wszystkiego
        '----------------------
        brForeBrush.Dispose()
        brBackBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Paints both column-header parts. Group captions (Nazwa1) go across spans of columns in the
    ''' upper part; each column's caption (Nazwa2) and its sort marker go below, or over both parts
    ''' when the column is not in a group.
    ''' </summary>
    Private Sub aafPaintNaglowekKolumn(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                                       ByRef g As clsPdfFromNetGraphics, _
                                       ByVal rNaglowek1 As Rectangle, _
                                       ByVal rNaglowek2 As Rectangle, _
                                       ByVal intKomorkaMargines As Integer)
        Dim xLeft As Integer
        Dim intWorkspan As Integer
        Dim col As Integer
        Dim intCol As Integer
        Dim rNaglowek1FONTSpan As Rectangle

        If _aapInitOK = False Then Exit Sub


        xLeft = rNaglowek1.Left

        'POTRZEBNE MI BĘDĄ 2 RECTANGLES PO JEDNYM RECTANGLE DWA RAZY WIĘKSZYM DLA NAGŁÓWKA
        '----------------------------------------------------------------------------------
        Dim rGradient As Rectangle
        ' One gradient covers both parts, so the header shades continuously from top to bottom.
        rGradient = New Rectangle(rNaglowek1.Left, rNaglowek1.Top, rNaglowek1.Width, rNaglowek1.Height + rNaglowek2.Height)
        Dim brGradientColor As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(rGradient, aapNaglowekKolumn.BackColor1, aapNaglowekKolumn.BackColor2, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        Call g.aafFillRectangle(brGradientColor, rGradient)
        brGradientColor.Dispose()


        'Paleta
        '------
        Dim brForeBrush As Brush
        brForeBrush = New System.Drawing.SolidBrush(aapNaglowekKolumn.ForeColor)

        xLeft = rNaglowek2.Left + aapNaglowekWierszy.aapWidth
        intWorkspan = 0
        intCol = -1
        Dim Kolumna As clsGridTabelaKolumna
        For col = 0 To _aapKolumny.Count - 1
            Kolumna = _aapKolumny.Item(col)
            ' intCol is the index among visible columns and is compared with the horizontal scroll
            ' value, while col indexes all columns.
            If Kolumna.Visible = True Then intCol += 1

            ' The span counter reloads when it reaches zero and drops by one for each column,
            ' hidden ones included. A group starting with span 3 gives counts of 3, 2 and 1 to its
            ' own column and the next two, which are all drawn in the lower part; the column after
            ' that reloads its own span.
            If intWorkspan <= 0 Then intWorkspan = Kolumna.aapNazwa1Span
            Dim sNazwa As String
            sNazwa = Kolumna.Nazwa1

            If sNazwa.Trim.Length > 0 AndAlso Kolumna.Visible = True Then
                Dim intWorkLeftRET1 As Integer
                Dim intWorkLeftCOL As Integer
                intWorkLeftRET1 = 0
                intWorkLeftCOL = 0
                ' The group caption's width sums the visible columns of the span that are not
                ' scrolled away. Example: span 3 with widths 50, 60 and 70 and the first column
                ' scrolled off gives 130.
                For intWorkLeftCOL = col To System.Math.Min(col + Kolumna.aapNazwa1Span - 1, _aapKolumny.Count - 1)
                    If (intCol + intWorkLeftCOL - col) >= scr1Kolumna.Value Then
                        intWorkLeftRET1 += IIf(_aapKolumny.Item(intWorkLeftCOL).Visible = True, _aapKolumny.Item(intWorkLeftCOL).Width, 0)
                    End If
                Next intWorkLeftCOL
                rNaglowek1FONTSpan = New Rectangle(xLeft, rNaglowek1.Top, intWorkLeftRET1, rNaglowek1.Height)
                If (col + Kolumna.aapNazwa1Span - 1 >= scr1Kolumna.Value) Then
                    Dim sz1 As SizeF = g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Measure, Kolumna.Nazwa1, rNaglowek1FONTSpan, _
                                                 ContentAlignment.MiddleCenter, True, aapNaglowekKolumn.aapFont, brForeBrush, "", False, "", "")
                    ' The group caption is drawn only when its measured width is less than the
                    ' whole header width, not the span width; its underline is drawn either way.
                    If sz1.Width < rNaglowek1.Width Then
                        Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, Kolumna.Nazwa1, rNaglowek1FONTSpan, _
                                             ContentAlignment.MiddleCenter, True, aapNaglowekKolumn.aapFont, brForeBrush, "", False, "", "")
                    End If
                End If

                Call g.aafDrawLine(Pens.LightGray, rNaglowek1FONTSpan.Left, rNaglowek1FONTSpan.Bottom, rNaglowek1FONTSpan.Right - 1, rNaglowek1FONTSpan.Bottom)
            End If
            ' Caption rectangle: the lower part inside a group and both parts otherwise, then
            ' narrowed by the margin on each side.
            If Kolumna.Visible = True AndAlso intCol >= scr1Kolumna.Value Then
                Dim rFONTNazwa2 As Rectangle
                Dim rFONTNazwa2Bez As Rectangle
                rFONTNazwa2 = New Rectangle(xLeft, IIf(intWorkspan > 0, rNaglowek2.Top, rNaglowek1.Top), _
                                                   Kolumna.Width, _
                                                   IIf(intWorkspan > 0, rNaglowek2.Height, rNaglowek1.Height + rNaglowek2.Height))

                'DODAJĘ MARGINES DO PRODATNIEJSZEGO PRZETWARZANIA TEKSTU
                '-------------------------------------------------------
                rFONTNazwa2Bez = New Rectangle(rFONTNazwa2.Left + intKomorkaMargines, rFONTNazwa2.Top, rFONTNazwa2.Width - 2 * intKomorkaMargines, rFONTNazwa2.Height)

                'dodaję informacje o ikonie sortowania
                '=====================================
                Dim rIkona As Rectangle
                Dim brSortBrush As SolidBrush
                Dim brSortPen As Pen

                ' A 14-by-12 sort marker near the right end of the caption area, vertically
                ' centred: for a caption 40 high it starts 14 pixels down.
                rIkona = New Rectangle(rFONTNazwa2Bez.Right - 16, rFONTNazwa2Bez.Top + (rFONTNazwa2Bez.Height - 12) \ 2, 14, 12)

                brSortBrush = New SolidBrush(aapNaglowekKolumn.aapSortowanieColor)
                brSortPen = New Pen(aapNaglowekKolumn.aapSortowanieColor)

                ' Ascending shows an upward arrow and descending a downward one, each with the
                ' sort priority plus one; unsorted and locked columns show nothing.
                Select Case Kolumna.aapSortowanie.aapTyp
                    Case clsSort.enuSortTyp.BRAK, clsSort.enuSortTyp.ZABLOKOWANE, clsSort.enuSortTyp.ZABLOKOWANE_UZYTKOWNIK
                        'nic do roboty
                    Case clsSort.enuSortTyp.NARASTAJACO
                        g.aafDrawLine(brSortPen, rIkona.Right, rIkona.Bottom, rIkona.Right, rIkona.Top)
                        g.aafDrawTriangle(New Point(rIkona.Right, rIkona.Top), _
                                          New Point(rIkona.Right - 2, rIkona.Top + 4), _
                                          New Point(rIkona.Right + 2, rIkona.Top + 4), _
                                          brSortPen, brSortBrush)
                        g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, CStr(Kolumna.aapSortowanie.aapPriorytet + 1), rIkona, ContentAlignment.BottomCenter, True, aapNaglowekKolumn.aapSortowanieFont, brSortBrush, Nothing, False, Nothing, Nothing)
                    Case clsSort.enuSortTyp.OPADAJACO
                        g.aafDrawLine(brSortPen, rIkona.Right, rIkona.Bottom, rIkona.Right, rIkona.Top)
                        g.aafDrawTriangle(New Point(rIkona.Right, rIkona.Bottom), _
                                          New Point(rIkona.Right - 2, rIkona.Bottom - 4), _
                                          New Point(rIkona.Right + 2, rIkona.Bottom - 4), _
                                          brSortPen, brSortBrush)
                        g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, CStr(Kolumna.aapSortowanie.aapPriorytet + 1), rIkona, ContentAlignment.BottomCenter, True, aapNaglowekKolumn.aapSortowanieFont, brSortBrush, Nothing, False, Nothing, Nothing)
                End Select

                brSortPen.Dispose()
                brSortBrush.Dispose()


                'Zawartość 
                '---------
                Dim font As Font
                font = aapNaglowekKolumn.aapFont
                g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, Kolumna.Nazwa2, rFONTNazwa2Bez, _
                            ContentAlignment.MiddleLeft, True, font, brForeBrush, "", False, "", "")
                font = Nothing


                xLeft += rFONTNazwa2.Width

                rFONTNazwa2Bez = Nothing
                rFONTNazwa2 = Nothing
            End If

            ' Span countdown for the next column.
            intWorkspan -= 1
        Next

        'Zwolnienie wszystkiego
        '----------------------
        brForeBrush.Dispose()


        rGradient = Nothing
    End Sub
    ''' <summary>
    ''' Paints rows from intPierwszyWiersz to the end of the page, advancing the caller's yTop. Each
    ''' row gets a background and an optional row header with a selection marker. Each visible
    ''' column then gets a background, its content, an error frame and an edit button, and the row
    ''' ends with a separator line and aaeAfterPaintRow. Colours, fonts and alignment fall back from
    ''' cell to column to row to row collection, with host events in between.
    ''' </summary>
    Private Sub aafPaintWiersze(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                                ByVal rParent As Rectangle, _
                                ByRef g As clsPdfFromNetGraphics, _
                                ByRef yTop As Integer, ByVal intPierwszyWiersz As Integer, ByVal intKomorkaMargines As Integer)
        Dim xLeft As Integer
        Dim intWiersz As Integer
        Dim intKolumna As Integer
        Dim intCol As Integer
        Dim col As Integer
        Dim rWiersz As Rectangle
        Dim rWierszKomorka As Rectangle
        Dim brBackBrush As Brush
        Dim brBackBrushKomorka As SolidBrush
        Dim blnHandled As Boolean
        Dim Kolumna As clsGridTabelaKolumna
        Dim alignment As ContentAlignment
        Dim objDatagridKomorka As clsGridTabelaKomorka
        Dim FontStyle As enuFontStyl
        Dim brBackBrushWire As SolidBrush
        Dim brForeBrushWire As SolidBrush
        Dim blnZaznaczonaKolumna As Boolean


        If _aapInitOK = False Then Exit Sub


        'RYSUJ WIERSZE
        '-------------
        xLeft = rParent.Left
        intKolumna = 0
        blnHandled = False
        ' Same row range as the hit test: from the scroll value through aapScrollValue more rows,
        ' clamped to the last row.
        For intWiersz = intPierwszyWiersz To System.Math.Min(scr1Wiersz.Value + _
                                                             _aapWiersze.aapScrollValue(intTryb, rParent), _
                                                             _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - 1)
            'TŁO WIERSZA
            '-----------
            'określam pozycję X wiersza
            xLeft = rParent.Left

            rWiersz = New Rectangle(xLeft, yTop, rParent.Width, _aapNaglowekWierszy.aapHeight)
            brBackBrush = Brushes.Transparent

            'jeśli jest to wiersz wybrany to zostanie ustawiony Brush, ktory bedzie przekazany do komórek
            If _aapWiersze.aapSelectedIndex.aafExist(intWiersz) = True Then

                ' Selected rows take the focus-row colour. The other branch, for an editable grid,
                ' compares intKolumna, which stays 0 here, with the selected column.
                If _aapReadOnly = True OrElse _
                   intKolumna <> _aapKolumny.aapSelectedIndex Then
                    brBackBrush = New SolidBrush(_aapWiersze.aapBackColorFocusWiersz)
                Else
                    brBackBrush = New SolidBrush(_aapWiersze.aapForeColorFocusKomorka)
                End If

            Else
                ' Unselected rows alternate by parity. Even rows use colour 2 and odd rows colour
                ' 1, taken from the row when its alpha is above 0 and from the row collection
                ' otherwise.
                Select Case intWiersz Mod 2
                    Case 0
                        'próbuję pobrac kolor z wiersza
                        If _aapWiersze.Item(intWiersz).aapBackColor2.A > 0 Then
                            brBackBrush = New SolidBrush(_aapWiersze.Item(intWiersz).aapBackColor2)

                        Else
                            brBackBrush = New SolidBrush(_aapWiersze.aapBackColor2)
                        End If

                    Case 1
                        'próbuję pobrac kolor z wiersza
                        If _aapWiersze.Item(intWiersz).aapBackColor1.A > 0 Then
                            brBackBrush = New SolidBrush(_aapWiersze.Item(intWiersz).aapBackColor1)

                        Else
                            brBackBrush = New SolidBrush(_aapWiersze.aapBackColor1)
                        End If
                End Select
            End If
            blnHandled = False
            ' The host may change the brush or draw the row itself.
            RaiseEvent aaePaintRow(g.aapGraphics, intWiersz, intKolumna, rWiersz, brBackBrush, blnHandled)

            If blnHandled = False Then
                ' A SolidBrush with alpha 0 is not drawn, so whatever is already underneath stays
                ' visible.
                If brBackBrush.GetType.Name = GetType(SolidBrush).Name AndAlso _
                    CType(brBackBrush, SolidBrush).Color.A <= 0 Then
                    'nie rysuje wiersza - przezroczyste tło
                Else
                    Call g.aafFillRectangle(brBackBrush, rWiersz)
                End If
            End If

            'Wiersz - Nagłówek
            '---------------------------------------
            If _aapNaglowekWierszy.aapVisible = True Then
                Dim rFiltr As Rectangle
                rFiltr = New Rectangle(rWiersz.Left, _
                                       rWiersz.Top, _
                                       _aapNaglowekWierszy.aapWidth, _
                                       rWiersz.Height)
                Dim brHeader As Drawing2D.LinearGradientBrush
                brHeader = New Drawing2D.LinearGradientBrush(rFiltr, aapNaglowekWierszy.aapBackColor1, _
                                           aapNaglowekWierszy.aapBackColor2, _
                                                             Drawing2D.LinearGradientMode.Vertical)
                Call g.aafFillRectangle(brHeader, rFiltr)
                brHeader.Dispose()


                ' Selected rows that are not empty get a right-pointing triangle in the row
                ' header, inset by the cell margin.
                If _aapWiersze.aapSelectedIndex.aafExist(intWiersz) = True Then
                    If _aapWiersze.Item(intWiersz).aapIsEmpty = False Then
                        Dim brWierszZaznaczony As Drawing2D.LinearGradientBrush
                        brWierszZaznaczony = New Drawing2D.LinearGradientBrush(rFiltr, System.Drawing.Color.DarkSlateBlue, System.Drawing.Color.LightGray, Drawing2D.LinearGradientMode.Horizontal)
                        Call clsGraphics.aafDrawTriangle(g.aapGraphics, _
                                                         New Point(rFiltr.Left + 1.5 * intKomorkaMargines, rFiltr.Top + intKomorkaMargines), _
                                                         New Point(rFiltr.Left + 1.5 * intKomorkaMargines, rFiltr.Bottom - 1 - intKomorkaMargines), _
                                                         New Point(rFiltr.Left + 1.5 * intKomorkaMargines + 0.7 * rFiltr.Height \ 2, rFiltr.Top + rFiltr.Height \ 2), _
                                                         Nothing, brWierszZaznaczony)
                        brWierszZaznaczony.Dispose()
                    End If
                End If

                xLeft += rFiltr.Width
                rFiltr = Nothing
            End If

            'Komórki wiersza
            '---------------
            blnZaznaczonaKolumna = False
            intCol = -1
            For col = 0 To _aapKolumny.Count - 1
                Kolumna = _aapKolumny.Item(col)
                ' intCol counts visible columns, so hidden columns and those scrolled away are
                ' skipped; x advances only for drawn cells.
                If Kolumna.Visible = True Then intCol += 1
                If Kolumna.Visible = True AndAlso _
                   intCol >= scr1Kolumna.Value AndAlso Kolumna.Visible = True Then


                    rWierszKomorka = New Rectangle(xLeft, _
                                                   yTop, _
                                         _aapKolumny.Item(col).Width, _
                                         _aapNaglowekWierszy.aapHeight)


                    brBackBrushKomorka = Brushes.Transparent
                    ' In a selected row, the selected cell of an editable column, row and cell
                    ' gets the focus-cell colour while the control has focus, and a fixed colour
                    ' otherwise. The other cells of that row get the focus-row colour.
                    If _aapWiersze.aapSelectedIndex.aafExist(intWiersz) = True Then
                        If _aapReadOnly = False AndAlso _
                             (_aapKolumny.Item(col).ReadOnly = False AndAlso _
                             _aapWiersze.Item(intWiersz).aapReadOnly = False AndAlso _
                             _aapWiersze.Item(intWiersz).aapKomorki(col).ReadOnly = False) AndAlso _
                             col = _aapKolumny.aapSelectedIndex Then
                            If Me.Focused = True Then
                                brBackBrushKomorka = New SolidBrush(_aapWiersze.aapBackColorFocusKomorka)
                            Else
                                brBackBrushKomorka = New SolidBrush(System.Drawing.Color.FromArgb(255, 133, 166, 200))
                            End If

                        Else
                            brBackBrushKomorka = New SolidBrush(_aapWiersze.aapBackColorFocusWiersz)
                        End If
                    Else
                        ' Unselected cells try the cell colour, then the column colour, then the
                        ' row colour, chosen by parity. When none of these has alpha above 0, the
                        ' brush stays transparent.
                        Select Case intWiersz Mod 2
                            Case 0
                                'próbuję pobrac kolor z komórki
                                If _aapWiersze.Item(intWiersz).aapKomorki(col).BackColor2.A > 0 Then
                                    brBackBrushKomorka = New SolidBrush(_aapWiersze.Item(intWiersz).aapKomorki(col).BackColor2)
                                ElseIf _aapKolumny.Item(col).BackColor2.A > 0 Then
                                    brBackBrushKomorka = New SolidBrush(_aapKolumny.Item(col).BackColor2)
                                ElseIf _aapWiersze.Item(intWiersz).aapBackColor2.A > 0 Then
                                    brBackBrushKomorka = New SolidBrush(_aapWiersze.Item(intWiersz).aapBackColor2)
                                ElseIf _aapWiersze.aapBackColor2.A > 0 Then
                                End If
                            Case 1
                                'próbuję pobrac kolor z komórki
                                If _aapWiersze.Item(intWiersz).aapKomorki(col).BackColor1.A > 0 Then
                                    brBackBrushKomorka = New SolidBrush(_aapWiersze.Item(intWiersz).aapKomorki(col).BackColor1)
                                ElseIf _aapKolumny.Item(col).BackColor1.A > 0 Then
                                    brBackBrushKomorka = New SolidBrush(_aapKolumny.Item(col).BackColor1)
                                ElseIf _aapWiersze.Item(intWiersz).aapBackColor1.A > 0 Then
                                    brBackBrushKomorka = New SolidBrush(_aapWiersze.Item(intWiersz).aapBackColor1)
                                ElseIf _aapWiersze.aapBackColor1.A > 0 Then
                                End If
                        End Select
                    End If

                    g.aafFillRectangle(brBackBrushKomorka, rWierszKomorka)


                    'obszar komórki w którym mogą być rysowane oddzielnie znaczniki komórki
                    'czyli rozwijane listy, kami, piórka, itp
                    Dim rControlButton As Rectangle
                    ' Square at the cell's right edge, one pixel narrower than the row is high,
                    ' where the "..." button is drawn.
                    rControlButton = New Rectangle(rWierszKomorka.Right - 1 - rWierszKomorka.Height + 1, rWierszKomorka.Top, rWierszKomorka.Height - 1, rWierszKomorka.Height - 2)

                    'obszar komórki
                    '--------------                        
                    Dim blnShowControlButton As Boolean = _
                        Not (_aapReadOnly = True OrElse _
                                _aapWiersze.Item(intWiersz).aapReadOnly = True OrElse _
                                _aapWiersze.Item(intWiersz).aapKomorki(col).ReadOnly = True OrElse _
                                _aapKolumny.Item(col).ReadOnly = True OrElse _
                                intWiersz <> _aapWiersze.aapSelectedIndex.aafGetFirstSelection)
                    Dim rWierszKomorkaConent As Rectangle
                    rWierszKomorkaConent = Nothing
                    ' The button shows only in the first selected row, on a cell that the grid,
                    ' row, cell and column all allow editing; the text area then loses the
                    ' button's width.
                    If blnShowControlButton = True Then
                        rWierszKomorkaConent = New Rectangle(rWierszKomorka.Left + intKomorkaMargines, _
                                                             rWierszKomorka.Top, _
                                                             rWierszKomorka.Width - rControlButton.Width - 2 * intKomorkaMargines, _
                                                             rWierszKomorka.Height)
                    Else
                        rWierszKomorkaConent = New Rectangle(rWierszKomorka.Left + intKomorkaMargines, _
                                                             rWierszKomorka.Top, _
                                                             rWierszKomorka.Width - 2 * intKomorkaMargines, _
                                                             rWierszKomorka.Height)
                    End If

                    alignment = _aapKolumny.Item(col).Alignment
                    brForeBrushWire = Brushes.Transparent
                    brBackBrushWire = Brushes.Transparent
                    ' Text colour: the editable selected cell uses the focus-cell fore colour and
                    ' the rest of a selected row uses the focus-row fore colour. Other rows fall
                    ' back by parity from cell to column to row to row collection, and without any
                    ' of these the brush stays transparent.
                    If _aapWiersze.aapSelectedIndex.aafExist(intWiersz) = True Then
                        If _aapReadOnly = False AndAlso _
                             (_aapKolumny.Item(col).ReadOnly = False AndAlso _
                             _aapWiersze.Item(intWiersz).aapReadOnly = False AndAlso _
                             _aapWiersze.Item(intWiersz).aapKomorki(col).ReadOnly = False) AndAlso _
                             col = _aapKolumny.aapSelectedIndex Then
                            brForeBrushWire = New SolidBrush(_aapWiersze.aapForeColorFocusKomorka)
                        Else
                            brForeBrushWire = New SolidBrush(_aapWiersze.aapForeColorFocusWiersz)
                        End If

                    Else
                        Select Case intWiersz Mod 2
                            Case 0
                                'próbuję pobrac kolor z komórki
                                If _aapWiersze.Item(intWiersz).aapKomorki(col).Forecolor2.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapWiersze.Item(intWiersz).aapKomorki(col).Forecolor2)
                                ElseIf _aapKolumny.Item(col).ForeColor2.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapKolumny.Item(col).ForeColor2)
                                ElseIf _aapWiersze.Item(intWiersz).aapForeColor2.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapWiersze.Item(intWiersz).aapForeColor2)
                                ElseIf _aapWiersze.aapForeColor2.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapWiersze.aapForeColor2)
                                End If
                            Case 1
                                'próbuję pobrac kolor z komórki
                                If _aapWiersze.Item(intWiersz).aapKomorki(col).Forecolor1.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapWiersze.Item(intWiersz).aapKomorki(col).Forecolor1)
                                ElseIf _aapKolumny.Item(col).ForeColor1.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapKolumny.Item(col).ForeColor1)
                                ElseIf _aapWiersze.Item(intWiersz).aapForeColor1.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapWiersze.Item(intWiersz).aapForeColor1)
                                ElseIf _aapWiersze.aapForeColor1.A > 0 Then
                                    brForeBrushWire = New SolidBrush(_aapWiersze.aapForeColor1)
                                End If
                        End Select
                    End If

                    objDatagridKomorka = _aapWiersze.Item(intWiersz).aapKomorki(col)

                    ' The host may replace the cell object being painted and its alignment;
                    ' everything below uses the returned object.
                    RaiseEvent aaePodajKomorke(intWiersz, col, objDatagridKomorka, alignment)

                    ' Font style falls back from cell to column to row to row collection,
                    ' defaulting to REGULAR.
                    FontStyle = enuFontStyl.REGULAR
                    If objDatagridKomorka.FontStyl <> enuFontStyl.BRAK Then
                        FontStyle = objDatagridKomorka.FontStyl
                    ElseIf _aapKolumny.Item(col).FontStyl <> enuFontStyl.BRAK Then
                        FontStyle = _aapKolumny.Item(col).FontStyl
                    ElseIf _aapWiersze.Item(intWiersz).aapFontStyl <> enuFontStyl.BRAK Then
                        FontStyle = _aapWiersze.Item(intWiersz).aapFontStyl
                    ElseIf _aapWiersze.aapFontStyl <> enuFontStyl.BRAK Then
                        FontStyle = _aapWiersze.aapFontStyl
                    End If


                    Dim font As Font
                    font = _aapKolumny.Item(col).FontRegular

                    blnHandled = False
                    ' The host sees the content rectangle, not the full cell. It may change
                    ' brushes, style and alignment, or take over the drawing.
                    RaiseEvent aaePaintCell(g.aapGraphics, intWiersz, col, objDatagridKomorka, rWierszKomorkaConent, brForeBrushWire, brBackBrushWire, FontStyle, alignment, blnHandled)

                    ' The style picks one of the column's four prepared fonts; BRAK keeps
                    ' FontRegular.
                    Select Case FontStyle
                        Case enuFontStyl.REGULAR
                            font = _aapKolumny.Item(col).FontRegular
                        Case enuFontStyl.BOLD
                            font = _aapKolumny.Item(col).FontBold
                        Case enuFontStyl.ITALIC
                            font = _aapKolumny.Item(col).FontItalic
                        Case enuFontStyl.BOLDITALIC
                            font = _aapKolumny.Item(col).FontBoldItalic
                    End Select


                    'obszar komórki
                    '--------------
                    If blnHandled = False AndAlso _
                        brBackBrushWire.Color <> System.Drawing.Color.Transparent Then
                        ' Extra back fill, made only when the host set a non-transparent brush and
                        ' did not handle the cell.
                        Call g.aafFillRectangle(brBackBrushWire, rWierszKomorka)
                    End If

                    'Wiersz - Wartość
                    '----------------                    
                    If IsNothing(objDatagridKomorka.Blad) = False AndAlso _
                       objDatagridKomorka.Blad.Trim.Length > 0 Then
                        ' Static, so one red pen is created on first use and reused by every later
                        ' call.
                        Static objGridRedPen As Pen = New Pen(Drawing.Color.Red, 2)


                        blnZaznaczonaKolumna = True

                        ' Error frame drawn 2 pixels inside the cell, stopping short of the button
                        ' when the button is shown.
                        Dim r As Rectangle
                        r = New Rectangle(rWierszKomorka.Left + 2, rWierszKomorka.Top, _
                                          rWierszKomorka.Width - IIf(blnShowControlButton = True, rControlButton.Width + 1, 0) - 3, rWierszKomorka.Height - 2)
                        Call g.aafDrawRectangle(objGridRedPen, r)
                        r = Nothing
                    End If


                    ' Content: bitmaps are drawn unscaled; strings and other values are drawn as
                    ' text after the column Format has been applied.
                    If blnHandled = False Then
                        If IsNothing(objDatagridKomorka) = False AndAlso IsNothing(objDatagridKomorka.aapValue) = False Then
                            '-------
                            Select Case objDatagridKomorka.aapValue.GetType.Name.ToUpper
                                Case GetType(System.Drawing.Bitmap).Name.Trim.ToUpper
                                    'Wiersz - IMAGE
                                    'PIRSZA VERSJA -> BEZ SKALOWANIA
                                    '------------------------------
                                    Dim img As Image
                                    Dim intx As Integer
                                    Dim inty As Integer

                                    img = CType(objDatagridKomorka.aapValue, Image)
                                    'calculo de X
                                    intx = rWierszKomorka.Left + intKomorkaMargines
                                    Select Case alignment
                                        Case ContentAlignment.BottomRight, _
                                            ContentAlignment.MiddleRight, _
                                            ContentAlignment.TopRight
                                            ' Image x by alignment: for a cell from x 100 to 180,
                                            ' a 16-wide image and a margin of 3, right gives 160,
                                            ' centre 132 and left 103. The y position is worked
                                            ' out the same way from top, middle or bottom.
                                            intx = rWierszKomorka.Right - 1 - intKomorkaMargines - img.Width
                                        Case ContentAlignment.BottomCenter, _
                                            ContentAlignment.MiddleCenter, _
                                            ContentAlignment.TopCenter
                                            intx = rWierszKomorka.Left + (rWierszKomorka.Width - img.Width) \ 2
                                        Case Else
                                            intx = rWierszKomorka.Left + intKomorkaMargines
                                    End Select
                                    'calculo de y
                                    inty = rWierszKomorka.Top + intKomorkaMargines
                                    Select Case alignment
                                        Case ContentAlignment.TopLeft, _
                                        ContentAlignment.TopCenter, _
                                        ContentAlignment.TopRight
                                            inty = rWierszKomorka.Top + intKomorkaMargines
                                        Case ContentAlignment.MiddleLeft, _
                                        ContentAlignment.MiddleCenter, _
                                        ContentAlignment.MiddleRight
                                            inty = rWierszKomorka.Top + (rWierszKomorka.Height - img.Height) \ 2
                                        Case ContentAlignment.BottomLeft, _
                                                               ContentAlignment.BottomCenter, _
                                                               ContentAlignment.BottomRight
                                            inty = rWierszKomorka.Bottom - 1 - intKomorkaMargines - img.Height
                                    End Select
                                    Dim r As Rectangle
                                    r = New Rectangle(intx, inty, img.Width, img.Height)
                                    Call g.aafDrawImageUnscaled(CType(objDatagridKomorka.aapValue, Image), r)
                                    r = Nothing
                                Case GetType(String).Name.Trim.ToUpper
                                    Dim Str As String
                                    'Wiersz - TEXT
                                    'WERSJA BEZ OBIEKTOW CLSDATAGRIDKOMORKA
                                    '---------------------------------------------
                                    Str = ""
                                    Dim strFormat As String
                                    strFormat = ""
                                    If IsNothing(_aapKolumny.Item(col).Format) = False Then
                                        strFormat = _aapKolumny.Item(col).Format
                                    End If
                                    ' A string value takes the column Format. The four case names
                                    ' convert case. Any other text formats date-like or numeric
                                    ' strings, but shows the raw text when formatting gives back
                                    ' the format text unchanged; other strings are shown as they
                                    ' are.
                                    Select Case strFormat.Trim.ToUpper.Trim
                                        Case "ToUpper".ToUpper
                                            Str = objDatagridKomorka.aapValue.ToString.ToUpper
                                        Case "ToUpperInvariant".ToUpper
                                            Str = objDatagridKomorka.aapValue.ToString.ToUpperInvariant
                                        Case "ToLower".ToUpper
                                            Str = objDatagridKomorka.aapValue.ToString.ToLower
                                        Case "ToLowerInvariant".ToUpper
                                            Str = objDatagridKomorka.aapValue.ToString.ToLowerInvariant
                                        Case ""
                                            Str = objDatagridKomorka.aapValue.ToString
                                        Case Else
                                            If IsDate(objDatagridKomorka.aapValue) = True OrElse _
                                                IsNumeric(objDatagridKomorka.aapValue) = True Then
                                                If Format(objDatagridKomorka.aapValue, strFormat) = strFormat Then
                                                    Str = objDatagridKomorka.aapValue
                                                Else
                                                    Str = Format(objDatagridKomorka.aapValue, strFormat)
                                                End If
                                            Else
                                                Str = objDatagridKomorka.aapValue
                                            End If
                                    End Select
                                    Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, Str, rWierszKomorkaConent, _
                                                                alignment, True, _
                                                                font, brForeBrushWire, "", False, "", "")
                                Case Else
                                    'jeśli mamy do czynienia z string informujący o wybranym formacie pokaż wartość formatowaną
                                    'w przeciwnym wypadku pokaż wartość rzeczywistą
                                    Dim Str As String
                                    Str = ""
                                    ' Non-string values follow the same rule: with a non-blank
                                    ' Format, dates and numbers are formatted unless formatting
                                    ' just returns the format text, and everything else uses
                                    ' ToString.
                                    If IsNothing(_aapKolumny.Item(col).Format) = False AndAlso _
                                       _aapKolumny.Item(col).Format.Trim.Length > 0 Then
                                        If IsDate(objDatagridKomorka.aapValue) = True OrElse _
                                            IsNumeric(objDatagridKomorka.aapValue) = True Then
                                            If Format(objDatagridKomorka.aapValue, _aapKolumny.Item(col).Format) = _aapKolumny.Item(col).Format Then
                                                Str = objDatagridKomorka.aapValue.ToString
                                            Else
                                                Str = Format(objDatagridKomorka.aapValue, _aapKolumny.Item(col).Format)
                                            End If
                                        Else
                                            Str = objDatagridKomorka.aapValue.ToString
                                        End If
                                    Else
                                        Str = objDatagridKomorka.aapValue.ToString
                                    End If

                                    Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, Str, rWierszKomorkaConent, _
                                                                alignment, True, font, brForeBrushWire, "", False, "", "")
                            End Select
                        End If

                        'GridListaButton
                        '---------------
                        If blnShowControlButton = True Then
                            ' The button is drawn as a grey outline, a diagonal gradient, a
                            ' rounded silver frame and a "..." caption in the small bold font.
                            Call g.aafDrawRectangle(Pens.LightGray, rControlButton)
                            Dim wb As Drawing2D.LinearGradientBrush
                            wb = New Drawing2D.LinearGradientBrush(rControlButton, Color.WhiteSmoke, Color.LightGray, Drawing2D.LinearGradientMode.ForwardDiagonal)

                            Call g.aafFillRectangle(wb, rControlButton)
                            Call g.aafDrawRectangleRounded(Pens.Silver, rControlButton, 6)
                            Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, "...", rControlButton, ContentAlignment.MiddleCenter, True, _aapFontKomorkaKlawisz, Brushes.Gray, "", False, "", "")
                            wb.Dispose()
                        End If
                        rControlButton = Nothing
                    End If

                    xLeft += rWierszKomorka.Width
                    font = Nothing
                    brForeBrushWire = Nothing
                    rWierszKomorkaConent = Nothing
                    rWierszKomorka = Nothing

                End If
            Next col


            'Linia
            '-----            
            g.aafDrawLine(_aapTabelaPioro, rWiersz.Left, rWiersz.Bottom, rWiersz.Right - 1, rWiersz.Bottom)

            ' Host hook, called after the separator line with the row's final background brush.
            RaiseEvent aaeAfterPaintRow(g, intWiersz, rWiersz, brBackBrush)

            ' yTop is ByRef, so the caller ends up just below the last painted row.
            yTop += rWiersz.Height

            brBackBrush = Nothing
            rWiersz = Nothing
        Next intWiersz
    End Sub

    ''' <summary>
    ''' Paints the footer: a gradient background, top and bottom lines, then each column's footer
    ''' text over its span, laid out like the group captions of the column header.
    ''' </summary>
    Private Sub aafPaintStopka(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                               ByRef g As clsPdfFromNetGraphics, _
                               ByVal r As Rectangle, _
                               ByVal intTekstMargines As Integer)

        If _aapInitOK = False Then Exit Sub

        'tło
        '---
        Dim brBackBrush As System.Drawing.Drawing2D.LinearGradientBrush
        brBackBrush = New System.Drawing.Drawing2D.LinearGradientBrush(r, _
                                             aapStopka.aapBackColor1, _
                                             aapStopka.aapBackColor2, _
                                             System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        Call g.aafFillRectangle(brBackBrush, r)

        'ramka
        Call g.aafDrawLine(_aapTabelaPioro, r.Left, r.Top, r.Right - 1, r.Top)
        ' Bottom border one pixel inside the band, matching the top line.
        Call g.aafDrawLine(_aapTabelaPioro, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)


        Dim xLeft As Integer
        Dim col As Integer
        Dim intCol As Integer
        Dim intWorkspan As Integer
        Dim strNazwa As String
        Dim intWorkLeftCOL As Integer
        Dim intTextLeft As Integer
        Dim objKolumna As clsGridTabelaKolumna
        Dim rDataGridKomorka As Rectangle
        Dim brForeBrush As Brush

        'RISUJE TEXT
        '-----------
        intWorkspan = 0
        intCol = -1
        ' Footer text starts right of the row header when the header is visible.
        xLeft = r.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
        For col = 0 To _aapKolumny.Count - 1
            objKolumna = _aapKolumny.Item(col)
            If objKolumna.Visible = True Then intCol += 1

            ' Span countdown as in the column header, driven by aapStopkaSpan.
            If intWorkspan <= 0 Then intWorkspan = objKolumna.aapStopkaSpan
            strNazwa = objKolumna.aapStopkaTresc

            If strNazwa.Trim.Length > 0 Then
                intTextLeft = 0
                intWorkLeftCOL = 0
                ' The text width sums the visible, not-scrolled columns of the span.
                For intWorkLeftCOL = col To System.Math.Min(col + objKolumna.aapStopkaSpan - 1, _aapKolumny.Count - 1)
                    If (intCol + intWorkLeftCOL - col) >= scr1Kolumna.Value Then
                        intTextLeft += IIf(_aapKolumny.Item(intWorkLeftCOL).Visible = True, _aapKolumny.Item(intWorkLeftCOL).Width, 0)
                    End If
                Next

                ' Area inset by 2 pixels on each side; it is used for measuring, for drawing and
                ' for the separator line under the text.
                rDataGridKomorka = New Rectangle(xLeft + 2, r.Top, intTextLeft - 4, r.Height)


                'RYSUJE NAZWE TAM GDZIE TRZEBA
                '-----------------------------
                If (intWorkLeftCOL + objKolumna.aapStopkaSpan - 1) >= scr1Kolumna.Value Then
                    Dim rTekst As Rectangle

                    ' rTekst is narrowed by the text margin and is used only for the check that
                    ' the text fits.
                    rTekst = New Rectangle(xLeft + intTekstMargines, r.Top, intTextLeft - 2 * intTekstMargines, r.Height)

                    'określam kolor
                    brForeBrush = New SolidBrush(aapStopka.aapForeColor)
                    ' The column's own footer colour wins when its alpha is not 0.
                    If objKolumna.aapStopkaForeColor.A <> 0 Then
                        brForeBrush = New SolidBrush(objKolumna.aapStopkaForeColor)
                    End If

                    ' Text is drawn only when its measured width fits inside rTekst; otherwise the
                    ' cell shows just the separator line.
                    Dim sz1 As SizeF = g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Measure, objKolumna.aapStopkaTresc, rDataGridKomorka, objKolumna.aapStopkaAlignment, True, aapNaglowekKolumn.aapFont, brForeBrush, "", False, "", "")
                    If sz1.Width < rTekst.Width Then
                        Call g.aafDrawString(clsPdfFromNetGraphics.enuDrawStringTryb.Draw, objKolumna.aapStopkaTresc, rDataGridKomorka, objKolumna.aapStopkaAlignment, True, aapNaglowekKolumn.aapFont, brForeBrush, "", False, "", "")
                    End If
                    brForeBrush.Dispose()

                    rTekst = Nothing
                End If



                'rysowanie linii oddzielającej
                Call g.aafDrawLine(Pens.LightGray, rDataGridKomorka.Left, rDataGridKomorka.Bottom, rDataGridKomorka.Right - 1, rDataGridKomorka.Bottom)
            End If
            ' x advances only over visible columns that are not scrolled away.
            If objKolumna.Visible = True AndAlso _
               intCol >= scr1Kolumna.Value Then
                xLeft += objKolumna.Width
            End If

            intWorkspan -= 1
        Next


        'Zwolnienie wszystkiego
        '----------------------
        brBackBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Screen painting wraps the Paint event's Graphics and paints in monitor mode into the client
    ''' area, minus any visible scrollbars.
    ''' </summary>
    Private Sub aafOnPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As clsPdfFromNetGraphics
        g = New clsPdfFromNetGraphics(e.Graphics, Nothing)
        Dim rToDraw As Rectangle
        rToDraw = New Rectangle(Me.ClientRectangle.Left, _
                                Me.ClientRectangle.Top, _
                                Me.ClientRectangle.Width - IIf(scr1Wiersz.Visible = True, scr1Wiersz.Width, 0), _
                                Me.ClientRectangle.Height - IIf(scr1Kolumna.Visible = True, scr1Kolumna.Height, 0))

        Call aafPaint(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, g, rToDraw)

        g = Nothing
    End Sub
    ''' <summary>
    ''' Paints all bands top to bottom into rParent: background (screen only), title, filter band,
    ''' the two column-header parts, rows, the footer at the bottom, vertical grid lines and, during
    ''' a column resize, the guide lines. It also sets the vertical scrollbar's visibility and
    ''' maximum, so every screen paint keeps the scrollbar in step with the row count.
    ''' </summary>
    Private Sub aafPaint(ByVal intTryb As clsPdfFromNetGraphics.enuPaintUrzadzenie, _
                         ByRef g As clsPdfFromNetGraphics, _
                         ByVal rParent As Rectangle)
        Dim yTop As Integer
        Dim rNaglowek As Rectangle
        Dim rNaglowekFilter As Rectangle
        Dim rNaglowekKolumnRET1 As Rectangle
        Dim rNaglowekKolumnRET2 As Rectangle

        Dim intBodyMaxWiersze As Integer
        Dim xLeft As Integer
        Dim col As Integer
        Dim intCol As Integer
        Dim fmt As System.Drawing.StringFormat
        Dim intTextLeft As Integer
        Dim intWork1 As Integer
        Dim intWork2 As Integer
        Dim rGrid As Rectangle
        Dim objKolumna As clsGridTabelaKolumna
        Dim intRozmiarWiersza As Integer

        If Me._aapInitOK = False Then Exit Sub
        yTop = rParent.Top
        xLeft = rParent.Left
        fmt = New StringFormat
        intTextLeft = 0
        intWork1 = 0

        If intTryb = clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor Then
            ' Only the screen gets the grey background fill.
            Call g.aafFillRectangle(Brushes.LightGray, rParent)
        End If

        'Nagłówek tabeli - NAGŁÓWEK
        '--------------------------
        rNaglowek = New Rectangle(rParent.Left, _
                                  yTop, _
                                  rParent.Width, _
                                  IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0))
        If rNaglowek.Height > 0 Then
            Call aafPaintNaglowek(intTryb, g, rNaglowek, 3)
            yTop += rNaglowek.Height
        Else
            ' A hidden title also switches off paging and hides the filter band. Because this
            ' happens during painting, it applies on every paint and every print.
            aapStronnicowanie.aapEnabled = False
            aapFiltr.aapVisible = False
        End If

        'Nagłówek tabeli - NAGŁÓWEK FILTR
        '--------------------------------
        rNaglowekFilter = New Rectangle(rParent.Left, _
                                        yTop, _
                                        rParent.Width, _
                                        IIf(aapFiltr.aapVisible = True, aapFiltr.aapNaglowekKolumnHeight, 0))
        If rNaglowekFilter.Height > 0 Then
            Call aafPaintNaglowekFiltr(intTryb, g, rNaglowekFilter, 3)
            yTop += rNaglowekFilter.Height
        End If


        'Nagłówek kolumn - NAGŁÓWEK
        '--------------------------
        rNaglowekKolumnRET1 = Nothing
        rNaglowekKolumnRET2 = Nothing
        ' The column header is two stacked parts, aapHeight1 above aapHeight2, with a line under
        ' the lower one.
        If _aapNaglowekKolumn.aapVisible = True Then
            rNaglowekKolumnRET1 = New Rectangle(rParent.Left, _
                                                yTop, _
                                                rParent.Width, _
                                                 aapNaglowekKolumn.aapHeight1)
            rNaglowekKolumnRET2 = New Rectangle(rParent.Left, _
                                                 yTop + rNaglowekKolumnRET1.Height, _
                                                 rParent.Width, _
                                                 aapNaglowekKolumn.aapHeight2)

            Call Me.aafPaintNaglowekKolumn(intTryb, g, rNaglowekKolumnRET1, rNaglowekKolumnRET2, 3)
            yTop += (rNaglowekKolumnRET1.Height + rNaglowekKolumnRET2.Height)

            Call g.aafDrawLine(_aapTabelaPioro, rNaglowekKolumnRET2.Left, rNaglowekKolumnRET2.Bottom - 1, rNaglowekKolumnRET2.Right - 1, rNaglowekKolumnRET2.Bottom - 1)
        End If

        'Wiersze
        '-------
        intBodyMaxWiersze = _aapWiersze.aapScrollValue(intTryb, rParent)
        ' The vertical scrollbar appears when there are more rows than fit: 50 rows with 20 per
        ' page give a maximum of 30, and when everything fits the maximum is 0.
        Me.scr1Wiersz.Visible = _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - intBodyMaxWiersze > 0
        Me.scr1Wiersz.Maximum = Math.Max(_aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - intBodyMaxWiersze, 0)
        ' Rows start at the scroll value, below the header bands, and yTop advances through them.
        Call aafPaintWiersze(intTryb, rParent, g, yTop, scr1Wiersz.Value, 3)

        'Stopka
        '------
        Dim rStopkaParent As Rectangle = New Rectangle(rParent.Left, _
                                  rParent.Bottom - aapStopka.aapHeight, _
                                  rParent.Width, _
                                  IIf(aapStopka.aapVisible = True, aapStopka.aapHeight, 0))
        ' The footer sits at the bottom of rParent regardless of how many rows were painted.
        If aapStopka.aapVisible = True Then
            Call aafPaintStopka(intTryb, g, rStopkaParent, 3)
        End If

        'ryswanie linii między kolumnami
        '-------------------------------
        rGrid = Nothing
        ' Grid lines start at the left of the first data column and step by the widths of visible
        ' columns.
        xLeft = rParent.Left + IIf(aapNaglowekWierszy.aapVisible = True, aapNaglowekWierszy.aapWidth, 0)
        intWork1 = 0
        intWork2 = 0
        intCol = -1
        For col = 0 To _aapKolumny.Count - 1
            objKolumna = _aapKolumny.Item(col)
            If objKolumna.Visible = True Then intCol += 1
            If objKolumna.Visible = True AndAlso _
                intCol >= scr1Kolumna.Value Then
                ' intWork1 and intWork2 still hold the countdown from earlier columns. A line
                ' inside a header group therefore starts at the lower header part, while a group's
                ' left line runs from the upper part.
                yTop = IIf(intWork1 > 0, rNaglowekKolumnRET2.Top, rNaglowekKolumnRET1.Top)

                intRozmiarWiersza = 0
                If aapStopka.aapVisible = True Then
                    ' With a footer, lines run down to the bottom, but stop above the footer
                    ' inside a footer span so that spanning footer text is not crossed.
                    intRozmiarWiersza = rParent.Bottom - yTop - IIf(intWork2 <= 0, 0, aapStopka.aapHeight)
                Else
                    ' Without a footer, a line covers the header parts, one extra row height when
                    ' the filter is visible, and the painted rows. Header parts of 20 + 20, no
                    ' filter, 5 rows 20 high and a scroll of 0 give 140.
                    intRozmiarWiersza = IIf(intWork1 > 0, rNaglowekKolumnRET2.Height, rNaglowekKolumnRET1.Height + rNaglowekKolumnRET2.Height) + _
                                                   IIf(aapFiltr.aapVisible = True, _
                                                       aapNaglowekWierszy.aapHeight, _
                                                       0) + _
                                                   (System.Math.Min(intBodyMaxWiersze + 1, _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - scr1Wiersz.Value) * aapNaglowekWierszy.aapHeight)
                End If

                rGrid = New Rectangle(xLeft, _
                                        yTop, _
                                              objKolumna.Width, _
                                        intRozmiarWiersza)

                Call g.aafDrawLine(Pens.Gray, rGrid.Left, rGrid.Top, rGrid.Left, rGrid.Bottom)

                xLeft += rGrid.Width

            End If

            'OBLICZAM SPAN
            '-------------
            If intWork1 <= 0 Then
                ' Reload the span countdowns from this column; both drop by one per column, hidden
                ' ones included.
                intWork1 = objKolumna.aapNazwa1Span
            End If
            If intWork2 <= 0 Then
                intWork2 = objKolumna.aapStopkaSpan
            End If
            intWork1 -= 1
            intWork2 -= 1

            'rysuję prawą krawędź tabeli
            If col = _aapKolumny.Count - 1 AndAlso rGrid.Right < rParent.Right - 5 Then
                ' After the last column, a right border is drawn when the last line ends more than
                ' 5 pixels inside rParent.
                Call g.aafDrawLine(Pens.Gray, rGrid.Right, rParent.Top + IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0), rGrid.Right, rGrid.Bottom)
            End If
        Next col

        'PASEK NAGŁOWKA
        'tabeli
        '--------------
        If _aapGridTabelaMouseDown.blnMouseLButtonDown = True Then
            'rysuję dwie linie z prawej (przesuwana) i z lewej (tryb normalny)
            Call g.aafDrawLine(Pens.LightGray, _aapGridTabelaMouseDown.intMouseLButtonDownX - 1, _
                                       rParent.Top + rNaglowek.Height, _
                                       _aapGridTabelaMouseDown.intMouseLButtonDownX - 1, _
                                       rParent.Bottom)
            ' During a resize, the dragged edge is shown as a grey line between two light grey
            ' ones, running from below the title to the bottom.
            Call g.aafDrawLine(Pens.Gray, _aapGridTabelaMouseDown.intMouseLButtonDownX, _
                                       rParent.Top + rNaglowek.Height, _
                                       _aapGridTabelaMouseDown.intMouseLButtonDownX, _
                                       rParent.Bottom)
            Call g.aafDrawLine(Pens.LightGray, _aapGridTabelaMouseDown.intMouseLButtonDownX + 1, _
                                       rParent.Top + rNaglowek.Height, _
                                       _aapGridTabelaMouseDown.intMouseLButtonDownX + 1, _
                                       rParent.Bottom)
        End If

        'zwalniam obiekty
        '----------------     
        rNaglowekKolumnRET1 = Nothing
        rNaglowekKolumnRET2 = Nothing
        rNaglowekFilter = Nothing
        rNaglowek = Nothing
    End Sub
#End Region

#Region " - Events - Scrollbary - "
    Private Sub scr1WierszKolumna_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scr1Wiersz.Scroll, scr1Kolumna.Scroll
        ' Any scroll repaints; the paint routine reads both scrollbar values directly.
        Call Me.Refresh()
    End Sub


    ''' <summary>zmiana rozmiaru kontrolki</summary>
    Private Sub aafSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim intLeft As Integer

        If _aapInitOK = False Then Exit Sub
        ' Recompute the horizontal scrollbar for the new width, repaint, then place the filter
        ' control inside the title band.
        Call aafObliczScrollbarKolumn()
        Call Me.Refresh()

        'Kontrolka Filtr
        '---------------
        intLeft = Me.ClientRectangle.Right - 1 - scr1Wiersz.Width
        ' Example: a right edge at 500, a scrollbar 17 wide and a filter control 60 wide put the
        ' control's left at 500 - 1 - 17 - 60 - 5 = 417. Its top centres it in the title, so a
        ' title 24 high and a control 20 high give top + 2.
        intLeft -= Me.ctrDataGridFiltr.Width + 5
        Me.ctrDataGridFiltr.Left = intLeft
        Me.ctrDataGridFiltr.Top = Me.ClientRectangle.Top + (aapNaglowek.aapHeight - ctrDataGridFiltr.Height) \ 2
    End Sub

    ''' <summary>
    ''' Runs on resize and whenever column data changes. It walks the visible columns from the last
    ''' one backwards until their widths exceed the room beside the row header and the vertical
    ''' scrollbar; the number of visible columns up to that point becomes the scrollbar maximum.
    ''' Example: with 300 of room and four visible columns of 100, the sums 100, 200 and 300 still
    ''' fit and 400 does not, at the first column, so the maximum is 1. If all columns fit, the
    ''' maximum is 0 and the scrollbar hides.
    ''' </summary>
    Private Sub aafObliczScrollbarKolumn() Handles _aapKolumny.aaeDataChanged
        Dim intWorkWiersz As Integer
        Dim intWorkKolumna As Integer
        Dim intVisibleKol As Integer
        Dim intWidth As Integer
        Dim KOLUMNA As clsGridTabelaKolumna
        intWorkWiersz = 0
        intVisibleKol = 0
        intWidth = 0

        'obliczam, czy udalo sie wyswietlic wszystie kolumny
        For intWorkWiersz = _aapKolumny.Count - 1 To 0 Step -1
            KOLUMNA = _aapKolumny.Item(intWorkWiersz)
            If KOLUMNA.Visible = True Then
                intWidth += KOLUMNA.Width
                If intWidth > Me.ClientRectangle.Width - IIf(_aapNaglowekWierszy.aapVisible = True, _aapNaglowekWierszy.aapWidth, 0) - IIf(scr1Wiersz.Visible = True, scr1Wiersz.Width, 0) Then
                    For intWorkKolumna = 0 To intWorkWiersz
                        If _aapKolumny.Item(intWorkKolumna).Visible = True Then
                            intVisibleKol += 1
                        End If
                    Next intWorkKolumna
                    Exit For
                End If
            End If
        Next intWorkWiersz

        Me.scr1Kolumna.Minimum = 0
        Me.scr1Kolumna.Maximum = Math.Max(0, intVisibleKol)
        Me.scr1Kolumna.Visible = Me.scr1Kolumna.Maximum > 0

        ' The vertical scrollbar sits at the right edge, from below the title and column header
        ' down to the horizontal scrollbar and the footer.
        Me.scr1Wiersz.Left = Me.ClientRectangle.Right - Me.scr1Wiersz.Width
        Me.scr1Wiersz.Top = Me.ClientRectangle.Top + IIf(aapNaglowek.aapVisible = True, aapNaglowek.aapHeight, 0) + _
                                                     IIf(_aapNaglowekKolumn.aapVisible = True, _aapNaglowekKolumn.aapHeight, 0)
        Me.scr1Wiersz.Height = Me.ClientRectangle.Height - Me.scr1Wiersz.Top - IIf(scr1Kolumna.Visible = True, scr1Kolumna.Height, 0) - IIf(aapStopka.aapVisible = True, aapStopka.aapHeight, 0)
    End Sub
    ''' <summary>
    ''' Returns the index of the first column to draw for a scroll value, which is the (value+1)-th
    ''' visible column: with visibility True, False, True, True, a value of 1 gives index 2. If the
    ''' value is at least the number of visible columns, the result is 0.
    ''' </summary>
    Private Function aafLiczKolumnyVisible(ByVal intScrollbarValue As Integer) As Integer
        Dim intReturn As Integer
        Dim intKolumna As Integer
        Dim intWidth As Integer

        intReturn = 0
        intKolumna = 0
        intWidth = 0
        For intKolumna = 0 To _aapKolumny.Count - 1
            If _aapKolumny.Item(intKolumna).Visible = True Then
                intWidth += 1
                If intWidth > intScrollbarValue Then
                    intReturn = intKolumna
                    Exit For
                End If
            End If
        Next
        Return intReturn
    End Function


    ''' <summary>
    ''' Tells whether a column lies fully in view at the current horizontal scroll. It sums the
    ''' widths of visible columns from the scroll position up to the target, starting from -1, and
    ''' accepts when that sum plus the target's width is less than the client width minus the row
    ''' header. Example: scroll 0, columns 100 wide, a client width of 250 and no row header: column
    ''' 1 gives 99 + 100 = 199 and is visible, column 2 gives 299 and is not. A target scrolled away
    ''' to the left gives False.
    ''' </summary>
    Private Function aafIsKolumnaVisible(ByVal intKolumna) As Boolean
        Dim blnReturn As Boolean
        Dim intSzerokosc As Integer
        Dim intIdx As Integer
        Dim intPozycja As Integer
        Dim intOstatniaSzerokoscKolumny As Integer

        blnReturn = False

        intIdx = 0
        intPozycja = 0
        intSzerokosc = 0
        intOstatniaSzerokoscKolumny = -1
        For intIdx = 0 To Math.Min(intKolumna, _aapKolumny.Count - 1)
            If _aapKolumny.Item(intIdx).Visible = True Then


                If scr1Kolumna.Value <= intPozycja Then
                    intSzerokosc += intOstatniaSzerokoscKolumny
                    intOstatniaSzerokoscKolumny = _aapKolumny.Item(intIdx).Width
                End If
                intPozycja += 1
            End If
        Next intIdx

        Dim rs As Rectangle
        rs = New Rectangle(Me.ClientRectangle.Left, _
                         Me.ClientRectangle.Top, _
                         Me.ClientRectangle.Width - IIf(_aapNaglowekWierszy.aapVisible = True, _aapNaglowekWierszy.aapWidth, 0), _
                         Me.ClientRectangle.Height)
        If intOstatniaSzerokoscKolumny > 0 AndAlso intSzerokosc + intOstatniaSzerokoscKolumny < rs.Right Then
            blnReturn = True
        End If

        Return blnReturn
    End Function
#End Region

#Region " - Events - Kolumny - "
    'EDYCJA FILTRA
    Private Sub aafNaglowekFiltrBeginEdit(ByVal intKolumna As Integer, ByVal r As Rectangle)
        ' Opens the filter editor for one column as a modal dialog placed over that column's
        ' header cell.
        Dim strFiltr As String
        strFiltr = _aapKolumny.Item(intKolumna).aapFiltr
        _aapGridTabelaFiltrEdytor = New ctrDatagridFiltrEdytor(strFiltr)

        'WAŻNE!
        Dim rScreen As Rectangle
        ' The left edge is pulled in so the dialog ends before the vertical scrollbar: a header at
        ' 400, a scrollbar left of 480 and a dialog 120 wide give 360. The rectangle is then
        ' converted to screen coordinates.
        rScreen = New Rectangle(System.Math.Min(r.Left, scr1Wiersz.Left - _aapGridTabelaFiltrEdytor.Width), r.Top, r.Width, r.Height)
        rScreen = Me.RectangleToScreen(rScreen)
        _aapGridTabelaFiltrEdytor.Left = rScreen.Left
        _aapGridTabelaFiltrEdytor.Top = rScreen.Top

        ' Any result other than None writes the dialog's filter back to the column and repaints.
        If _aapGridTabelaFiltrEdytor.ShowDialog(Me) <> Windows.Forms.DialogResult.None Then
            _aapKolumny.Item(intKolumna).aapFiltr = _aapGridTabelaFiltrEdytor.aapFiltr
            Call Me.Refresh()
        End If

        _aapGridTabelaFiltrEdytor.Dispose()
        _aapGridTabelaFiltrEdytor = Nothing
    End Sub
    ''' <summary>
    ''' Cycles a column's sort on a header click and raises aaeReloadDataNeeded when the sort
    ''' changes.
    ''' </summary>
    Private Sub aafNaglowekKolumnClick(ByVal intKolumna As Integer, ByVal r As Rectangle)
        Dim intSortowanieIdx As Integer
        Dim objKolumna As clsGridTabelaKolumna
        Dim blnCtrl As Boolean

        'CTRL+LPM, ALT+LPM - pozostałe kolumny zachowują sortowanie

        objKolumna = Nothing
        ' Ctrl or Alt keeps the other columns' sorting, giving a multi-column sort; otherwise
        ' every other column that is not locked loses its sorting.
        blnCtrl = My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.AltKeyDown
        'po pierwsze chowam wszystkie informacje o sortowaniu                
        If blnCtrl = False Then
            For intSortowanieIdx = 0 To _aapKolumny.Count - 1
                If intSortowanieIdx <> intKolumna Then
                    objKolumna = _aapKolumny.Item(intSortowanieIdx)
                    If objKolumna.aapSortowanie.aapTyp <> clsSort.enuSortTyp.ZABLOKOWANE AndAlso _
                       objKolumna.aapSortowanie.aapTyp <> clsSort.enuSortTyp.ZABLOKOWANE_UZYTKOWNIK Then
                        objKolumna.aapSortowanie.aapTyp = clsSort.enuSortTyp.BRAK
                    End If
                End If
            Next intSortowanieIdx
        End If

        'ustawiam zgodnie ze starymi ustawieniami
        objKolumna = _aapKolumny.Item(intKolumna)
        ' Cycle: none, then descending, then ascending, then none again with Ctrl or Alt held, or
        ' descending again without them. Each change moves the column to the last sort priority.
        Select Case objKolumna.aapSortowanie.aapTyp
            Case clsSort.enuSortTyp.ZABLOKOWANE, clsSort.enuSortTyp.ZABLOKOWANE_UZYTKOWNIK
                ' Locked columns keep their state; the priorities are only renumbered.
                Call aafSortowaniePriorytet(-1)

            Case clsSort.enuSortTyp.BRAK
                objKolumna.aapSortowanie.aapTyp = clsSort.enuSortTyp.OPADAJACO
                objKolumna.aapSortowanie.aapPriorytet = aafSortowaniePriorytet(intKolumna)
                RaiseEvent aaeReloadDataNeeded()
                Call Me.Refresh()

            Case clsSort.enuSortTyp.OPADAJACO
                objKolumna.aapSortowanie.aapTyp = clsSort.enuSortTyp.NARASTAJACO
                objKolumna.aapSortowanie.aapPriorytet = aafSortowaniePriorytet(intKolumna)
                RaiseEvent aaeReloadDataNeeded()
                Call Me.Refresh()


            Case Else
                objKolumna.aapSortowanie.aapTyp = IIf(blnCtrl = True, clsSort.enuSortTyp.BRAK, clsSort.enuSortTyp.OPADAJACO)
                objKolumna.aapSortowanie.aapPriorytet = aafSortowaniePriorytet(intKolumna)
                RaiseEvent aaeReloadDataNeeded()
                Call Me.Refresh()

        End Select
    End Sub

    ''' <summary>
    ''' Renumbers all sort priorities and returns the priority for intKolumna. Actively sorted
    ''' columns keep their relative order. Unsorted and locked columns, and intKolumna itself, are
    ''' pushed behind them with a key of 10000 plus the index, and the sorted keys become 0, 1, 2
    ''' and so on. The return value counts the other actively sorted columns, which puts intKolumna
    ''' last among them. Example: with Ctrl held, A at priority 0 and B at 1, newly sorting C
    ''' returns 2, shown as 3 in C's marker. Passing -1 only renumbers.
    ''' </summary>
    Private Function aafSortowaniePriorytet(ByVal intKolumna As Integer) As Integer
        Dim intSortList() As Integer
        Dim intSortPri() As Integer
        Dim intSortWork As Integer
        Dim intSortPriorytet As Integer
        Dim objKolumna As clsGridTabelaKolumna

        intSortPriorytet = Integer.MaxValue - 1

        intSortWork = 0
        ReDim intSortList(_aapKolumny.Count - 1)
        ReDim intSortPri(_aapKolumny.Count - 1)
        'ustalam kolejność dla wszystkich kolumn
        For intSortWork = 0 To _aapKolumny.Count - 1
            intSortList(intSortWork) = intSortWork
            Select Case _aapKolumny.Item(intSortWork).aapSortowanie.aapTyp
                Case clsSort.enuSortTyp.BRAK, clsSort.enuSortTyp.ZABLOKOWANE, clsSort.enuSortTyp.ZABLOKOWANE_UZYTKOWNIK
                    'kolumny bez sortowania na końcu

                    intSortPri(intSortWork) = 10000 + intSortWork
                Case Else
                    If intKolumna = intSortWork Then
                        intSortPri(intSortWork) = 10000 + intSortWork
                    Else
                        intSortPri(intSortWork) = _aapKolumny.Item(intSortWork).aapSortowanie.aapPriorytet
                    End If
            End Select
        Next intSortWork
        ' Array.Sort orders the keys and carries the column indexes along with them, so each
        ' column's position in the sorted array becomes its new priority.
        Array.Sort(intSortPri, intSortList)
        For intSortWork = 0 To intSortList.GetUpperBound(0)
            _aapKolumny.Item(intSortList(intSortWork)).aapSortowanie.aapPriorytet = intSortWork * 1
        Next intSortWork

        intSortPriorytet = 0

        'ustalam maksymalny priorytet
        For intSortWork = 0 To _aapKolumny.Count - 1
            ' Only ascending and descending columns count; unsorted and locked columns do not.
            If intSortWork <> intKolumna Then
                objKolumna = _aapKolumny.Item(intSortWork)
                Select Case objKolumna.aapSortowanie.aapTyp
                    Case clsSort.enuSortTyp.NARASTAJACO, clsSort.enuSortTyp.OPADAJACO
                        intSortPriorytet += 1
                End Select
            End If
        Next

        Return intSortPriorytet
    End Function

    ''' <summary>
    ''' The filter object's clear event blanks every column filter and repaints.
    ''' </summary>
    Private Sub aafNaglowekFiltrClear() Handles _aapFiltr.aaeClear
        Dim intWork As Integer

        For intWork = 0 To _aapKolumny.Count - 1
            _aapKolumny.Item(intWork).aapFiltr = ""
        Next

        'przerysowuję
        Call Me.Refresh()
    End Sub

    Private Sub aafNaglowekFiltrDataChanged() Handles _aapFiltr.aaeDataChanged
        ' The filter control is shown only while the filter object is enabled.
        Me.ctrDataGridFiltr.Visible = _aapFiltr.aapEnabled
        Call Me.Refresh()
    End Sub

#End Region

#Region " - Events - Wiersze - "
    Private Sub aafBeforeWierszAdd(ByRef objWiersz As clsGridTabelaWiersz) Handles _aapWiersze.aaeBeforeWierszAdd
        ' Row-collection events are passed on to the host unchanged, and ByRef arguments carry the
        ' host's answers back to the collection.
        RaiseEvent aaeBeforeWierszAdd(objWiersz)
    End Sub
    Private Sub aafBeforeWierszRemove(ByVal intWiersz As Integer, _
                                      ByRef strKomunikat As String, _
                                      ByRef blnHandled As Boolean) Handles _aapWiersze.aaeBeforeWierszRemove
        RaiseEvent aaeBeforeWierszRemove(intWiersz, strKomunikat, blnHandled)
    End Sub
    Private Sub aafAfterWierszRemove() Handles _aapWiersze.aaeAfterWierszRemove
        RaiseEvent aaeAfterWierszRemove()
    End Sub
    ''' <summary>
    ''' On every selection change, the vertical scrollbar range is recomputed and the first selected
    ''' row is scrolled into view before the host is told.
    ''' </summary>
    Private Sub aafAfterSelectedRowChanged() Handles _aapWiersze.aaeSelectedIndexChanged
        Dim intWiersz As Integer
        Dim iw As Integer

        intWiersz = -1
        If _aapWiersze.aapSelectedIndex.Count > 0 Then
            intWiersz = _aapWiersze.aapSelectedIndex(0)
        End If

        'wyliczam ilość wierszy
        iw = _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle)
        ' With more rows than fit, the maximum is the overflow; otherwise both the value and the
        ' maximum drop to 0.
        Me.scr1Wiersz.Minimum = 0
        If _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - iw > 0 Then
            scr1Wiersz.Maximum = _aapWiersze.count(clsGridTabelaWiersze.enuCountParam.All) - iw
        Else
            scr1Wiersz.Value = 0
            scr1Wiersz.Maximum = 0
        End If

        ' A row below the page becomes the last visible row: with 20 rows per page and the top at
        ' 10, selecting row 35 scrolls to 16. A row above the top becomes the top row.
        If intWiersz > scr1Wiersz.Value + _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle) - 1 Then
            Me.scr1Wiersz.Value = Math.Min(Me.scr1Wiersz.Maximum, intWiersz - _aapWiersze.aapScrollValue(clsPdfFromNetGraphics.enuPaintUrzadzenie.Monitor, Me.ClientRectangle) + 1)
        ElseIf intWiersz <> -1 AndAlso intWiersz < scr1Wiersz.Value Then
            Me.scr1Wiersz.Value = Math.Max(0, intWiersz)
        End If
        ' The host learns the new first selected row only after scrolling, so any reads of the
        ' scroll position in its handler see the final value.
        RaiseEvent aaeSelectedRowChanged(intWiersz)
    End Sub
#End Region

#Region " - Events - Komórka - "
    Private Sub Naglowek_aaeDataChanged() Handles _aapNaglowek.aaeDataChanged
        ' Title changes alter heights that the layout depends on, so the size handler runs again.
        Call Me.aafSizeChanged(Me, New System.EventArgs)
    End Sub
#End Region

#Region " - Events - Stronnicowanie - "
    Private Sub _Strony_aaeDataChanged() Handles _Stronnicowanie.aaeDataChanged
        ' Paging changes are announced to the host.
        RaiseEvent aaeStronaChanged()

    End Sub
#End Region
#End Region

End Class
