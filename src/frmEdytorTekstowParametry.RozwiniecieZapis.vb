Partial Public Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler shared by the ten option controls on the spelled-out values tab. Any change to any
    ''' one of them writes all ten controls into the settings group picked in cmbRozwiniecieTyp, not
    ''' only the control that raised the event. Because of this, a group always ends up with the
    ''' current state of every control. It never holds a mix of fresh and stale values from
    ''' different edits. The preview is refreshed at the end in every case.
    ''' </summary>
    Private Sub aafRozwiniecieSave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrefix.SelectedValueChanged, cmbSuffix.SelectedValueChanged, _
                                                                  cmbFormat.SelectedValueChanged, cmbPrzypadek.SelectedValueChanged, _
                                                                  txtPrefix.TextChanged, txtSuffix.TextChanged, cmbCyfryRozwiniecie1.SelectedValueChanged, _
                                                                  cmbCyfryRozwiniecie2.SelectedValueChanged, cmbSeparator2.SelectedValueChanged, _
                                                                  cmbSeparator1.SelectedValueChanged
        ' Anything thrown outside the per-field Try blocks ends up in the Catch at the bottom. It
        ' is sent to the application diagnostics with the form name. The handler does not rethrow,
        ' so a failing event never reaches the Windows Forms message loop.
        Try
            ' Saving happens only once _aapInitOK is set and neither blnZapisRozwiniecia nor blnWczytywanieTypu is
            ' raised. Events raised while the form is still being set up are therefore not written
            ' into the settings. Events raised while either flag is up skip the save block and
            ' only refresh the preview.
            If _aapInitOK AndAlso blnZapisRozwiniecia = False AndAlso blnWczytywanieTypu = False Then
                ' blnZapisRozwiniecia is raised before the first write and lowered only after the Select
                ' Case. If this handler runs again while the writes are in progress, the guard
                ' above sends it straight to the preview call. That nested call cannot start a
                ' second round of writes into the same group.
                blnZapisRozwiniecia = True
                ' The item ID of cmbRozwiniecieTyp chooses which group receives the values. The
                ' Case values below must stay in step with the IDs loaded into that combo. An ID
                ' with no matching Case writes nothing, and the preview is still refreshed.
                Select Case CInt(cmbRozwiniecieTyp.aapSelectedItemID)
                    ' Item ID 0 writes into aapRozwiniecieKwotaPLN. Every later Case reads the
                    ' same ten controls in the same order: Przypadek, Format, Prefix1, Prefix2,
                    ' Separator1, Par1, Separator2, Par2, Suffix1, Suffix2. Only the target group
                    ' differs. A field added to one group has to be added to every Case, or the
                    ' other kinds keep their old value for it.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
                        ' Each field is written in its own Try. If one setter throws, the other
                        ' nine fields are still written. A single bad value cannot leave the rest
                        ' of the group unsaved. The error text goes to a tooltip on the control
                        ' that supplied the value.
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ' The exception stops here and is not passed on, so
                            ' aapDiagnostyka.aafBlad in the outer Catch never sees it and this
                            ' tooltip is its only trace. ex.Message is shown word for word, so the
                            ' user reads whatever text the assignment put into its exception,
                            ' under the fixed title.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        ' A setter may also record a problem in atrBlad instead of throwing, so
                        ' the field is checked again after the write. This check runs even when
                        ' the setter threw, so a field can report through either path.
                        ' Whitespace-only text in atrBlad is trimmed to length 0 and does not
                        ' count as an error.
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ' The tooltip is tied to the control and to the tabRozwiniecia tab,
                            ' with severity Blad and the title "BŁĄD". All the error tooltips in
                            ' this handler use the same severity and title.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        ' The format choice is stored as the combo's item ID, not its display
                        ' text. Changing the item IDs in cmbFormat changes what is saved.
                        Try
                            ' Format is assigned second. Each assignment has its own Try, so a
                            ' rejected Przypadek does not stop this line. For example, if the
                            ' Przypadek assignment throws, Format and the eight fields after it
                            ' are still written from the controls as they stand.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ' The tooltip goes on cmbFormat, the combo whose item ID was just
                            ' refused. The message therefore appears next to the control the user
                            ' has to change to get a value accepted.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        ' This check runs after the Try block in both outcomes. If the assignment
                        ' threw and also left text in atrBlad, aafChangeTooltip is called twice
                        ' for cmbFormat in one event. The first call passes ex.Message and the
                        ' second the trimmed atrBlad text, so the atrBlad text is the later of the
                        ' two calls.
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        ' The prefix comes from two controls. The item ID of cmbPrefix goes into
                        ' aapPrefix1, and the free text of txtPrefix goes into aapPrefix2 in the
                        ' next step.
                        Try
                            ' The cmbPrefix item ID is written whether or not txtPrefix holds any
                            ' text. Both parts of the prefix are stored on every event. Nothing in
                            ' this handler chooses between them or empties the part that is not in
                            ' use.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ' A failure on aapPrefix1 puts a tooltip on cmbPrefix only. txtPrefix
                            ' gets nothing from this path, even though the two controls together
                            ' make up the prefix.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        ' The raw text is stored as typed, with no trimming here. An empty text
                        ' box writes an empty string into aapPrefix2, and any check on it is left
                        ' to the setter and its atrBlad.
                        Try
                            ' TextChanged fires on every change to the text. Typing three
                            ' characters into an empty txtPrefix runs the handler three times,
                            ' storing one, then two, then three characters. Each of those runs
                            ' also rewrites the other nine fields of aapRozwiniecieKwotaPLN from
                            ' their controls.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ' Here the tooltip goes on txtPrefix, not cmbPrefix. An error on the
                            ' free-text part of the prefix therefore shows next to the text box it
                            ' came from.
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        ' Separator1 and Separator2 are written as separate fields from two
                        ' combos, each stored as its item ID.
                        Try
                            ' Separator1 comes after both prefix fields and before Par1. The item
                            ' ID is stored as it is. If the items in cmbSeparator1 are reloaded
                            ' with different IDs, the same visible choice saves a different number
                            ' into aapSeparator1.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ' A rejected Separator1 marks only cmbSeparator1. The two separator
                            ' combos report on their own, so the user can tell which one was
                            ' refused.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        ' cmbCyfryRozwiniecie1 feeds aapPar1 and cmbCyfryRozwiniecie2 feeds
                        ' aapPar2. The two digit combos are kept apart and written in that order,
                        ' with Separator2 between them.
                        Try
                            ' Par1 takes the item ID of cmbCyfryRozwiniecie1. Picking a new item
                            ' there while Kwota_zl is chosen updates aapPar1. In the same event
                            ' aapPar2 is written again from cmbCyfryRozwiniecie2, even though that
                            ' combo did not change.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ' The error from aapPar1 goes onto cmbCyfryRozwiniecie1 alone, so the
                            ' two digit combos carry separate messages and the user can see which
                            ' one was refused.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        ' Separator2 is written after Par1 and before Par2. The write order here
                        ' follows that order of fields and is the same in every Case.
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ' A thrown error for aapSeparator2 is shown on cmbSeparator2, the
                            ' combo whose item ID was passed to the assignment.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        ' The second digit combo is stored as its item ID in aapPar2.
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ' A thrown error from aapPar2 is placed on cmbCyfryRozwiniecie2, not
                            ' on the first digit combo. Each combo keeps its own message.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        ' The suffix numbering is the reverse of the prefix numbering. The free
                        ' text of txtSuffix goes into aapSuffix1, and the combo item ID goes into
                        ' aapSuffix2. Swapping these to match the prefix pair would change what is
                        ' stored in each field.
                        Try
                            ' The suffix text is passed untrimmed, as the prefix text is. Trailing
                            ' spaces typed in txtSuffix reach aapSuffix1 unchanged. Clearing the
                            ' box sends an empty string, which the assignment receives like any
                            ' other value.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ' An error on the free-text suffix is shown on txtSuffix. An error on
                            ' the combo part is shown on cmbSuffix further down, so the two suffix
                            ' fields never share a tooltip target.
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        ' This is the last field of the group. After it, control drops out of the
                        ' Select Case and the re-entry flag is lowered.
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ' cmbSuffix carries the tooltip for a failed aapSuffix2. It is kept
                            ' apart from txtSuffix, which reports on aapSuffix1.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        ' Once this check has run, all ten assignments for aapRozwiniecieKwotaPLN
                        ' have been attempted for this event, whether each one threw, reported
                        ' through atrBlad or was accepted. A failure on any one field has left the
                        ' other nine written.
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 1 writes into aapRozwiniecieKwotaUSD with the same ten controls, in
                    ' the same order, as case 0. The controls are shared, so switching the kind in
                    ' cmbRozwiniecieTyp and then editing a control writes the shown values into
                    ' the newly chosen group.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
                        ' Each setter sits in its own Try so a failure on one USD field does not
                        ' stop the remaining writes.
                        Try
                            ' This is the first write into aapRozwiniecieKwotaUSD. Only the group
                            ' matching cmbRozwiniecieTyp at the moment of the event is written.
                            ' While Kwota_usd is chosen, edits on this tab leave
                            ' aapRozwiniecieKwotaPLN and the other twelve groups untouched.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ' The error lands on the same cmbPrzypadek control that every Case
                            ' uses. The tooltip has a fixed title and does not name which group
                            ' refused the value, so the current choice in cmbRozwiniecieTyp is
                            ' what tells the user which group it concerns.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format for this group comes from cmbFormat, as in the Kwota_zl case.
                            ' Changing cmbFormat while Kwota_usd is chosen stores the new item ID
                            ' here. The nine other fields are rewritten in the same event with
                            ' whatever their controls show.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 of this group receives the cmbPrefix item ID on every
                            ' handled event, including each keystroke in txtPrefix or txtSuffix. A
                            ' typing session therefore sends this unchanged ID to the assignment
                            ' many times over.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' The txtPrefix text goes untrimmed into aapPrefix2 of this group. An
                            ' empty box sends an empty string, so clearing the text box while
                            ' Kwota_usd is chosen replaces any earlier prefix text in this group.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 is the fifth field written, after the two prefix fields.
                            ' The cmbSeparator1 item ID is stored, not what the combo displays.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group is fed by cmbCyfryRozwiniecie1 on every event. A
                            ' change made only in cmbCyfryRozwiniecie2 still writes this field
                            ' again with the first combo's current ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 sits between the two digit fields in the write order. Its
                            ' item ID comes from cmbSeparator2, not from cmbSeparator1, so each
                            ' group keeps two separate separator values.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 receives the item ID of the second digit combo. If this
                            ' assignment throws, the Catch below marks cmbCyfryRozwiniecie2, and
                            ' the two suffix fields after it are still written.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' The txtSuffix text goes into aapSuffix1 of this group as typed.
                            ' Typing a letter and then deleting it raises two events, and the
                            ' second one leaves whatever the box held before the letter was typed.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix2 is the tenth and last field of this group. After this
                            ' block, control leaves the Select Case and the re-entry flag is
                            ' lowered.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ' When several fields fail in one event, their tooltips are set in
                            ' field order, from cmbPrzypadek through to cmbSuffix here. For
                            ' example, if both Par1 and Suffix2 throw, cmbCyfryRozwiniecie1 and
                            ' cmbSuffix each get a message and the other eight fields are written.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 2 writes into aapRozwiniecieKwotaEUR with the same controls and
                    ' field order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
                        ' Each EUR field write is wrapped separately, so a throwing setter only
                        ' marks its own control.
                        Try
                            ' The first write into aapRozwiniecieKwotaEUR. A worked case: the user
                            ' chooses Kwota_usd, sets cmbFormat, then switches to Kwota_euro and
                            ' edits txtPrefix. That edit writes the format still showing in
                            ' cmbFormat into this group as well, because the controls are not tied
                            ' to any one group.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ' An error thrown here is handled like every other per-field error.
                            ' The user sees it on cmbPrzypadek with ex.Message as its text, and
                            ' the event carries on with the Format write.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        ' Each field is wrapped in its own Try block with an empty line of logic
                        ' before the next. Moving a field out of its Try would let one exception
                        ' skip every field after it in this group.
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbPrefix item ID is stored here whatever txtPrefix holds. A
                            ' prefix made only of free text still leaves a combo ID in aapPrefix1.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' Free text from txtPrefix is stored in aapPrefix2 of this group
                            ' without trimming. Two spaces typed into an empty box arrive here as
                            ' a two-character string.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 is written before Par1 and takes the cmbSeparator1 item
                            ' ID unchanged.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group is written from the first digit combo on every
                            ' event, not only when that combo changes.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' The Separator2 write follows Par1 and comes before Par2, matching
                            ' the order used in every other Case.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' The second digit combo feeds aapPar2. A rejected value is reported
                            ' on cmbCyfryRozwiniecie2, and the suffix writes that follow still
                            ' run.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 takes the raw txtSuffix text. Because TextChanged fires
                            ' on each keystroke, this field passes through every intermediate text
                            ' on its way to the final one.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last write for this group. After it, all ten fields of
                            ' aapRozwiniecieKwotaEUR have been attempted for this event.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 3 writes into aapRozwiniecieKwotaCHF with the same controls and
                    ' field order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
                        ' Each CHF field write is wrapped separately, so the other fields are
                        ' still saved when one fails.
                        Try
                            ' The first write into aapRozwiniecieKwotaCHF. Choosing Kwota_chf in
                            ' cmbRozwiniecieTyp does not raise this handler, because that combo is
                            ' not among the handled events. Nothing is written here until one of
                            ' the ten option controls changes.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format of this group takes the cmbFormat item ID. A failure here
                            ' does not keep Prefix1 and the later fields from being written.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 of this group receives the combo part of the prefix. It
                            ' is written on every event, including those raised by typing in
                            ' txtPrefix.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' The txtPrefix text is stored untrimmed. An empty box stores an empty
                            ' string, replacing whatever this group held before.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 is stored as the item ID of cmbSeparator1. A change to
                            ' the item IDs loaded into that combo changes the number this group
                            ' stores for the same visible choice.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group comes from cmbCyfryRozwiniecie1. Editing only a
                            ' text box still resends this ID, so a Par1 value the assignment
                            ' refuses is reported again on every later edit.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 for this group is written between the two digit fields.
                            ' Its item ID comes from cmbSeparator2.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 is assigned from the second digit combo. Its Catch marks only
                            ' cmbCyfryRozwiniecie2.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' The txtSuffix text is passed unchanged into aapSuffix1 of this
                            ' group.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last assignment for aapRozwiniecieKwotaCHF. From here control
                            ' leaves the Select Case, and the flag that blocks nested saves is
                            ' lowered.
                            _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ' A failed Suffix2 is reported on cmbSuffix. By this point the nine
                            ' earlier fields of this group have already been attempted, so the
                            ' failure cannot undo them.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 4 writes into aapRozwiniecieLiczba. It takes the same ten values as
                    ' the amount groups, in the same order. Any field that does not apply to this
                    ' kind is still written with whatever the control holds.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
                        ' Each field write is wrapped separately, so one failing setter does not
                        ' stop the rest of the group.
                        Try
                            ' The first write into aapRozwiniecieLiczba. The same controls feed
                            ' this group as feed the Kwota groups, so the values written come
                            ' straight from what the tab shows at the time of the event.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbFormat item ID goes into this group's Format field. No check
                            ' in this handler limits which IDs suit this kind. Any refusal has to
                            ' come from the assignment, either as an exception or through atrBlad.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' The prefix combo ID is stored here even when the user only ever
                            ' fills txtPrefix, so aapPrefix1 always holds the combo's current ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' Clearing txtPrefix while Liczba is chosen stores an empty string in
                            ' aapPrefix2 of this group. That replaces the earlier text rather than
                            ' keeping it.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 for this group comes from cmbSeparator1 on every event,
                            ' whichever control raised it.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group takes the first digit combo's item ID. If the
                            ' assignment throws, cmbCyfryRozwiniecie1 shows the message and
                            ' Separator2 is written next.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 is written between Par1 and Par2, in the same order as in
                            ' every Case.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 receives the item ID of cmbCyfryRozwiniecie2. A change made
                            ' only in the first digit combo still rewrites this field with the
                            ' second combo's current ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' The txtSuffix text is stored as typed in aapSuffix1 of this group,
                            ' with no trimming.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last field of aapRozwiniecieLiczba. Its failure is shown on
                            ' cmbSuffix.
                            _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 5 writes into aapRozwinieciePowierzchnia with the same controls and
                    ' field order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
                        ' Each field write is wrapped separately, so the error stays with the
                        ' control that caused it.
                        Try
                            ' The first write into aapRozwinieciePowierzchnia. The controls are
                            ' shared across all fourteen Cases. Switching between Powierzchnia and
                            ' Obszar and then editing therefore copies what the tab shows into
                            ' whichever of the two groups is chosen.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format for this group is the cmbFormat item ID, assigned with its
                            ' own error handling.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 of this group gets the cmbPrefix item ID on every event.
                            ' That includes events where only txtPrefix or txtSuffix changed.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' Raw txtPrefix text goes into aapPrefix2. Leading and trailing spaces
                            ' are kept here. Only the atrBlad text is trimmed in this handler, not
                            ' the stored values.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 of this group is taken from cmbSeparator1, stored as an
                            ' item ID.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 comes from the first digit combo. Each digit combo feeds
                            ' exactly one of Par1 and Par2 in every Case, never both.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 of this group takes the second digit combo's ID. Its Catch
                            ' marks cmbCyfryRozwiniecie2.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 gets the untrimmed txtSuffix text. An empty box stores an
                            ' empty string.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The tenth field of aapRozwinieciePowierzchnia. After it, the Select
                            ' Case ends for this event.
                            _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 6 writes into aapRozwiniecieObszar. It is a separate group from
                    ' aapRozwinieciePowierzchnia in case 5, and each keeps its own values.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar
                        ' Each field write is wrapped separately, so one failure does not skip the
                        ' remaining fields.
                        Try
                            ' The first write into aapRozwiniecieObszar. An edit made while Obszar
                            ' is chosen changes only this group. The values in
                            ' aapRozwinieciePowierzchnia stay as they were, even if both groups
                            ' were set from the same control values earlier.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbFormat item ID goes into this group's Format. A refusal is
                            ' shown on cmbFormat, and the prefix writes still follow.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 of this group is fed from cmbPrefix, as in every Case.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' Free text from txtPrefix is stored untrimmed. Each keystroke writes
                            ' it again along with the other nine fields.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 comes from cmbSeparator1. It is the fifth field written
                            ' in the order.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 takes the first digit combo's item ID. If it throws, the
                            ' tooltip goes on cmbCyfryRozwiniecie1.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 of this group is written after Par1 and before Par2.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' The second digit combo's ID goes into Par2. A refusal marks only
                            ' cmbCyfryRozwiniecie2.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 receives the txtSuffix text as typed.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last assignment for aapRozwiniecieObszar. Once it has run, every
                            ' field of this group reflects the controls as they stood at this
                            ' event.
                            _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 7 writes into aapRozwiniecieKubatura with the same controls and
                    ' field order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
                        ' Each field write is wrapped separately, so the other nine values are
                        ' saved even if this one throws.
                        Try
                            ' The first write into aapRozwiniecieKubatura. The handler fires on
                            ' both SelectedValueChanged and TextChanged. A single pick in any of
                            ' the eight combos writes all ten fields here once.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format of this group takes the cmbFormat item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' cmbPrefix supplies aapPrefix1. The text part is written next, from
                            ' txtPrefix.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix2 of this group stores the txtPrefix text untrimmed. Typing
                            ' into the box rewrites it on every keystroke.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group is written from cmbCyfryRozwiniecie1 whichever
                            ' control raised the event.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 is the seventh field written. It comes from
                            ' cmbSeparator2.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' The raw txtSuffix text goes into aapSuffix1. The combo part follows
                            ' as aapSuffix2.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last field for aapRozwiniecieKubatura. A failure here is shown
                            ' on cmbSuffix after the nine earlier fields have been attempted.
                            _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 8 writes into aapRozwiniecieNrDzialki with the same controls and
                    ' field order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                        ' Each field write is wrapped separately, so the error shows only on the
                        ' control whose value was refused.
                        Try
                            ' The first write into aapRozwiniecieNrDzialki. This group gets the
                            ' same ten values as every other group, so a field this kind may never
                            ' use is still rewritten on each event.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbFormat item ID goes into Format for this group, with a
                            ' tooltip on cmbFormat if the assignment throws.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 of this group is fed from cmbPrefix on every handled
                            ' event.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' txtPrefix text is stored untrimmed in aapPrefix2. An empty box
                            ' replaces earlier text with an empty string.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 for this group is the item ID of cmbSeparator1.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 comes from the first digit combo. A change in only the second
                            ' digit combo still resends this value.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 of this group takes the second digit combo's item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 stores the txtSuffix text as typed.
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ' The error from the last field of aapRozwiniecieNrDzialki goes onto
                            ' cmbSuffix. The handler then lowers its flag and rebuilds the
                            ' preview.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 9 writes into aapRozwiniecieUlamek with the same controls and field
                    ' order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
                        ' Each field write is wrapped separately, so one failing setter leaves the
                        ' rest of the group still written.
                        Try
                            ' The first write into aapRozwiniecieUlamek. Like the other groups, it
                            ' is written in full on each event while Ulamek is chosen. Ten
                            ' assignments run even when only one control changed.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format for this group comes from cmbFormat as an item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbPrefix item ID goes into aapPrefix1 of this group, whatever
                            ' txtPrefix holds.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' Untrimmed txtPrefix text goes into aapPrefix2. Three keystrokes mean
                            ' three full rounds of writes to this group.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group is taken from cmbCyfryRozwiniecie1. Par2 is taken
                            ' from cmbCyfryRozwiniecie2 two steps later, with Separator2 written
                            ' between them.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 comes from cmbSeparator2 and is written after Par1.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 takes the second digit combo's item ID. Its error is shown on
                            ' that combo alone.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 receives the raw txtSuffix text.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The tenth field of aapRozwiniecieUlamek, taken from cmbSuffix. After
                            ' it, the Select Case ends.
                            _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 10 writes into aapRozwiniecieProcent with the same controls and
                    ' field order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty
                        ' Each field write is wrapped separately, so one failing setter does not
                        ' stop the remaining writes.
                        Try
                            ' The first write into aapRozwiniecieProcent. When two setters in this
                            ' group fail in one event, two controls show tooltips and the other
                            ' eight fields are written. No failure rolls back a field already
                            ' stored.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbFormat item ID becomes this group's Format.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 is fed from cmbPrefix. For example, picking another
                            ' prefix item while Procenty is chosen stores the new ID here, and
                            ' aapPrefix2 gets the unchanged txtPrefix text.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' txtPrefix text goes untrimmed into aapPrefix2 of this group.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 of this group comes from cmbSeparator1 as an item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 is written from the first digit combo. If it throws, the
                            ' message goes on cmbCyfryRozwiniecie1.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' The second digit combo feeds aapPar2 of this group.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' The raw txtSuffix text is stored in aapSuffix1. An empty box stores
                            ' an empty string.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last assignment for aapRozwiniecieProcent, from the cmbSuffix
                            ' item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 11 writes into aapRozwiniecieData with the same ten controls as the
                    ' numeric kinds, in the same order.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Data
                        ' Each field write is wrapped separately, so one failing setter does not
                        ' stop the remaining writes.
                        Try
                            ' The first write into aapRozwiniecieData. The same digit, separator,
                            ' prefix and suffix controls feed this group. Whatever they show when
                            ' an event fires while Data is chosen is what this group stores.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format for this group is the cmbFormat item ID. An error thrown here
                            ' is shown on cmbFormat and is not logged.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbPrefix item ID goes into aapPrefix1 of this group on every
                            ' event.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix2 stores txtPrefix text as typed, with no trimming.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 comes from cmbSeparator1 and is written before Par1.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group takes the first digit combo's item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 takes the item ID of cmbCyfryRozwiniecie2, so the two digit
                            ' fields of this group stay independent of each other.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieData.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 receives the untrimmed txtSuffix text.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The tenth field of aapRozwiniecieData. A failure here is shown on
                            ' cmbSuffix.
                            _aapEdytorTekstowParametry.aapRozwiniecieData.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieData.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 12 writes into aapRozwinieciePKD with the same controls and field
                    ' order as case 0.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.Pkd
                        ' Each field write is wrapped separately, so the error stays on its own
                        ' control.
                        Try
                            ' The first write into aapRozwinieciePKD. While Pkd is chosen, edits
                            ' reach only this group. The thirteen other groups keep what they
                            ' held.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' The cmbFormat item ID is stored as Format for this group.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' cmbPrefix supplies aapPrefix1 here, written even if only the suffix
                            ' text changed.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' The txtPrefix text goes untrimmed into aapPrefix2 of this group.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 of this group is the item ID of cmbSeparator1.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 is taken from the first digit combo. Its error tooltip goes on
                            ' cmbCyfryRozwiniecie1.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' The second digit combo supplies aapPar2 of this group.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 stores the raw txtSuffix text.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last field of aapRozwinieciePKD, taken from the cmbSuffix item
                            ' ID.
                            _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                    ' Item ID 13 writes into aapRozwiniecieKodyPocztowe. This is the highest ID
                    ' handled, and a kind added to cmbRozwiniecieTyp needs its own Case after this
                    ' one.
                    Case modEdytorTekstow.enuUslugaEdytorTyp.KodPocztowy
                        ' Each field write is wrapped separately, so one failure does not stop the
                        ' other fields.
                        Try
                            ' The first write into aapRozwiniecieKodyPocztowe, the last of the
                            ' fourteen Cases. A field added to the tab would have to be added here
                            ' in the same place in the order as in the other thirteen Cases.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrzypadek.atrWartosc = cmbPrzypadek.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrzypadek.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrzypadek, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrBlad.Trim)
                        End If
                        Try
                            ' Format for this group comes from cmbFormat as an item ID. A refusal
                            ' is shown on cmbFormat.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapFormat.atrWartosc = cmbFormat.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapFormat.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbFormat, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrBlad.Trim)
                        End If
                        Try
                            ' aapPrefix1 of this group is fed from cmbPrefix on every handled
                            ' event.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrefix1.atrWartosc = cmbPrefix.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrefix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrBlad.Trim)
                        End If
                        Try
                            ' txtPrefix text is stored untrimmed in aapPrefix2. Clearing the box
                            ' stores an empty string.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrefix2.atrWartosc = txtPrefix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrefix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtPrefix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrBlad.Trim)
                        End If
                        Try
                            ' Separator1 comes from cmbSeparator1, written after the two prefix
                            ' fields.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSeparator1.atrWartosc = cmbSeparator1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSeparator1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrBlad.Trim)
                        End If
                        Try
                            ' Par1 of this group takes the first digit combo's item ID.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar1.atrWartosc = cmbCyfryRozwiniecie1.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie1, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Separator2 of this group comes from cmbSeparator2, between the two
                            ' digit fields.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSeparator2.atrWartosc = cmbSeparator2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSeparator2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrBlad.Trim)
                        End If
                        Try
                            ' Par2 is written from cmbCyfryRozwiniecie2. Its error appears on that
                            ' combo only.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar2.atrWartosc = cmbCyfryRozwiniecie2.aapSelectedItemID
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbCyfryRozwiniecie2, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrBlad.Trim)
                        End If
                        Try
                            ' aapSuffix1 receives the txtSuffix text as typed.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSuffix1.atrWartosc = txtSuffix.Text
                        Catch ex As Exception
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSuffix1.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(txtSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrBlad.Trim)
                        End If
                        Try
                            ' The last assignment in the whole Select Case. After it, the flag is
                            ' lowered and aafPrzyklad runs.
                            _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSuffix2.atrWartosc = cmbSuffix.aapSelectedItemID
                        Catch ex As Exception
                            ' A failed Suffix2 for this group marks cmbSuffix. Like every
                            ' per-field error, it is handled here and never reaches the outer
                            ' Catch or the diagnostics log.
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", ex.Message)
                        End Try
                        If _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSuffix2.atrBlad.Trim.Length > 0 Then
                            ctrToolTipNew.aapItems.aafChangeTooltip(cmbSuffix, tabRozwiniecia, clsTooltipItem.enuTyp.Blad, "BŁĄD", _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrBlad.Trim)
                        End If
                End Select
                ' The flag is lowered only on the normal path through the Select Case, after every
                ' field of the chosen group has been written. Later events can then save again.
                blnZapisRozwiniecia = False
            End If
            ' The preview is rebuilt on every event, whether or not the save block ran. This
            ' includes events during setup and nested calls blocked by the flags. Until the save
            ' block runs, the preview shows whatever the settings object held before.
            Call aafPrzyklad()
        Catch ex As Exception
            ' The exception goes to the diagnostics log with code 0, the form name and the label
            ' "aafValueChanged". The user sees no message box from this path.
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafValueChanged")
        End Try
    End Sub
End Class
