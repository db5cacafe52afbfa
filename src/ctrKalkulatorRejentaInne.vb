''' <summary>
''' A calculator control for an "other" item: the amount typed into txtKwota is taken as the net
''' amount, and VAT and gross are worked out by a clsONP instance and shown beside it. Load adds a
''' delete button, zeroes every box and only then sets the init flag. After that, each change to the
''' amount recalculates, copies the three results into aapNetto, aapVat and aapBrutto, and raises
''' aaeDaneChanged. The delete button asks for confirmation and raises aaeUsun with the control's
''' ID, leaving removal to whoever handles it. Exceptions in each handler go to the application's
''' diagnostics instead of propagating.
''' </summary>
Public Class ctrKalkulatorRejentaInne
    Inherits ctrKalkulatorRejentaBase

#Region "Zmienne globalne"
    Private _aapONP As New clsONP
    ''' <summary>
    ''' Stays False while Load writes the initial texts, so the TextChanged those writes cause does
    ''' no recalculation and raises no event.
    ''' </summary>
    Private _aapInitOK As Boolean = False
#End Region

#Region "Zdarzenia"

    Friend Event aaeDaneChanged()
    ''' <summary>
    ''' Raised with this control's aapID.
    ''' </summary>
    Friend Event aaeUsun(ByVal intID As Int64)

#End Region

#Region "Funkcje prywatne"

    Friend Sub New(ByVal intID As Long)
        MyBase.New(enuTyp.Inne, intID)

        InitializeComponent()

    End Sub

    Private Sub aafCtrLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Dodaję button usuwania
            Dim aaBtnUsun As New Button
            pnlNaglowek.Controls.Add(aaBtnUsun)
            aaBtnUsun.Dock = DockStyle.Right
            aaBtnUsun.Width = 60
            aaBtnUsun.Text = "Usuń"
            aaBtnUsun.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_Del, "png")
            aaBtnUsun.ImageAlign = ContentAlignment.MiddleLeft
            aaBtnUsun.TextImageRelation = TextImageRelation.ImageBeforeText
            ' Changes the button's z-order in the header panel, which decides where it sits among
            ' the panel's other docked controls.
            aaBtnUsun.BringToFront()
            AddHandler aaBtnUsun.Click, AddressOf aafUsun

            'ustawiam tekst txtKwota
            txtKwota.Text = Format(0, "# ### ### ### ### ##0.00").Trim

            'ustawiam tekst txtNetto
            txtNetto.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtNetto.BackColor = Color.White

            'ustawiam tekst txtVat
            txtVat.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtVat.BackColor = Color.White

            'ustawiam tekst txtBrutto
            txtBrutto.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtBrutto.BackColor = Color.White

            _aapInitOK = True

        Catch ex As Exception
            ' If any step above fails, _aapInitOK stays False and later amount changes never
            ' recalculate.
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafCtrLoad")
        End Try
    End Sub

    Friend Sub aafPrzelicz()
        Dim aaDecBrutto As Decimal
        Try
            Dim aaDecKwota As Decimal = 0
            ' Text that is not a valid decimal counts as zero, so "abc" gives net, VAT and gross
            ' of 0.00.
            If clsMath.aafIsDecimal(txtKwota.Text.Trim) Then aaDecKwota = CDec(txtKwota.Text.Trim)
            'Kwota netto
            txtNetto.Text = Format(aaDecKwota, "# ### ### ### ### ##0.00").Trim

            'Vat
            Dim aaDecVat As Decimal = _aapONP.aafVat(aaDecKwota)
            ' The grouping spaces in the pattern are literal characters, and Trim drops any left
            ' before the first digit.
            txtVat.Text = Format(aaDecVat, "# ### ### ### ### ##0.00").Trim

            'Brutto
            aaDecBrutto = _aapONP.aafBrutto(aaDecKwota)
            txtBrutto.Text = Format(aaDecBrutto, "# ### ### ### ### ##0.00").Trim
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafPrzelicz")
        End Try
    End Sub

    Private Sub aafTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKwota.TextChanged
        Try
            If _aapInitOK Then
                aafPrzelicz()

                ' Runs after aafPrzelicz and reads back the displayed two-decimal texts, so the
                ' stored values match what is shown.
                aapNetto = CDec(txtNetto.Text.Trim)
                aapVat = CDec(txtVat.Text.Trim)
                aapBrutto = CDec(txtBrutto.Text.Trim)

                RaiseEvent aaeDaneChanged()
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafTextChanged")
        End Try

    End Sub

    Private Sub txtKwota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKwota.KeyPress
        Try
            ' Asc gives the character code, which matches the Keys values used below for backspace
            ' (8), Enter (13), space (32) and digits 0–9 (48–57).
            Dim shtKlawisz As Short = Asc(e.KeyChar)

            Select Case shtKlawisz
                Case System.Windows.Forms.Keys.Back 'backspace
                    Exit Sub

                Case System.Windows.Forms.Keys.Enter
                    e.Handled = True
                    ' Enter is swallowed and replaced by Tab, moving focus on and triggering the
                    ' LostFocus reformatting.
                    Windows.Forms.SendKeys.Send("{TAB}")
                    shtKlawisz = 0

                Case Is <= System.Windows.Forms.Keys.Space
                    shtKlawisz = 0

                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D9
                    Exit Sub

                Case 44 'przecinek
                    ' Only one comma is allowed: a second one is swallowed and the caret jumps
                    ' just past the existing comma.
                    If txtKwota.Text.IndexOf(",") <> -1 Then
                        txtKwota.SelectionStart = txtKwota.Text.IndexOf(",") + 1
                        e.Handled = True
                        Exit Sub
                    End If

                Case Else
                    ' Any other character, such as a period or minus sign, is rejected.
                    e.Handled = True
            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtKwota_KeyPress")
        End Try
    End Sub

    Private Sub txtKwota_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKwota.LostFocus
        Try
            If clsMath.aafIsDecimal(txtKwota.Text.Trim) Then
                ' Normalises valid input to two decimals on leaving the box, so "12,5" becomes
                ' "12,50".
                txtKwota.Text = Format(CDec(txtKwota.Text.Trim), "# ### ### ### ### ##0.00").Trim
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtKwota_LostFocus")
        End Try
    End Sub

    Private Sub aafUsun()
        Try
            ' Only the Yes answer raises aaeUsun.
            If MessageBox.Show("Czy na pewno chcesz usunąć wybrany składnik?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                RaiseEvent aaeUsun(Me.aapID)
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafUsun")
        End Try
    End Sub

    Private Sub aafWord()
        Try

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafUsun")
        End Try
    End Sub

#End Region


End Class
