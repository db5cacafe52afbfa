' Event handlers for a settings form that copy the values of its combo boxes, numeric field and
' check box into the sections of _aapEdytorTekstowParametry; the reset buttons work the other way,
' clearing one section with aafClear and loading its values back into the controls. Each value is
' written in its own Try, so one bad value does not stop the rest, and either a thrown exception
' or a non-blank atrBlad after the write becomes an error tooltip on that control. Four of the six
' Change handlers write only once _aapInitOK is True. Every handler ends by calling aafPrzyklad
' unless an earlier step throws to its outer Catch, which hands the exception to aafBlad with the
' handler's name. Keyboard shortcuts are stored as one number: a modifier digit (0 none, 1 Alt, 2
' Control) followed by a three-digit key code.
Partial Public Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form

#Region "DEKLARACJE"

#End Region

#Region "KREŚLENIA"
#Region "FUNKCJE LOKALNE"
#Region "OBSŁUGA ZDARZEŃ FORMULARZA"
    ''' <summary>
    ''' Raised by either the offset field or the font combo, but both values are written on every
    ''' call, so both settings are refreshed from the controls, not only the one that raised the
    ''' event.
    ''' </summary>
    Private Sub aafKreskowanieChange(ByVal sender As Object, ByVal e As EventArgs) Handles numPrzesuniecie.ValueChanged, cmbKreskowanieCzcionka.SelectedValueChanged
        Try
            ' While _aapInitOK is False nothing is copied into the settings, yet aafPrzyklad below
            ' still runs.
            If _aapInitOK Then
                Try
                    ' CShort throws when the selected ID cannot be converted to a Short, for
                    ' example a value above 32767; the Catch turns that into an error tooltip
                    ' instead of ending the handler.
                    _aapEdytorTekstowParametry.aapWykreslenie.aapCzcionka.atrWartosc = CShort(cmbKreskowanieCzcionka.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbKreskowanieCzcionka, tabKreskowanie, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                ' atrBlad is checked after the write whether or not the write threw, so an error
                ' text held by the setting is shown as well; blank or whitespace-only text counts
                ' as no error.
                If _aapEdytorTekstowParametry.aapWykreslenie.aapCzcionka.atrBlad.Trim.Length > 0 Then
                    ' The tooltip is given the control, the tabKreskowanie page, the error type
                    ' and the title BŁĄD, with the trimmed error text as its message.
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbKreskowanieCzcionka, tabKreskowanie, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapWykreslenie.aapCzcionka.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    ' Convert.ToInt16 rounds the Decimal to the nearest whole number with halves
                    ' going to even, so 2.5 becomes 2 and 3.5 becomes 4; a value above 32767
                    ' throws OverflowException and ends up in the tooltip Catch.
                    _aapEdytorTekstowParametry.aapWykreslenie.aapRightMarginOffset.atrWartosc = Convert.ToInt16(numPrzesuniecie.Value)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(numPrzesuniecie, tabKreskowanie, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapWykreslenie.aapRightMarginOffset.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(numPrzesuniecie, tabKreskowanie, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapWykreslenie.aapRightMarginOffset.atrBlad.Trim)
                End If
            End If
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            ' Reached only for failures outside the per-value Try blocks, such as one from
            ' aafChangeTooltip or aafPrzyklad; the error is passed to aafBlad with the form name
            ' and this handler's name.
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafKreskowanieChange")
        End Try
    End Sub
    ''' <summary>
    ''' The combo's Text, not an item ID, is stored, so whatever text the combo shows becomes the
    ''' search character setting.
    ''' </summary>
    Private Sub aafWyszukiwanieChange(ByVal sender As Object, ByVal e As EventArgs) Handles cmbWyszukiwanieTekst.SelectedValueChanged
        Try
            If _aapInitOK Then
                Try
                    _aapEdytorTekstowParametry.aapWyszukiwanie.aapZnak.atrWartosc = cmbWyszukiwanieTekst.Text
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbWyszukiwanieTekst, tabWyszukiwanie, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapWyszukiwanie.aapZnak.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbWyszukiwanieTekst, tabWyszukiwanie, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapWyszukiwanie.aapZnak.atrBlad.Trim)
                End If
            End If
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafWyszukiwanieChange")
        End Try
    End Sub
    ''' <summary>
    ''' Any of the five paragraph combos raises this, and all five values are written in turn
    ''' (symbol, format, suffix, alignment, font), each in its own Try so a failed conversion on one
    ''' still lets the later ones through.
    ''' </summary>
    Private Sub aafParagrafChange(ByVal sender As Object, ByVal e As EventArgs) Handles cmbParagrafyCzcionka.SelectedValueChanged, cmbParagrafyWyrownanie.SelectedValueChanged, cmbParagrafySuffix.SelectedValueChanged, cmbParagrafyFormat.SelectedValueChanged, cmbParagrafySymbol.SelectedValueChanged
        Try
            If _aapInitOK Then
                Try
                    _aapEdytorTekstowParametry.aapParagrafy.aapSymbol.atrWartosc = CShort(cmbParagrafySymbol.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafySymbol, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapParagrafy.aapSymbol.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafySymbol, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapParagrafy.aapSymbol.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    _aapEdytorTekstowParametry.aapParagrafy.aapFormat.atrWartosc = CShort(cmbParagrafyFormat.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafyFormat, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapParagrafy.aapFormat.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafyFormat, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapParagrafy.aapFormat.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    _aapEdytorTekstowParametry.aapParagrafy.aapSuffix.atrWartosc = CShort(cmbParagrafySuffix.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafySuffix, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapParagrafy.aapSuffix.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafySuffix, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapParagrafy.aapSuffix.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    _aapEdytorTekstowParametry.aapParagrafy.aapWyrownanie.atrWartosc = CShort(cmbParagrafyWyrownanie.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafyWyrownanie, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapParagrafy.aapWyrownanie.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafyWyrownanie, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapParagrafy.aapWyrownanie.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    _aapEdytorTekstowParametry.aapParagrafy.aapCzcionka.atrWartosc = CShort(cmbParagrafyCzcionka.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafyCzcionka, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapParagrafy.aapCzcionka.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbParagrafyCzcionka, tabParagrafy, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapParagrafy.aapCzcionka.atrBlad.Trim)
                End If
            End If
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafParagrafChange")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the current shortcut of the chosen function and enables entry of a new one; it runs
    ''' without checking _aapInitOK and writes nothing to the settings.
    ''' </summary>
    Private Sub aafKlawiszChange(ByVal sender As Object, ByVal e As EventArgs) Handles cmbKlawiszeFunkcja.SelectedValueChanged
        Try
            Dim lsSkrot As String = ""
            ' aafGetKlawisz returns the stored shortcut as text; only a four-character result is
            ' read as a modifier digit followed by a key code.
            Dim lsKlawisz As String = _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aafGetKlawisz(CInt(cmbKlawiszeFunkcja.aapSelectedItemID), False)
            ' Example: "2065" gives the prefix "CTR+" and key 65, shown as "CTR+A"; "0112" gives
            ' no prefix and key 112, shown as "F1". A first digit other than 0, 1 or 2 leaves
            ' lsSkrot empty, and any other length clears both boxes.
            If lsKlawisz.Trim.Length = 4 Then
                Select Case lsKlawisz.Substring(0, 1)
                    Case "0" : lsSkrot = ""
                    Case "1" : lsSkrot = "ALT+"
                    Case "2" : lsSkrot = "CTR+"
                End Select
                ' Converting the three digits to Keys lets ToString print the key's enum name,
                ' such as A or F1, instead of its number.
                Dim lbvKlawisz As Keys = CInt(lsKlawisz.Substring(1, 3))
                lsSkrot &= lbvKlawisz.ToString
                txtKlawiszeAktualny.Text = lsSkrot
            Else
                txtKlawiszeAktualny.Text = ""
                txtKlawiszeNowy.Text = ""
            End If
            ' The new-shortcut box is enabled even when no current shortcut was found, so a
            ' function without one can still be given a key.
            txtKlawiszeNowy.Enabled = True
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafKlawiszChange")
        End Try
    End Sub
    ''' <summary>
    ''' Fires for the two number combos, the tab combo and the check box; all four settings are
    ''' rewritten on each call.
    ''' </summary>
    Private Sub aafInneChange(ByVal sender As Object, ByVal e As EventArgs) Handles cmbInneLCalkowita.SelectedValueChanged, cmbInneLRzeczywista.SelectedValueChanged, cmbInneTabOpcja.SelectedValueChanged, chkInnePrzelicz.CheckedChanged
        Try
            If _aapInitOK Then
                Try
                    _aapEdytorTekstowParametry.aapInne.aapLiczbaCalkowita.atrWartosc = CShort(cmbInneLCalkowita.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbInneLCalkowita, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapInne.aapLiczbaCalkowita.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbInneLCalkowita, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapInne.aapLiczbaCalkowita.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    _aapEdytorTekstowParametry.aapInne.aapLiczbaRzeczywista.atrWartosc = CShort(cmbInneLRzeczywista.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbInneLRzeczywista, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapInne.aapLiczbaRzeczywista.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbInneLRzeczywista, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapInne.aapLiczbaRzeczywista.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    _aapEdytorTekstowParametry.aapInne.aapTab.atrWartosc = CShort(cmbInneTabOpcja.aapSelectedItemID)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbInneTabOpcja, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
                If _aapEdytorTekstowParametry.aapInne.aapTab.atrBlad.Trim.Length > 0 Then
                    ctrToolTipNew.aapItems.aafChangeTooltip(cmbInneTabOpcja, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapInne.aapTab.atrBlad.Trim)
                End If
                '-----------------------------
                Try
                    ' CShort(True) is -1 in Visual Basic and CShort(False) is 0, so a ticked box
                    ' is stored as -1, which cbtInnePrzywroc_Click reads back with <> 0. Unlike
                    ' the other values, this write has no atrBlad check after it.
                    _aapEdytorTekstowParametry.aapInne.aapTaksaBrutto.atrWartosc = CShort(chkInnePrzelicz.Checked)
                Catch ex As Exception
                    'USTAWIENIE TOOLTIP'A FORMULARZA
                    ctrToolTipNew.aapItems.aafChangeTooltip(chkInnePrzelicz, tabInne, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                End Try
            End If
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafInneChange")
        End Try
    End Sub
    ''' <summary>
    ''' Has no _aapInitOK guard, so a selection change made while the form is still being set up
    ''' also writes the name spelling setting and can raise its error tooltip.
    ''' </summary>
    Private Sub aafRepaChange(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRepaPisowniaNazwiskImion.SelectedValueChanged
        Try
            Try
                _aapEdytorTekstowParametry.aapRepertorium.aapPisowniaNazwisk.atrWartosc = CShort(cmbRepaPisowniaNazwiskImion.aapSelectedItemID)
            Catch ex As Exception
                'USTAWIENIE TOOLTIP'A FORMULARZA
                ctrToolTipNew.aapItems.aafChangeTooltip(cmbRepaPisowniaNazwiskImion, tabRepertorium, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
            End Try
            If _aapEdytorTekstowParametry.aapRepertorium.aapPisowniaNazwisk.atrBlad.Trim.Length > 0 Then
                ctrToolTipNew.aapItems.aafChangeTooltip(cmbRepaPisowniaNazwiskImion, tabRepertorium, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRepertorium.aapPisowniaNazwisk.atrBlad.Trim)
            End If

            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "aafRepaChange")
        End Try
    End Sub
    ''' <summary>
    ''' Records a new shortcut for the function selected in cmbKlawiszeFunkcja; while no function is
    ''' selected no key is recorded, though aafPrzyklad still runs.
    ''' </summary>
    Private Sub txtKlawiszeNowy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKlawiszeNowy.KeyDown
        Try
            If cmbKlawiszeFunkcja.SelectedIndex >= 0 Then
                Select Case e.KeyCode
                    ' Apart from the modifier flags, only key codes 65 to 90 (A to Z) and 112 to
                    ' 135 (F1 to F24) are listed; any other key leaves the settings and the label
                    ' unchanged.
                    Case Keys.Alt, Keys.Control, Keys.Shift, 65 To 90, 112 To 135
                        Dim lnModyfikator As Integer = 0
                        ' Alt wins over Control when both are held, and Shift adds no digit, so
                        ' Shift+A is stored the same as A.
                        If (e.KeyData And Keys.Alt) = Keys.Alt Then lnModyfikator = 1 Else If (e.KeyData And Keys.Control) = Keys.Control Then lnModyfikator = 2
                        ' Example: Ctrl+B gives modifier 2 and KeyValue 66, so "2" & "066" =
                        ' "2066"; F5 on its own gives "0116", which is 116 as a number.
                        Dim lsSkrot As String = Format(lnModyfikator, "0") & Format(e.KeyValue, "000")
                        ' Any other function already holding the same number has it reset to 0, so
                        ' a shortcut is not left assigned to two functions.
                        For lnIndex As Integer = 0 To _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.Count - 1
                            If lnIndex <> cmbKlawiszeFunkcja.SelectedIndex Then
                                ' The stored value is compared with CDbl of the new code, so
                                ' "0116" matches a stored 116.
                                If _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aapItem(lnIndex).aapSkrot.atrWartosc = CDbl(lsSkrot) Then _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aapItem(lnIndex).aapSkrot.atrWartosc = 0
                            End If
                        Next
                        ' The largest code that can be built, "2135", fits within the Short range.
                        _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aapItem(cmbKlawiszeFunkcja.SelectedIndex).aapSkrot.atrWartosc = CShort(lsSkrot)
                        Try
                            ' The stored number is read back through aafGetKlawisz, as four digits,
                            ' to rebuild the label: a key without a modifier (112 for F1) keeps its
                            ' leading 0.
                            Select Case _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aafGetKlawisz(cmbKlawiszeFunkcja.SelectedIndex, False).Substring(0, 1)
                                Case "0" : lsSkrot = ""
                                Case "1" : lsSkrot = "ALT+"
                                Case "2" : lsSkrot = "CTR+"
                            End Select
                            Dim lbvKlawisz As Keys = CInt(_aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aafGetKlawisz(cmbKlawiszeFunkcja.SelectedIndex, False).Substring(1, 3))
                            lsSkrot &= lbvKlawisz.ToString
                        Catch ex As Exception
                            ' If reading the shortcut back fails, the label is left blank instead
                            ' of stopping the handler; the new number stays stored.
                            lsSkrot = ""
                        End Try
                        txtKlawiszeNowy.Text = lsSkrot
                End Select
            End If

            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "txtKlawiszeNowy_KeyDown")
        End Try
    End Sub
    ''' <summary>
    ''' KeyPress follows KeyDown for the same key, so for a plain letter the label built by KeyDown
    ''' is replaced with the uppercase letter; with Ctrl held the character is a control code, not a
    ''' letter, so it is swallowed and the KeyDown label stays.
    ''' </summary>
    Private Sub txtKlawiszeNowy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKlawiszeNowy.KeyPress
        Try
            ' Handled is set on both branches, so no typed character ever reaches the box; it
            ' shows only what these handlers write into it.
            If Char.IsLetter(e.KeyChar) = False Then 'TYLKO LITERY
                e.Handled = True
            Else
                If Char.IsControl(e.KeyChar) Then Beep()
                txtKlawiszeNowy.Text = e.KeyChar.ToString.ToUpper
                e.Handled = True
            End If
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "txtKlawiszeNowy_KeyPress")
        End Try
    End Sub
    ''' <summary>
    ''' Resets all shortcuts with aafClear, then empties the function choice and both labels so that
    ''' no old shortcut remains on screen.
    ''' </summary>
    Private Sub cbtKlawiszePrzywroc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtKlawiszePrzywroc.Click
        Try
            _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aafClear()
            ' With no item selected, SelectedIndex is -1, so txtKlawiszeNowy_KeyDown ignores keys
            ' until a function is chosen again.
            cmbKlawiszeFunkcja.SelectedItem = Nothing
            txtKlawiszeAktualny.Text = ""
            txtKlawiszeNowy.Text = ""
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtKlawiszePrzywroc_Click")
        End Try
    End Sub
    ''' <summary>
    ''' The type combo's item ID is compared with enuUslugaEdytorTyp to choose which expansion
    ''' collection to reset.
    ''' </summary>
    Private Sub cbtRozwinieciaPrzywrocDomyslne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtRozwinieciaPrzywrocDomyslne.Click
        Try
            ' The item ID picks which collection to reset. An ID not listed here resets nothing,
            ' but the controls are still reloaded below.
            Select Case CInt(cmbRozwiniecieTyp.aapSelectedItemID)
                ' Each case clears exactly one aapRozwiniecie collection; for example, Kwota_euro
                ' clears only aapRozwiniecieKwotaEUR.
                Case modEdytorTekstow.enuUslugaEdytorTyp.Data
                    _aapEdytorTekstowParametry.aapRozwiniecieData.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.KodPocztowy
                    _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.KsiegaWieczysta
                    _aapEdytorTekstowParametry.aapRozwiniecieKsiegaWieczysta.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
                    _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                    _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
                    _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
                    _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
                    _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                    _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                    _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                    _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                    _aapEdytorTekstowParametry.aapRozwiniecieObszar.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
                    _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Pkd
                    _aapEdytorTekstowParametry.aapRozwinieciePKD.aafClear()
                Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                    _aapEdytorTekstowParametry.aapRozwiniecieProcent.aafClear()
            End Select
            '********************
            aafRozwiniecieTypChange(Me, New System.EventArgs)
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtRozwinieciaPrzywrocDomyslne_Click")
        End Try
    End Sub
    Private Sub cbtKreskowaniePrzywrocUstawienia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtKreskowaniePrzywrocUstawienia.Click
        Try
            ' aafClear must come first so that the lines below load the defaults, not the previous
            ' values, into the controls.
            _aapEdytorTekstowParametry.aapWykreslenie.aafClear()
            cmbKreskowanieCzcionka.aapSelectedItemID = _aapEdytorTekstowParametry.aapWykreslenie.aapCzcionka.atrWartosc
            ' Setting Value raises ValueChanged when the number differs, which runs
            ' aafKreskowanieChange and writes both values again; a default outside the field's
            ' Minimum to Maximum range throws to the outer Catch and skips aafPrzyklad.
            numPrzesuniecie.Value = _aapEdytorTekstowParametry.aapWykreslenie.aapRightMarginOffset.atrWartosc
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtKreskowaniePrzywrocUstawienia_Click")
        End Try
    End Sub
    Private Sub cbtWyszukiwaniePrzywroc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtWyszukiwaniePrzywroc.Click
        Try
            ' Restores the search defaults, then shows the default text in the combo.
            _aapEdytorTekstowParametry.aapWyszukiwanie.aafClear()
            cmbWyszukiwanieTekst.Text = _aapEdytorTekstowParametry.aapWyszukiwanie.aapZnak.atrWartosc
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtWyszukiwaniePrzywroc_Click")
        End Try
    End Sub
    Private Sub cbtParagrafyUstawieniaPrzywroc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtParagrafyUstawieniaPrzywroc.Click
        Try
            _aapEdytorTekstowParametry.aapParagrafy.aafClear()
            ' The combos are set from the cleared settings in the same order in which
            ' aafParagrafChange writes them.
            cmbParagrafySymbol.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapSymbol.atrWartosc
            cmbParagrafyFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapFormat.atrWartosc
            cmbParagrafySuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapSuffix.atrWartosc
            cmbParagrafyWyrownanie.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapWyrownanie.atrWartosc
            cmbParagrafyCzcionka.aapSelectedItemID = _aapEdytorTekstowParametry.aapParagrafy.aapCzcionka.atrWartosc
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtParagrafyUstawieniaPrzywroc_Click")
        End Try
    End Sub
    Private Sub cbtInnePrzywroc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtInnePrzywroc.Click
        Try
            _aapEdytorTekstowParametry.aapInne.aafClear()
            cmbInneLCalkowita.aapSelectedItemID = _aapEdytorTekstowParametry.aapInne.aapLiczbaCalkowita.atrWartosc
            cmbInneLRzeczywista.aapSelectedItemID = _aapEdytorTekstowParametry.aapInne.aapLiczbaRzeczywista.atrWartosc
            cmbInneTabOpcja.aapSelectedItemID = _aapEdytorTekstowParametry.aapInne.aapTab.atrWartosc
            ' A stored -1 from CShort(True), or any other non-zero value, ticks the box; setting
            ' Checked raises CheckedChanged when the state changes, which runs aafInneChange
            ' again.
            chkInnePrzelicz.Checked = _aapEdytorTekstowParametry.aapInne.aapTaksaBrutto.atrWartosc <> 0
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtInnePrzywroc_Click")
        End Try
    End Sub
    Private Sub cbtRepertoriumPrzywroc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtRepertoriumPrzywroc.Click
        Try
            ' Only the repertorium section is reset; its default spelling is then selected in the
            ' combo.
            _aapEdytorTekstowParametry.aapRepertorium.aafClear()
            cmbRepaPisowniaNazwiskImion.aapSelectedItemID = _aapEdytorTekstowParametry.aapRepertorium.aapPisowniaNazwisk.atrWartosc
            '-----------------------------
            aafPrzyklad()

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Name, "cbtRepertoriumPrzywroc_Click")
        End Try
    End Sub
#End Region
#End Region
#End Region
End Class
