' Refreshes the expansion-settings controls when the user picks another expansion type in
' cmbRozwiniecieTyp. Control moves in a fixed order: clear the error and information tooltips,
' rebuild the cmbFormat list for the chosen type, then copy that type's stored settings from
' _aapEdytorTekstowParametry into the case, format, prefix, separator, digit and suffix controls.
' After that it clears blnWczytywanieTypu, enables the restore-defaults button and calls
' aafPrzyklad to redraw the preview. The blnWczytywanieTypu flag is shared with the rest of the
' form and acts as a re-entry guard while controls are being filled. The format list must be
' filled before cmbFormat gets its stored ID, because that ID is picked from the list just loaded.
Partial Public Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form

#Region " Zdarzenia, właściwości i metody związane z typem rozwinięcia "

#Region " aafRozwiniecieTypChange() "

''' <summary>
''' Runs on SelectedValueChanged of the type combo, so it fires both for user picks and for any code
''' that sets the combo's value.
''' </summary>
Private Sub aafRozwiniecieTypChange(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles cmbRozwiniecieTyp.SelectedValueChanged
  ' All work sits inside one Try block. Any failure during loading goes to the Catch below, which
  ' logs it and releases the loading flag instead of letting the exception escape the event.
  Try
    ' The handler runs only when blnWczytywanieTypu is False. The flag is set before any control value
    ' changes and is cleared after the last one is loaded or when loading fails. If a nested change event re-enters
    ' this handler during loading, it does nothing, so only this pass refreshes the controls and
    ' the preview.
    If Not blnWczytywanieTypu Then
      blnWczytywanieTypu = True
      ' Resets the tooltip entries of the error and information kinds before new values arrive, so
      ' markers raised against the previous type's values are cleared first.
      Me.ctrToolTipNew.aapItems.aafResetTyp(clsTooltipItem.enuTyp.Blad, clsTooltipItem.enuTyp.Informacja)
      ' The format list is built from the ID of the newly selected type, so each expansion type
      ' brings its own set of formats.
      Dim objFormatyLista As New clsEdytorTekstowParametryFormaty(cmbRozwiniecieTyp.aapSelectedItemID)
      ' Clearing first stops formats of the previously selected type from piling up in cmbFormat.
      ' Each Case below then selects a format by ID from this refreshed list.
      cmbFormat.Items.Clear()
      ' If the type has no formats, Count is 0 and the loop runs from 0 to -1, so it never
      ' executes and cmbFormat is left empty.
      For i As Integer = 0 To objFormatyLista.Count - 1
        ' Each entry is added unchecked, keyed by the format ID and shown with its name trimmed.
        ' For example, a stored name of "  abc  " is listed as "abc".
        cmbFormat.Items.Add(New clsComboBoxItem(CheckState.Unchecked, _
                                            objFormatyLista.aapItem(i).ID, _
                                            objFormatyLista.aapItem(i).Nazwa.Trim))
      Next i
      ' The list object is only needed to fill the combo, so the reference is dropped once the
      ' items are copied.
      objFormatyLista = Nothing
      ' The selected ID is converted to Integer and matched against the editor type enumeration.
      ' An ID with no matching Case changes none of the controls below, but the code after End
      ' Select still clears the flag and refreshes the preview.
      Select Case CInt(cmbRozwiniecieTyp.aapSelectedItemID)
        ' Amount in zloty: the settings come from aapRozwiniecieKwotaPLN. Every Case follows the
        ' same pattern: it sets visibility, then enables each control just before assigning its
        ' stored value, reading each value from the parameter's atrWartosc.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_zl
          ' Visibility is set explicitly in every Case because the postal-code Case hides these
          ' four controls. Without this, switching away from postal code would leave them hidden.
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          ' This selection depends on the list rebuilt above. If the stored format ID is not among
          ' the loaded formats, the outcome depends on how aapSelectedItemID handles an unknown
          ' ID.
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          ' The pairing is crosswise: Prefix1 goes to the prefix combo and Prefix2 to the prefix
          ' text box, while further down Suffix1 goes to the suffix text box and Suffix2 to the
          ' suffix combo. Keep this pairing if fields are added or renamed.
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          ' Text boxes take the stored value as plain text, while combos take it as an item ID to
          ' select.
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          ' Par1 and Par2 fill the two digit-expansion combos, and each follows its own separator
          ' combo in the same order as in the stored settings.
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          ' Suffix1 lands in the text box, which is the reverse of the prefix pairing above.
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaPLN.aapSuffix2.atrWartosc
        ' Amount in US dollars: the same ten assignments, read from aapRozwiniecieKwotaUSD.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_usd
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          ' As in every Case, the format ID is applied only after the format list for this type is
          ' loaded.
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaUSD.aapSuffix2.atrWartosc
        ' Amount in euro: same layout, with values from aapRozwiniecieKwotaEUR.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_euro
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaEUR.aapSuffix2.atrWartosc
        ' Amount in Swiss francs: same layout, with values from aapRozwiniecieKwotaCHF.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Kwota_chf
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKwotaCHF.aapSuffix2.atrWartosc
        ' Plain number: same layout, with values from aapRozwiniecieLiczba.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Liczba
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieLiczba.aapSuffix2.atrWartosc
        ' Powierzchnia type: same layout, with values from aapRozwinieciePowierzchnia.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePowierzchnia.aapSuffix2.atrWartosc
        ' Obszar type: same layout, with values from aapRozwiniecieObszar.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Obszar
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieObszar.aapSuffix2.atrWartosc
        ' Kubatura type: same layout, with values from aapRozwiniecieKubatura.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Kubatura
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKubatura.aapSuffix2.atrWartosc
        ' Plot number: same layout, with values from aapRozwiniecieNrDzialki.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieNrDzialki.aapSuffix2.atrWartosc
        ' Ulamek type: same layout, with values from aapRozwiniecieUlamek.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Ulamek
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieUlamek.aapSuffix2.atrWartosc
        ' Percentages: same layout, with values from aapRozwiniecieProcent.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Procenty
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieProcent.aapSuffix2.atrWartosc
        ' PKD type: same layout, with values from aapRozwinieciePKD.
        Case modEdytorTekstow.enuUslugaEdytorTyp.PKD
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwinieciePKD.aapSuffix2.atrWartosc
        ' Postal code is the only Case that hides the case combo, the format combo and their two
        ' labels.
        Case modEdytorTekstow.enuUslugaEdytorTyp.KodPocztowy
          cmbPrzypadek.Visible = False
          lblPrzypadek.Visible = False
          lblFormat.Visible = False
          cmbFormat.Visible = False
          ' Although hidden, the case and format combos are still enabled and loaded with the
          ' stored postal-code values, so those values stay in the controls while they are not
          ' shown.
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieKodyPocztowe.aapSuffix2.atrWartosc
        ' Date: same layout as the numeric types, with values from aapRozwiniecieData, and all
        ' four case and format controls shown.
        Case modEdytorTekstow.enuUslugaEdytorTyp.Data
          cmbPrzypadek.Visible = True
          lblPrzypadek.Visible = True
          lblFormat.Visible = True
          cmbFormat.Visible = True
          cmbPrzypadek.Enabled = True
          cmbPrzypadek.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrzypadek.atrWartosc
          cmbFormat.Enabled = True
          cmbFormat.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapFormat.atrWartosc
          cmbPrefix.Enabled = True
          cmbPrefix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrefix1.atrWartosc
          txtPrefix.Enabled = True
          txtPrefix.Text = _aapEdytorTekstowParametry.aapRozwiniecieData.aapPrefix2.atrWartosc
          cmbSeparator1.Enabled = True
          cmbSeparator1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapSeparator1.atrWartosc
          cmbCyfryRozwiniecie1.Enabled = True
          cmbCyfryRozwiniecie1.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapPar1.atrWartosc
          cmbSeparator2.Enabled = True
          cmbSeparator2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapSeparator2.atrWartosc
          cmbCyfryRozwiniecie2.Enabled = True
          cmbCyfryRozwiniecie2.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapPar2.atrWartosc
          txtSuffix.Enabled = True
          txtSuffix.Text = _aapEdytorTekstowParametry.aapRozwiniecieData.aapSuffix1.atrWartosc
          cmbSuffix.Enabled = True
          cmbSuffix.aapSelectedItemID = _aapEdytorTekstowParametry.aapRozwiniecieData.aapSuffix2.atrWartosc
      End Select
      ' The flag is cleared only after the whole Select has run, so it is released whether or not
      ' a Case matched. Change events raised by the assignments above have already been ignored by
      ' the guard.
      blnWczytywanieTypu = False
      ' The restore-defaults button is enabled once any type has been loaded. On the failure path
      ' this line is skipped, so the button keeps its previous state.
      cbtRozwinieciaPrzywrocDomyslne.Enabled = True
      ' The preview is recalculated once, from controls that now all hold the new type's values.
      ' It is not recalculated for each control while loading.
      aafPrzyklad()
    End If
  Catch ex As Exception
    ' The exception is logged at error level with the form name and this method's name, and it is
    ' not rethrown. Controls may be left partly filled, and the preview is not refreshed.
    modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, clsDiagnostyka.enuPoziom.Blad, Me.Name, "aafRozwiniecieTypChange")
    ' Releasing the flag here matters: if it stayed True, the guard above would turn every later
    ' type change into a no-op for the life of the form.
    blnWczytywanieTypu = False
  End Try
End Sub

#End Region 'aafRozwiniecieTypChange()

#End Region 'Zdarzenia, właściwości i metody związane z typem rozwinięcia

End Class
