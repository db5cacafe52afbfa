' Checks a typed PESEL, NIP, REGON or IBAN number and colours the text box green when it is valid
' and red when it is not. The radio buttons choose the number type. Any change of text or type
' runs aafSprawdzNumer, which hands the text to the matching validator in clsIdentyfikatory or
' clsBankKonta. The text-change handler also stores the current type in enuTypNumer, which sets
' the keystroke filter and the length limit. It then rebuilds the clsKalkulatorPeselNipRegonIban
' value exposed by the property. Setting that property writes the type and number back into the
' controls, which can raise the same change events.
#Region "Importy przestrzeni nazw"
Imports System.ComponentModel
#End Region
Public Class ctrKalkulatorPeselNipRegonIban
    Enum enuTyp
        PESEL
        NIP
        REGON
        IBAN
    End Enum
    Friend ReadOnly aapPomoc As String = ""

    ''' <summary>
    ''' The default is an empty NIP number, matching the NIP button the constructor checks.
    ''' </summary>
    Private _KalkulatorPeselNipRegonIban As New clsKalkulatorPeselNipRegonIban("", enuTyp.NIP)
    Friend Property aapKalkulatorPeselNipRegonIban() As clsKalkulatorPeselNipRegonIban
        Get
            Return _KalkulatorPeselNipRegonIban
        End Get
        Set(ByVal value As clsKalkulatorPeselNipRegonIban)
            ' The stored instance may not last, because changing the checked button or the text
            ' raises TextChanged, and that handler replaces this field with a new object built
            ' from the trimmed text.
            _KalkulatorPeselNipRegonIban = value
            'Ustaw typ numeru
            Select Case value.Typ
                Case enuTyp.NIP : rbNIP.Checked = True
                Case enuTyp.PESEL : rbPESEL.Checked = True
                Case enuTyp.REGON : rbREGON.Checked = True
                Case enuTyp.IBAN : rbIBAN.Checked = True
            End Select
            'Ustaw numer
            txtNumer.Text = value.Numer
        End Set
    End Property

    '''<summary>Właściwość przechowuje parametr z typem numeru</summary>
    Private enuTypNumer As enuTyp = enuTyp.PESEL

    Public Sub New()
        Me.InitializeComponent()
        ' When this changes the selection, rb_CheckedChanged runs the TextChanged logic. That sets
        ' enuTypNumer to NIP and MaxLength to 12 before any typing, so the key filter matches the
        ' shown type instead of the PESEL field default.
        rbNIP.Checked = True
    End Sub

    '''<summary>Funkcja sprawdza poprawność numeru</summary>
    Friend Function aafSprawdzNumer(Optional ByVal strNumer As String = "", Optional ByVal TypNumer As enuTyp = enuTyp.NIP) As Boolean
        ' A non-blank strNumer is loaded into the controls together with TypNumer. A blank one
        ' validates whatever is on screen, and TypNumer is then ignored. For example,
        ' aafSprawdzNumer("", enuTyp.NIP) with PESEL checked still validates as PESEL. Any
        ' exception is logged and the function returns False.
        Try
            aafSprawdzNumer = False
            'Ustaw wpisany numer
            If strNumer.Trim.Length > 0 Then
                txtNumer.Text = strNumer
                'Ustaw wpisany typ numeru
                Select Case TypNumer
                    Case enuTyp.IBAN : rbIBAN.Checked = True
                    Case enuTyp.NIP : rbNIP.Checked = True
                    Case enuTyp.PESEL : rbPESEL.Checked = True
                    Case enuTyp.REGON : rbREGON.Checked = True
                End Select
            End If
            'Sprawdź poprawność numeru
            Dim blnOK As Boolean = False
            ' Select Case True takes the first checked button in this order.
            Select Case True
                Case rbPESEL.Checked : blnOK = clsIdentyfikatory.aafIsValidPESEL(txtNumer.Text, False, False)
                Case rbNIP.Checked : blnOK = clsIdentyfikatory.aafIsValidNIP(txtNumer.Text, False, False, False)
                Case rbREGON.Checked : blnOK = clsIdentyfikatory.aafIsValidREGON(txtNumer.Text, False, False)
                Case rbIBAN.Checked : blnOK = clsBankKonta.aafIsValidNumber(txtNumer.Text, False, False)
            End Select
            'Sprawdź poprawność numeru
            If blnOK Then
                ' The colour shows the result to the user, and the return value lets callers such
                ' as TextChanged act on it.
                txtNumer.ForeColor = Color.Green
                aafSprawdzNumer = True
            Else
                txtNumer.ForeColor = Color.Red
            End If
        Catch ex As Exception : aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafSprawdzNumer")
        End Try
    End Function
#Region "Zdarzenia"

    Private Sub ctrKalkulatorPeselNipRegonIban_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Zainicjalizuj dymki
            Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(Me.gbTypy, Nothing, clsTooltipItem.enuTyp.Informacja, "TYP NUMERU", "Wybierz typ numeru, który chcesz sprawdzić ..."))
            Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(Me.rbNIP, Nothing, clsTooltipItem.enuTyp.Informacja, "TYP NUMERU", "Wybierz typ numeru, który chcesz sprawdzić ..."))
            Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(Me.rbPESEL, Nothing, clsTooltipItem.enuTyp.Informacja, "TYP NUMERU", "Wybierz typ numeru, który chcesz sprawdzić ..."))
            Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(Me.rbREGON, Nothing, clsTooltipItem.enuTyp.Informacja, "TYP NUMERU", "Wybierz typ numeru, który chcesz sprawdzić ..."))
            Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(Me.rbIBAN, Nothing, clsTooltipItem.enuTyp.Informacja, "TYP NUMERU", "Wybierz typ numeru, który chcesz sprawdzić ..."))
            Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(Me.txtNumer, Nothing, clsTooltipItem.enuTyp.Informacja, "NUMER", "Podaj numer (PESEL, NIP, REGON lub numer rachunku bankowego) do sprawdzenia ..."))
            'Zamień na duże litery
            txtNumer.CharacterCasing = Windows.Forms.CharacterCasing.Upper
        Catch ex As Exception : aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "frmKalkulatorPeselNipRegonIban_Load")
        End Try
    End Sub
    ''' <summary>
    ''' Passes focus to the text box so the user can type at once.
    ''' </summary>
    Private Sub ctrKalkulatorPeselNipRegonIban_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        txtNumer.Focus()
    End Sub

    Private Sub txtNumer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumer.GotFocus
        Try
            ' Selecting all the text on focus lets a new number replace the old one in a single
            ' entry.
            txtNumer.SelectionStart = 0
            txtNumer.SelectionLength = txtNumer.Text.Length
        Catch ex As Exception : aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtNumer_GotFocus")
        End Try
    End Sub
    ''' <summary>
    ''' Filters keys using enuTypNumer, the type stored by the last TextChanged, not the radio
    ''' buttons read directly. Setting Handled to True drops the key.
    ''' </summary>
    Private Sub txtNumer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumer.KeyPress
        Try
            'Pobierz kod znaku
            Dim nKod As Int16 = Asc(e.KeyChar)
            'Przejdź przez definicje 
            Select Case enuTypNumer
                Case enuTyp.PESEL, enuTyp.REGON
                    Select Case nKod
                        Case Asc(vbBack) 'Backspace
                        ' Enter runs validation on the current text and type, and the NIP argument
                        ' has no effect because the number is blank. The key is dropped so the box
                        ' gets no newline.
                        Case Asc(vbCr) 'Enter
                            e.Handled = True
                            aafSprawdzNumer("", enuTyp.NIP)
                            nKod = 0
                            Exit Sub
                        ' Codes up to 32 that were not matched above are left unhandled and reach
                        ' the box. These are the space and control keys such as Ctrl+V, which is
                        ' code 22, so pasting still works for PESEL and REGON.
                        Case Is <= Asc(Chr(32)) 'Znaki kontrolnie
                            nKod = 0
                        Case Asc("0") To Asc("9") 'Cyfry
                        Case Else
                            e.Handled = True
                    End Select
                ' NIP and IBAN also accept letters. Space, hyphen and control keys other than
                ' Enter and Backspace are dropped, and that includes Ctrl+V.
                Case enuTyp.NIP, enuTyp.IBAN
                    Select Case nKod
                        Case Asc(vbCr) 'Enter
                            e.Handled = True
                            aafSprawdzNumer("", enuTyp.NIP)
                            nKod = 0
                        Case Asc("A") To Asc("Z") 'Duże litery
                        Case Asc("0") To Asc("9") 'Cyfry
                        Case Asc(vbBack) 'Backspace
                        Case Asc("a") To Asc("z") 'Małe litery
                        Case Asc(vbBack) 'Backspace
                        Case Else
                            e.Handled = True
                    End Select
            End Select
        Catch ex As Exception : aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtNumer_KeyPress")
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs first. The stored type and limit are then refreshed from the buttons, and
    ''' finally the value object is rebuilt.
    ''' </summary>
    Private Sub txtNumer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumer.TextChanged
        Try
            'Sprawdź poprawność numeru
            If aafSprawdzNumer() Then
                txtNumer.ForeColor = Color.Green
            Else
                txtNumer.ForeColor = Color.Red
            End If
            'Ustaw typ numeru
            Select Case True
                ' MaxLength only limits typing, so text set in code can be longer. The limits are
                ' 11 for PESEL, 12 for NIP, 14 for REGON and 50 for IBAN.
                Case rbPESEL.Checked : enuTypNumer = enuTyp.PESEL : txtNumer.MaxLength = 11
                Case rbNIP.Checked : enuTypNumer = enuTyp.NIP : txtNumer.MaxLength = 12
                Case rbREGON.Checked : enuTypNumer = enuTyp.REGON : txtNumer.MaxLength = 14
                Case rbIBAN.Checked : enuTypNumer = enuTyp.IBAN : txtNumer.MaxLength = 50
            End Select
            'Zwolij przypisaną zmienną
            _KalkulatorPeselNipRegonIban = Nothing
            'Przypisz nową wartość
            _KalkulatorPeselNipRegonIban = New clsKalkulatorPeselNipRegonIban(txtNumer.Text.Trim, enuTypNumer)
        Catch ex As Exception : aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtNumer_TextChanged")
        End Try
    End Sub
    Private Sub rb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbIBAN.CheckedChanged, rbPESEL.CheckedChanged, rbREGON.CheckedChanged, rbNIP.CheckedChanged
        Try
            ' Reusing the text handler means that switching type revalidates the same text and
            ' updates the filter and length limit. CheckedChanged fires for both the button being
            ' cleared and the one being checked, so this runs twice per switch.
            txtNumer_TextChanged(Me, New System.EventArgs)
        Catch ex As Exception : aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "rb_CheckedChanged")
        End Try
    End Sub
#End Region
End Class
