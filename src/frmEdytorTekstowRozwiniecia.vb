' Lets the user edit one clsRejentRozwiniecieSlowne object: a value, a type chosen in cmbTyp and
' an entry chosen in cmbPrzypadek. The caller passes an existing object to the constructor or
' passes none, and Load fills both combos and copies the object into the controls. The type
' decides whether the date picker or the text box is shown, and txtLiczba_KeyPress filters typing
' in the text box differently for each type. OK, from the toolbar or the Enter key, runs
' aafKontrolaDanych, which marks bad input with error tooltips, rebuilds the object from the
' controls and closes the dialog with OK only when no error tooltip is left. The caller reads the
' result through aapRozwiniecieSlowne.
Option Explicit On


#Region "Imports"


#End Region

Friend Class frmEdytorTekstowRozwiniecia


#Region "Deklaracje zmiennych"
    ''' <summary>
    ''' The object being edited. It stays Nothing after the parameterless constructor until Load
    ''' creates a default, and aafKontrolaDanych replaces it with a fresh object built from the
    ''' controls.
    ''' </summary>
    Private _RozwiniecieSlowne As clsRejentRozwiniecieSlowne = Nothing

    ''' <summary>
    ''' Result for the caller once the dialog has closed. It is rebuilt on every OK attempt, before
    ''' the error count is read, so it reflects the controls as of the last check.
    ''' </summary>
    Friend ReadOnly Property aapRozwiniecieSlowne() As clsRejentRozwiniecieSlowne
        Get
            Return _RozwiniecieSlowne
        End Get
    End Property


#End Region

#Region "Konstruktory i destruktory klasy"
    ''' <summary>
    ''' Leaves _RozwiniecieSlowne as Nothing, so Load falls back to a value of 0, type Liczba and
    ''' Mianownik.
    ''' </summary>
    Friend Sub New()

        ' Wywołanie wymagane przez projektanta.
        InitializeComponent()

        ' W metodzie InitializeComponent() należy umieścić wszelki kod inicjacji.

    End Sub

    ''' <summary>
    ''' Keeps the caller's object so that Load can take the initial value, type and case from it.
    ''' </summary>
    Friend Sub New(ByVal objRozwiniecieSlowne As clsRejentRozwiniecieSlowne)

        ' Wywołanie wymagane przez projektanta.
        InitializeComponent()

        _RozwiniecieSlowne = objRozwiniecieSlowne

        ' W metodzie InitializeComponent() należy umieścić wszelki kod inicjacji.

    End Sub

#End Region

