''' <summary>
''' Dialog for editing the notary calculator parameters: two money amounts and five rounding-type
''' choices. On load it fills the five combo boxes with the same list of rounding types, loads the
''' stored parameters into `_aapParametry` and copies them into the controls. OK (toolbar button or
''' Enter) writes every control back into `_aapParametry`, marking any field that fails conversion
''' with an error tooltip. It saves and closes only when no field is marked. The two amount boxes
''' accept only digits, control keys and one comma, and are reformatted with space-separated
''' thousands when they lose focus.
''' </summary>
Public Class frmKalkulatorRejentaParametry
    ''' <summary>
    ''' Single parameter object shared by the whole form: loaded in aafFrmLoad, shown by aafInit,
    ''' refilled by aafKontrolaDanych and saved by the OK branch.
    ''' </summary>
    Private _aapParametry As New clsParametryKalkulatorRej

    Private Sub aafFrmLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim aapZaokrTypy As clsParametryKalkulatorRejZaokrTypy
        Dim intI As Integer
        Try
            'IKONA
            Me.Icon = clsObrazki.aafGetIconFromResource(clsObrazki.enuIDTyp.Program_64_Ikona.ToString + ".ico")
            'OPIS OKNA
            Me.Text = "Parametry kalkulatora rejenta ..."
            'TOOLBAR
            Me.ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, True, True)
            Me.ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
            Me.ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)

            ' The same rounding-type list goes into all five combos, one item per type holding its
            ' ID and trimmed name, so a stored ID means the same choice in every combo.
            intI = 0
            aapZaokrTypy = New clsParametryKalkulatorRejZaokrTypy
            For intI = 0 To aapZaokrTypy.Count - 1
                Me.cmbOplSadowa.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapZaokrTypy.Items(intI).ID, aapZaokrTypy.Items(intI).Nazwa.Trim, Nothing, Nothing, Nothing))
                Me.cmbPodatekPCC.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapZaokrTypy.Items(intI).ID, aapZaokrTypy.Items(intI).Nazwa.Trim, Nothing, Nothing, Nothing))
                Me.cmbPodatekSiD.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapZaokrTypy.Items(intI).ID, aapZaokrTypy.Items(intI).Nazwa.Trim, Nothing, Nothing, Nothing))
                Me.cmbSluzebnoscUzytkowanie.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapZaokrTypy.Items(intI).ID, aapZaokrTypy.Items(intI).Nazwa.Trim, Nothing, Nothing, Nothing))
                Me.cmbTaksa.Items.Add(New clsComboBoxItem(CheckState.Unchecked, aapZaokrTypy.Items(intI).ID, aapZaokrTypy.Items(intI).Nazwa.Trim, Nothing, Nothing, Nothing))
            Next
            aapZaokrTypy = Nothing

            ' The spaces in the format string are literal thousands separators; Trim drops the
            ' leading ones left over when the number has fewer digits, so 0 shows as 0.00 and
            ' 1234567.5 as 1 234 567.50, with the culture's decimal separator.
            Me.txtMiesWynagr.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            Me.txtOplZa1Str.Text = Format(0, "# ### ### ### ### ##0.00").Trim

            ' The court-fee rounding is shown but cannot be changed here; its combo is still read
            ' back and saved on OK.
            Me.cmbOplSadowa.Enabled = False

            ' The load must come before aafInit, which overwrites the zeros above with the stored
            ' values.
            _aapParametry.aafSqlLoad()
            aafInit()
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFrmLoad")
        End Try
    End Sub

    Private Sub aafInit()
        Try
            Me.txtOplZa1Str.Text = Format(_aapParametry.aapWypisKwota.atrWartosc, "# ### ### ### ### ##0.00").Trim
            Me.txtMiesWynagr.Text = Format(_aapParametry.aapMiesWynagrGUS.atrWartosc, "# ### ### ### ### ##0.00").Trim

            ' Each combo is selected by the rounding-type ID stored in the matching parameter.
            Me.cmbOplSadowa.aapSelectedItemID = _aapParametry.aapZaokrSad.atrWartosc
            Me.cmbPodatekPCC.aapSelectedItemID = _aapParametry.aapZaokrPcc.atrWartosc
            Me.cmbPodatekSiD.aapSelectedItemID = _aapParametry.aapZaokrSiD.atrWartosc
            Me.cmbSluzebnoscUzytkowanie.aapSelectedItemID = _aapParametry.aapZaokrSluzUzytk.atrWartosc
            Me.cmbTaksa.aapSelectedItemID = _aapParametry.aapZaokrTaksa.atrWartosc

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafInit")
        End Try
    End Sub

    Private Sub aafFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Puts the cursor in the first amount box once the window is visible.
            Me.txtOplZa1Str.Focus()
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormShown")
        End Try
    End Sub

    Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick
        Try
            Select Case intID
                Case clsToolbarObiektBase.enuID.Ok
                    ' The form stays open when validation fails; setting DialogResult is what
                    ' closes it, and only after a successful save. Wyjscie is handled like Anuluj
                    ' even though this form adds no such button.
                    If aafKontrolaDanych() = True Then
                        _aapParametry.aafSQLSave()
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If

                Case clsToolbarObiektBase.enuID.Anuluj, clsToolbarObiektBase.enuID.Wyjscie
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel

            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try
    End Sub

    Private Function aafKontrolaDanych() As Boolean
        ' Stays False on any unexpected exception, so OK then neither saves nor closes.
        aafKontrolaDanych = False
        Try
            Me.ctrToolTipNew.aapItems.Clear()
            ' The parameter object is cleared first and then refilled entirely from the controls,
            ' so what gets saved reflects the current screen.
            _aapParametry.aafClear()

            ' Each field is converted in its own Try, so one bad value does not stop the rest. All
            ' failing fields get a red error tooltip carrying the exception text, and the user
            ' sees them all at once.
            Try
                _aapParametry.aapMiesWynagrGUS.atrWartosc = CDec(Me.txtMiesWynagr.Text.Trim)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtMiesWynagr, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            Try
                _aapParametry.aapWypisKwota.atrWartosc = CDec(Me.txtOplZa1Str.Text.Trim)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtOplZa1Str, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            Try
                _aapParametry.aapZaokrPcc.atrWartosc = CShort(Me.cmbPodatekPCC.aapSelectedItemID)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.cmbPodatekPCC, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            Try
                _aapParametry.aapZaokrSad.atrWartosc = CShort(Me.cmbOplSadowa.aapSelectedItemID)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.cmbOplSadowa, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            Try
                _aapParametry.aapZaokrSiD.atrWartosc = CShort(Me.cmbPodatekSiD.aapSelectedItemID)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.cmbPodatekSiD, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            Try
                _aapParametry.aapZaokrSluzUzytk.atrWartosc = CShort(Me.cmbSluzebnoscUzytkowanie.aapSelectedItemID)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.cmbSluzebnoscUzytkowanie, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            Try
                _aapParametry.aapZaokrTaksa.atrWartosc = CShort(Me.cmbTaksa.aapSelectedItemID)
            Catch ex As Exception
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.cmbTaksa, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try

            ' The error-tooltip count decides the result. The message box appears once, and focus
            ' moves to the first marked control.
            If Me.ctrToolTipNew.aapItems.aafCount(clsTooltipItem.enuTyp.Blad) > 0 Then
                MessageBox.Show("Popraw pola oznaczone czerwonym kolorem i naciśnij klawisz OK jeszcze raz ...", "Formularz zawiera błędy !!!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.ctrToolTipNew.aapItems.aafGetFirstItem(clsTooltipItem.enuTyp.Blad).aapKontrolka.Focus()
            Else
                aafKontrolaDanych = True
            End If

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafKontrolaDanych")
        End Try
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Select Case keyData
                Case Keys.Escape
                    ' Escape is always consumed (Return True), even when the user answers No and
                    ' the window stays open.
                    If MessageBox.Show("Czy chcesz anulować zmiany i zamknąć okno ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Anuluj, ctrToolbar.enuButtonClickObszar.Klawisz)
                    End If
                    Return True

                Case Keys.Enter
                    ' Enter triggers OK only while the OK button is enabled. Otherwise it falls
                    ' through to Return False so the focused control gets the key normally.
                    ' Because this runs before the control's key handling, the text boxes' own
                    ' Enter branch only runs in that case.
                    If DirectCast(Me.ctrToolbar.aapObiekty.aapItemById(clsToolbarObiektBase.enuID.Ok), clsToolbarObiektKlawisz).aapEnabled = True Then
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Ok, ctrToolbar.enuButtonClickObszar.Klawisz)
                        Return True
                    End If

            End Select

            ' If an exception is caught, the function returns its default False and the key is
            ' passed on.
            Return False
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "ProcessCmdKey")
        End Try
    End Function

    Private Sub txtKwota_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMiesWynagr.KeyPress, txtOplZa1Str.KeyPress
        Dim intZnak As Int16

        Try
            ' The character code is matched against key values: Keys.Back is 8 and Keys.Enter is
            ' 13. These cases are tested before the general range below.
            intZnak = Asc(e.KeyChar)

            Select Case intZnak

                Case System.Windows.Forms.Keys.Back
                    'klawisz BACKSPACE

                Case System.Windows.Forms.Keys.Enter
                    'klawisz ENTER

                    e.Handled = True
                    ' Enter is swallowed and turned into Tab, so it moves focus to the next
                    ' control instead of being typed.
                    SendKeys.Send("{TAB}")
                    intZnak = 0

                ' Other control characters and space (code 32) are allowed through.
                Case Is <= 32
                    'gdy nacisniesz klawisz ze znakami "ctrl", "shift", backspace", "escape", "Enter", "tab", "spacja"
                    intZnak = 0

                Case 48 To 57
                    'gdy nie nacisnieto klawisza z liczba, musital przeojsc powyzszy test, wiec --> nacisniety klawisz musi byc liczba od 0 do 9 ,bo w przeciwnym razie -->
                    'nie zostanie dodany znak

                Case 44
                    Select Case CType(sender, System.Windows.Forms.TextBox).Name

                        Case Me.txtMiesWynagr.Name
                            If Me.txtMiesWynagr.Text.IndexOf(",") <> -1 Then
                                Me.txtMiesWynagr.SelectionStart = Me.txtMiesWynagr.Text.IndexOf(",") + 1
                                e.Handled = True
                            End If

                        Case Me.txtOplZa1Str.Name
                            If Me.txtOplZa1Str.Text.IndexOf(",") <> -1 Then
                                Me.txtOplZa1Str.SelectionStart = Me.txtOplZa1Str.Text.IndexOf(",") + 1
                                e.Handled = True
                            End If

                    End Select

                ' Everything else is rejected, including a dot and a minus sign.
                Case Else
                    'gdy nacisnieto inny klawisz niz backspace, enter lub liczbe, to --> nie zostanie dodany z znak
                    e.Handled = True

            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtKwota_KeyPress")
        End Try
    End Sub

    Private Sub txtKwota_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiesWynagr.LostFocus, txtOplZa1Str.LostFocus
        Try
            Select Case CType(sender, System.Windows.Forms.TextBox).Name

                Case Me.txtMiesWynagr.Name
                    ' Text that IsNumeric rejects is left as typed, so aafKontrolaDanych can mark
                    ' it when OK is pressed. Numeric text is reformatted the same way as on load,
                    ' for example "1500" becomes "1 500,00".
                    If IsNumeric(Me.txtMiesWynagr.Text) = True Then
                        Me.txtMiesWynagr.Text = Format(CDec(Me.txtMiesWynagr.Text), "# ### ### ### ### ##0.00").Trim
                    End If

                Case Me.txtOplZa1Str.Name
                    If IsNumeric(Me.txtOplZa1Str.Text) = True Then
                        Me.txtOplZa1Str.Text = Format(CDec(Me.txtOplZa1Str.Text), "# ### ### ### ### ##0.00").Trim
                    End If

            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtKwota_LostFocus")
        End Try
    End Sub

End Class
