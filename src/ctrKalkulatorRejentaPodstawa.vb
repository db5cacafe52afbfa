' Holds a single text box for a shared base amount used in fee and tax calculations, inside a
' toolbar panel. The two-argument constructor records mode, view and the starting amount, and Load
' registers the tooltip and shows zero. After Load, every text edit runs aafSave, which validates
' through aafKontrolaDanych, parses the text into the stored decimal and then raises
' aaeDaneChanged. The aapFormClosing flag skips both the validity check and the parse, so the last
' stored amount survives while the form shuts.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D
Imports RenneNexModul

Public Class ctrKalkulatorRejentaPodstawa
    Inherits ctrToolbarPanelBase
    '--------------------------------------------------------------------------
    '--- Constructors
    '--------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        '-------------
        InitializeComponent()
        '-------------
    End Sub
    '
    Public Sub New(ByVal intTryb As enuTryb, ByVal intWidok As enuWidok, ByVal decPodstawa As Decimal)
        MyBase.New()
        '-------------
        InitializeComponent()
        '-------------
        aapWidthUkryj = Width                                 'Szerokosc wymiarow panelu kontroli
        aapWidthPokaz = Width                                '(ponizej musi byc usysawione 'Top=2' w Properties.Layout !!!)
        aapHeightNormal = Height
        '
        aapTryb = intTryb
        ' The amount goes straight into the field, not the property, because the property setter
        ' would write to the text box.
        aapWidok = intWidok
        '
        _aapPodstawa = decPodstawa
    End Sub
    '--------------------------------------------------------------------------
    '--- Constants & Variables
    '--------------------------------------------------------------------------
    Private _aapInitOK As Boolean = False
    '
    Private _aapFormClosing As Boolean = False
    '
    Private _aapPodstawa As Decimal = 0D
    '--------------------------------------------------------------------------
    '--- Declarations
    '--------------------------------------------------------------------------
    Friend Shadows Event aaeDaneChanged()
    '--------------------------------------------------------------------------
    '--- Properties
    '--------------------------------------------------------------------------
    Friend Property aapFormClosing() As Boolean
        Get
            Return _aapFormClosing
        End Get
        Set(ByVal value As Boolean)
            _aapFormClosing = value
        End Set
    End Property
    '
    Friend Property aapPodstawa() As Decimal
        Get
            Return _aapPodstawa
        End Get
        Set(ByVal value As Decimal)
            _aapPodstawa = value
            ' The pattern groups digits in threes with literal spaces, and unused # places leave
            ' leading spaces that Trim removes; 1234567.5 shows as "1 234 567" followed by the
            ' culture's decimal separator and "50".
            txtPodstawa.Text = Format(_aapPodstawa, "# ### ### ### ### ##0.00").Trim
        End Set
    End Property
    '--------------------------------------------------------------------------
    '--- Initialize
    '--------------------------------------------------------------------------
    Private Sub ctr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The informational tooltip added here is the same one that aafKontrolaDanych puts
            ' back on every check.
            ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(txtPodstawa, Nothing, clsTooltipItem.enuTyp.Informacja, "PODSTAWA", "Podstawa (wspólna) dla wyliczenia opłat i podatków ..."))
            '
            txtPodstawa.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            '
            _aapInitOK = True
        Catch ex As Exception
            ' Load errors go to the application diagnostics log, and _aapInitOK then stays False,
            ' which leaves the text box without auto-save.
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "ctr_Load")
        End Try
    End Sub
    '--------------------------------------------------------------------------
    '--- Public Fuctions 
    '--------------------------------------------------------------------------
    Friend Overrides Function aafLoad() As Boolean
        Dim bolRes As Boolean = False
        '-------------
        Try
            ' A zero or negative amount leaves the current text unchanged.
            If _aapPodstawa > 0 Then
                txtPodstawa.Text = Format(_aapPodstawa, "# ### ### ### ### ##0.00").Trim
            End If
            '---
            bolRes = True
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafLoad")
        End Try
        '
        Return bolRes
    End Function
    '
    Friend Overrides Function aafSave() As Boolean
        Dim bolRes As Boolean = False
        '-------------
        Try
            If aafKontrolaDanych() Then
                ' While the form is closing the text is not parsed, so the stored amount is kept
                ' even if the box holds an invalid value.
                If _aapFormClosing = False Then _aapPodstawa = CDec(txtPodstawa.Text.Trim)
                '---
                bolRes = True
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafSave")
        End Try
        '
        Return bolRes
    End Function
    '
    Friend Function aafKontrolaDanych() As Boolean
        Dim bolRes As Boolean = False
        '-------------
        Try
            '---Clear
            ctrToolTipNew.aapItems.aafChangeTooltip(txtPodstawa, Nothing, clsTooltipItem.enuTyp.Informacja, "PODSTAWA", "Podstawa (wspólna) dla wyliczenia opłat i podatków ...")
            '
            Try
                ' The inner Try turns a failed check into an error tooltip instead of a
                ' diagnostics entry, so the outer code can go on to count errors.
                If _aapFormClosing = False AndAlso clsMath.aafIsDecimal(txtPodstawa.Text.Trim) = False Then
                    Throw New Exception("Nieprawidłowa wartość !")
                End If
            Catch ex As Exception
                ' The result then depends on the number of error-type tooltips in the whole
                ' collection, not only on this text box.
                ctrToolTipNew.aapItems.aafChangeTooltip(txtPodstawa, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            '
            Refresh()       'Odswiezenie Controls.Wszystkie
            '---
            If ctrToolTipNew.aapItems.aafCount(clsTooltipItem.enuTyp.Blad) > 0 Then Exit Try
            '
            bolRes = True
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafKontrolaDanych")
        End Try
        '
        Return bolRes
    End Function
    '--------------------------------------------------------------------------
    '--- Private Processing
    '--------------------------------------------------------------------------
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            MyBase.OnPaint(e)
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "OnPaint")
        End Try
    End Sub
    '
    Private Sub txtPodstawa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPodstawa.KeyPress
        Dim shtAscii As Short
        '----
        Try
            shtAscii = CShort(Asc(e.KeyChar))
            Select Case shtAscii
                ' Backspace passes through unchanged, so typed digits can still be deleted.
                Case CShort(Keys.Back)      'Backspace = 8
                    '...standard
                Case CShort(Keys.Enter)     'Enter = 13
                    ' Enter is swallowed, and a Tab keystroke is sent so focus moves to the next
                    ' control.
                    e.Handled = True
                    SendKeys.Send("{TAB}") '...alternatywnie
                    shtAscii = 0
                Case Is <= 32    'W	    00-32		        Control characters.
                    shtAscii = 0    '...this control char was not ASCII 32.
                ' Digits are the only printable characters accepted without a condition.
                Case 48 To 57   'W	    48-57	    0-9	    Numeric digits.
                    '...standard
                Case CShort(Asc(","))
                    ' A second comma is swallowed, and the caret jumps to just after the existing
                    ' comma; this keeps at most one comma in the text.
                    If txtPodstawa.Text.IndexOf(",") <> -1 Then
                        txtPodstawa.SelectionStart = txtPodstawa.Text.IndexOf(",") + 1
                        e.Handled = True
                    End If
                Case Else
                    ' Every other character, including '.' and '-', is rejected.
                    e.Handled = True    'Zakaz pisania znaków (po naciśnięciu klawisza nie będzie żadnego znaku)
            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "txtPodstawa_KeyPress")
        End Try
    End Sub
    '
    Private Sub txtPodstawa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPodstawa.TextChanged
        Try
            ' The flag blocks saving until Load has finished filling in the initial text.
            If _aapInitOK = True Then
                aafSave()
                ' The event is raised even when aafSave returned False, so listeners must read
                ' aapPodstawa, which keeps its last valid value.
                RaiseEvent aaeDaneChanged()
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "txtPodstawa_TextChanged")
        End Try
    End Sub

End Class