#Region "Metody"

    ''' <summary>
    ''' Builds the toolbar, fills both combos, makes sure an object exists, shows the editor that
    ''' fits its type and finally selects the stored type and case. The combos are filled before the
    ''' IDs are set at the end, so those IDs have items to match.
    ''' </summary>
    Private Sub aafFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            'Tytuł formularza
            Me.Text = "Rozwinięcie słowne ..."

            'Przyciski menu
            With ctrToolbar
                ' Of these buttons, only Ok and Anuluj change the dialog result in
                ' aafToolbarButtonClick.
                .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, True, True)
                .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
                .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
                .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
                .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
            End With
            Dim intID As Integer = 0
            Dim objD As New clsRejentRozwiniecieSlowneTypy
            ' Each combo item carries the collection entry's ID and Nazwa. The ID is what
            ' aapSelectedItemID matches, both here and in aafKontrolaDanych.
            For intID = 0 To objD.Count - 1
                cmbTyp.Items.Add(New clsComboBoxItem(CheckState.Unchecked, objD(intID).ID, objD(intID).Nazwa, Nothing))
            Next
            objD = Nothing
            Dim objP As New clsRejentRozwiniecieSlownePrzypadki
            For intID = 0 To objP.Count - 1
                cmbPrzypadek.Items.Add(New clsComboBoxItem(CheckState.Unchecked, objP(intID).ID, objP(intID).Nazwa, Nothing))
            Next
            objP = Nothing

            'Ustawienie wartości domyślnych
            If IsNothing(_RozwiniecieSlowne) Then
                ' Default used when the form was opened without an object: value 0, number type,
                ' Mianownik.
                _RozwiniecieSlowne = New clsRejentRozwiniecieSlowne(0, modEdytorTekstow.enuUslugaEdytorTyp.Liczba, modEdytorTekstow.enuPrzypadek.Mianownik)
            End If

            ' The date type uses the date picker; every other type edits the value as text.
            If _RozwiniecieSlowne.aapTyp = enuUslugaEdytorTyp.Data Then
                txtLiczba.Visible = False
                dtData.Visible = True
                ' Focus may do nothing while the form is still hidden during Load, so aafFormShown
                ' sets it again once the form is visible.
                dtData.Focus()
                Dim strData As String = _RozwiniecieSlowne.aapWartosc.ToString.Trim
                ' Normalises the separators so that "15-03-2020" and "15.03.2020" are handled the
                ' same way below.
                If strData.IndexOf("-") > -1 Then strData = strData.Replace("-", ".")
                If strData.IndexOf(".") > -1 Then
                    Dim strT() As String = strData.Split(".")
                    ' The order is reversed only when the third part has four characters. For
                    ' example, "15.03.2020" splits into 15, 03 and 2020 and becomes "2020.03.15",
                    ' while "2020.03.15" keeps its order because its last part "15" is two
                    ' characters long.
                    If strT.Length = 3 AndAlso strT(2).Trim.Length = 4 Then
                        Dim strB As String = ""
                        strB = strB & strT(2) & "." & strT(1) & "." & strT(0)
                        strData = strB
                    End If
                End If
                Try
                    ' Any text that CDate cannot read falls back to today's date instead of
                    ' stopping the load.
                    dtData.Value = CDate(strData)
                Catch ex As Exception
                    dtData.Value = Today
                End Try
            Else
                txtLiczba.Visible = True
                dtData.Visible = False
                ' The stored value is shown as text, right-aligned like a number.
                txtLiczba.Text = _RozwiniecieSlowne.aapWartosc
                txtLiczba.TextAlign = HorizontalAlignment.Right
            End If

            cmbPrzypadek.aapSelectedItemID = _RozwiniecieSlowne.aapPrzypadek
            cmbTyp.aapSelectedItemID = _RozwiniecieSlowne.aapTyp

        Catch ex As Exception
            'Wystpił nieoczekiwany błąd
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormLoad")
        End Try

    End Sub

    ''' <summary>
    ''' Sets focus after the form is visible, on the control Load made visible for the type. It
    ''' relies on Load having created _RozwiniecieSlowne.
    ''' </summary>
    Private Sub aafFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try

            If _RozwiniecieSlowne.aapTyp <> enuUslugaEdytorTyp.Data Then
                txtLiczba.Focus()
            Else
                dtData.Focus()
            End If

        Catch ex As Exception
            'Wystpił nieoczekiwany błąd
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormShown")
        End Try

    End Sub

    ''' <summary>
    ''' Handles the toolbar and is also called by ProcessCmdKey for Enter and Escape. Assigning
    ''' DialogResult is what closes the dialog.
    ''' </summary>
    Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick

        Try

            Select Case intID
                Case clsToolbarObiektBase.enuID.Ok
                    ' OK closes the dialog only if validation passes.
                    If aafKontrolaDanych() Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    Else
                        ' Leaving without setting DialogResult keeps the dialog open so that the
                        ' marked fields can be corrected.
                        Exit Sub
                    End If

                ' Wyjscie and Anuluj both close the dialog with Cancel, so the caller should
                ' ignore aapRozwiniecieSlowne.
                Case clsToolbarObiektBase.enuID.Wyjscie, clsToolbarObiektBase.enuID.Anuluj
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel

                Case clsToolbarObiektBase.enuID.Pomoc


                Case Else


            End Select

        Catch ex As Exception
            'Wystpil niezidentyfikowany błąd
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try

    End Sub

    ''' <summary>
    ''' Validates the text for the selected type and attaches an error tooltip to txtLiczba for each
    ''' problem found. It then rebuilds _RozwiniecieSlowne from the controls and returns True only
    ''' when no error tooltip remains. An exception is logged and returns False.
    ''' </summary>
    Private Function aafKontrolaDanych() As Boolean

        Dim blnKontrolaOK As Boolean = False

        Try

            'Kasowanie dymku
            Me.ctrToolTipNew.aapItems.Clear()
            ' The date type has no case here, so a date never produces an error tooltip.
            Select Case CType(cmbTyp.aapSelectedItemID, modEdytorTekstow.enuUslugaEdytorTyp)
                Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                    ' A plain integer such as "125" skips every check below. Only text that is not
                    ' numeric or that contains ',', '.' or '/' is examined.
                    If Not IsNumeric(txtLiczba.Text) OrElse txtLiczba.Text.IndexOf(",") <> -1 OrElse txtLiczba.Text.IndexOf(".") <> -1 OrElse txtLiczba.Text.IndexOf("/") <> -1 Then
                        If txtLiczba.Text.IndexOf(",") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split(",")
                            ' This condition means the split did not give exactly two parts. For
                            ' example, "1,2,3" gives three parts and is rejected.
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        ElseIf txtLiczba.Text.IndexOf(".") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split(".")
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) OrElse strTablica(1).Length > 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        ElseIf txtLiczba.Text.IndexOf("/") <> -1 Then
                            ' A slash is never accepted for a plain number.
                            Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                        Else
                            ' This catches other non-numeric text, including an empty box, because
                            ' IsNumeric("") is False.
                            If Not IsNumeric(txtLiczba.Text) Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        End If
                    End If
                ' The amount types follow exactly the same rules as the plain number.
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                    If Not IsNumeric(txtLiczba.Text) OrElse txtLiczba.Text.IndexOf(",") <> -1 OrElse txtLiczba.Text.IndexOf(".") <> -1 OrElse txtLiczba.Text.IndexOf("/") <> -1 Then
                        If txtLiczba.Text.IndexOf(",") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split(",")
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        ElseIf txtLiczba.Text.IndexOf(".") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split(".")
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) OrElse strTablica(1).Length > 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        ElseIf txtLiczba.Text.IndexOf("/") <> -1 Then
                            Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                        Else
                            If Not IsNumeric(txtLiczba.Text) Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        End If
                    End If
                ' The fraction type also limits a comma part to two digits and adds the slash
                ' form.
                Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                    If Not IsNumeric(txtLiczba.Text) OrElse txtLiczba.Text.IndexOf(",") <> -1 OrElse txtLiczba.Text.IndexOf(".") <> -1 OrElse txtLiczba.Text.IndexOf("/") <> -1 Then
                        If txtLiczba.Text.IndexOf(",") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split(",")
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) OrElse strTablica(1).Length > 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        ElseIf txtLiczba.Text.IndexOf(".") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split(".")
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) OrElse strTablica(1).Length > 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        ElseIf txtLiczba.Text.IndexOf("/") <> -1 Then
                            'Sprawdzenie czy liczba
                            Dim strTablica() As String = txtLiczba.Text.Split("/")
                            ' The slash form needs exactly two numeric parts: "3/4" passes, while
                            ' "3/4/5" or "3/x" is rejected.
                            If Not strTablica.Length >= 2 OrElse Not strTablica.Length <= 2 Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            ElseIf Not IsNumeric(strTablica(0)) Or Not IsNumeric(strTablica(1)) Then
                                Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                            End If
                        Else
                            ' For this type, non-numeric text with no separator, including an
                            ' empty box, is always an error.
                            Me.ctrToolTipNew.aapItems.aafChangeTooltip(Me.txtLiczba, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Niepoprawna wartość!")
                        End If
                    End If
            End Select
            ' The object is rebuilt even when errors were found. The date type takes the picker's
            ' Date value, and all other types take the trimmed text.
            If cmbTyp.aapSelectedItemID = enuUslugaEdytorTyp.Data Then
                _RozwiniecieSlowne = Nothing
                _RozwiniecieSlowne = New clsRejentRozwiniecieSlowne(dtData.Value, _
                                                     CType(cmbTyp.aapSelectedItemID, enuUslugaEdytorTyp), _
                                                     CType(cmbPrzypadek.aapSelectedItemID, enuPrzypadek), "", "PL")
            Else
                _RozwiniecieSlowne = Nothing
                _RozwiniecieSlowne = New clsRejentRozwiniecieSlowne(txtLiczba.Text.Trim, _
                                                     CType(cmbTyp.aapSelectedItemID, enuUslugaEdytorTyp), _
                                                     CType(cmbPrzypadek.aapSelectedItemID, enuPrzypadek), "", "PL")
            End If

            'Odświeżenie formularza
            Me.Refresh()

            ' The result depends only on how many error tooltips exist after the checks above.
            If Me.ctrToolTipNew.aapItems.aafCount(clsTooltipItem.enuTyp.Blad) > 0 Then
                clsMessagebox.aafShowMessage("Formularz zawiera błędy !!!", _
                                                "", "Popraw pola oznaczone czerwonym kolorem i naciśnij klawisz OK jeszcze raz ...", _
                                                ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Information)
            Else
                blnKontrolaOK = True
            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafKontrolaDanych")
        End Try

        Return blnKontrolaOK

    End Function

#End Region


    ''' <summary>
    ''' Catches Enter and Escape before the focused control does, so that both keys act on the whole
    ''' dialog.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            ' Other keys, and any exception, end with False, which reports the key as not
            ' processed here.
            ProcessCmdKey = False

            Select Case keyData
                Case Keys.Escape
                    If clsMessagebox.aafShowMessage("Czy chcesz anulować zmiany i zamknąć okno ?", _
                                                    "", "", ctrMessageBox.enuPrzyciski.TakNie, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Escape closes the dialog only after the user confirms. It returns True
                        ' either way, so the key goes no further.
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Anuluj, ctrToolbar.enuButtonClickObszar.Klawisz)
                    End If
                    Return True

                Case Keys.Enter
                    ' Enter runs the same OK path as the toolbar button, including validation,
                    ' whichever control has focus.
                    aafToolbarButtonClick(clsToolbarObiektBase.enuID.Ok, ctrToolbar.enuButtonClickObszar.Klawisz)
                    Return True

            End Select

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "ProcessCmdKey")
        End Try

    End Function

    ''' <summary>
    ''' Filters the characters typed into txtLiczba according to the selected type. Setting
    ''' e.Handled to True drops the key, and leaving it unset lets the key through.
    ''' </summary>
    Private Sub txtLiczba_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLiczba.KeyPress

        Try
            Dim shtAsciiKod As Short

            shtAsciiKod = Asc(e.KeyChar)

            Select Case CType(cmbTyp.aapSelectedItemID, modEdytorTekstow.enuUslugaEdytorTyp)
                Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                    Select Case shtAsciiKod
                        ' Backspace is let through for every type.
                        Case Keys.Back   'BACKSPACE
                        Case Keys.Return 'ENTER
                            ' Enter is dropped here, because ProcessCmdKey already handles Enter
                            ' for the whole dialog.
                            e.Handled = True
                            shtAsciiKod = 0
                        Case 0 To 32
                            shtAsciiKod = 0
                        Case 48 To 57  'Znaki od '0' do '9'
                        Case 46, 44
                            ' A number accepts only one separator. If the text already has one,
                            ' the caret jumps just after it and the key is dropped; for example,
                            ' typing ',' into "12.5" moves the caret to position 3.
                            If txtLiczba.Text.IndexOf(".") <> -1 Then
                                txtLiczba.SelectionStart = txtLiczba.Text.IndexOf(".") + 1
                                e.Handled = True
                            ElseIf txtLiczba.Text.IndexOf(",") <> -1 Then
                                txtLiczba.SelectionStart = txtLiczba.Text.IndexOf(",") + 1
                                e.Handled = True
                            End If
                        Case Else
                            ' Letters, '/', '-' and any other characters are dropped for a plain
                            ' number.
                            e.Handled = True
                    End Select
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro, modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                    Select Case shtAsciiKod
                        Case Keys.Back   'BACKSPACE
                        Case Keys.Return 'ENTER
                            e.Handled = True
                            shtAsciiKod = 0
                        Case 0 To 32
                            shtAsciiKod = 0
                        Case 48 To 57  'Znaki od '0' do '9'
                        Case 46, 44
                            ' Amounts let through every '.' and ',' typed, so repeated separators
                            ' are caught only by aafKontrolaDanych.
                            Exit Sub
                        Case Else
                            e.Handled = True
                    End Select
                Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                    Select Case shtAsciiKod
                        Case Keys.Back   'BACKSPACE
                        Case Keys.Return 'ENTER
                            e.Handled = True
                            shtAsciiKod = 0
                        Case 0 To 32
                            shtAsciiKod = 0
                        Case 48 To 57  'Znaki od '0' do '9'
                            ' After a separator, a digit is dropped once the text already has two
                            ' or more characters after the first separator, wherever the caret is.
                            ' For example, in "3.25" no further digit is accepted.
                            If txtLiczba.Text.IndexOf(".") <> -1 Then
                                Dim strL() As String = txtLiczba.Text.Split(".")
                                If strL.Length > 1 AndAlso strL(1).Length >= 2 Then
                                    e.Handled = True
                                    Exit Sub
                                Else
                                    Exit Sub
                                End If
                            ElseIf txtLiczba.Text.IndexOf(",") <> -1 Then
                                Dim strL() As String = txtLiczba.Text.Split(",")
                                If strL.Length > 1 AndAlso strL(1).Length >= 2 Then
                                    e.Handled = True
                                    Exit Sub
                                Else
                                    Exit Sub
                                End If
                            ElseIf txtLiczba.Text.IndexOf("/") <> -1 Then
                                Dim strL() As String = txtLiczba.Text.Split("/")
                                If strL.Length > 1 AndAlso strL(1).Length >= 2 Then
                                    e.Handled = True
                                    Exit Sub
                                Else
                                    Exit Sub
                                End If
                            End If
                        ' The fraction type accepts one of '.', ',' or '/'. If one is already
                        ' present, the caret moves after it and the key is dropped, with '/'
                        ' checked first.
                        Case 46, 44, 47
                            If txtLiczba.Text.IndexOf("/") <> -1 Then
                                txtLiczba.SelectionStart = txtLiczba.Text.IndexOf("/") + 1
                                e.Handled = True
                            ElseIf txtLiczba.Text.IndexOf(".") <> -1 Then
                                txtLiczba.SelectionStart = txtLiczba.Text.IndexOf(".") + 1
                                e.Handled = True
                            ElseIf txtLiczba.Text.IndexOf(",") <> -1 Then
                                txtLiczba.SelectionStart = txtLiczba.Text.IndexOf(",") + 1
                                e.Handled = True
                            Else
                                Exit Sub
                            End If
                    End Select
            End Select

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtLiczba_KeyPress")
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the visible editor and the label in step with the chosen type: the date picker for the
    ''' date type and the text box otherwise.
    ''' </summary>
    Private Sub cmbTyp_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTyp.SelectedValueChanged

        Try

            If cmbTyp.aapSelectedItemID = enuUslugaEdytorTyp.Data Then
                txtLiczba.Visible = False
                dtData.Visible = True
            Else
                txtLiczba.Visible = True
                dtData.Visible = False
            End If

            Dim t As New clsRejentRozwiniecieSlowneTypy
            ' The label shows the chosen type's name from a new type collection, followed by a
            ' colon.
            lblLiczba.Text = t.aapItemByID(cmbTyp.aapSelectedItemID).Nazwa.Trim & ":"

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "cmbTyp_SelectedValueChanged")
        End Try

    End Sub

End Class
