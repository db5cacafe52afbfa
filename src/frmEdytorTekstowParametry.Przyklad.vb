' Builds a live RTF preview of the editor's formatting settings and shows it in txtPrzyklad.
' aafPrzyklad reads the selected tab's caption and that tab's combo boxes and text boxes,
' assembles the sample text in slot 0 of a local string array, then wraps it in an RTF header with
' a fixed font table. For verbal expansions it first asks clsRejentRozwiniecieSlowne for sample
' texts of a date, plot number or area, then adds prefix, separators, two formatted copies and a
' suffix. aafRtfTekst escapes the user-typed prefix and suffix before they are mixed with RTF
' markup. The preview is rebuilt whenever the tab selection changes, and errors are reported to
' the application's diagnostics instead of propagating.
Partial Public Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form


    Private Sub aafPrzyklad()
        Dim blnBudujPrzyklad As Boolean = True
        ' Slot 0 collects the RTF body of the sample. Slots 1 to 3 hold the texts that the
        ' formatting options pick from: slot 1 is elements 0 and 2 of aafSlownie joined, slot 2 is
        ' element 1 and slot 3 is element 3.
        Dim _strPrzyklady() As String = {"", "", "", ""}
        Dim _strZapis As String
        Dim _dt As Date
        Dim _objRozwiniecie As clsRejentRozwiniecieSlowne
        Dim _strSlownie As String()
        Dim _sttmp As String
        Dim _numtmp As String
        Dim _skrot As String
        Dim _key As Keys

        Try
            If blnBudujPrzyklad AndAlso _aapInitOK Then
                blnBudujPrzyklad = False

                _strZapis = ""

                _sttmp = ""

                ' The branch is chosen by the tab's visible caption, trimmed and upper-cased.
                ' Renaming a tab therefore silently sends it to Case Else, which leaves an empty
                ' sample.
                Select Case tabWidok.SelectedTab.Text.Trim.ToUpper
                    Case "ROZWINIĘCIA SŁOWNE"
                        ' The selected item ID is converted to Integer and matched against
                        ' enuUslugaEdytorTyp. An unknown type leaves slots 1 to 3 empty, but the
                        ' prefix, separator and suffix parts below are still built.
                        Select Case CInt(cmbRozwiniecieTyp.aapSelectedItemID)
                            Case modEdytorTekstow.enuUslugaEdytorTyp.Data
                                '------------ przykładowa data
                                _dt = Date.Today
                                ' Today's date is passed with the chosen type, grammatical case
                                ' and format, with "PL" as the language, so the preview changes
                                ' from day to day.
                                _objRozwiniecie = New clsRejentRozwiniecieSlowne(
                                    _dt,
                                    cmbRozwiniecieTyp.aapSelectedItemID,
                                    cmbPrzypadek.aapSelectedItemID,
                                    cmbFormat.aapSelectedItemID,
                                    "PL")
                                ' The code reads indices 0 to 3 of the returned array, so
                                ' aafSlownie must return at least four elements. A shorter array
                                ' throws and ends up in the Catch below.
                                _strSlownie = _objRozwiniecie.aafSlownie
                                _strPrzyklady(1) = (_strSlownie(0) & " " & _strSlownie(2)).Trim
                                _strPrzyklady(2) = _strSlownie(1)
                                _strPrzyklady(3) = _strSlownie(3)
                                _objRozwiniecie = Nothing

                            Case modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki
                                '------------ przykładowe cyfry z przełomami
                                _numtmp = "1122,34"
                                ' A plot number gets a slash sample instead of the comma sample.
                                If cmbRozwiniecieTyp.aapSelectedItemID = modEdytorTekstow.enuUslugaEdytorTyp.Nr_dzialki Then
                                    _numtmp = "1234/98"
                                End If

                                ' Built the same way as the date sample, but from the numeric text
                                ' in _numtmp instead of a Date.
                                _objRozwiniecie = New clsRejentRozwiniecieSlowne(
                                    _numtmp,
                                    cmbRozwiniecieTyp.aapSelectedItemID,
                                    cmbPrzypadek.aapSelectedItemID,
                                    cmbFormat.aapSelectedItemID,
                                    "PL")
                                _strSlownie = _objRozwiniecie.aafSlownie
                                _strPrzyklady(1) = (_strSlownie(0) & " " & _strSlownie(2)).Trim
                                _strPrzyklady(2) = _strSlownie(1)
                                _strPrzyklady(3) = _strSlownie(3)
                                _objRozwiniecie = Nothing


                            Case modEdytorTekstow.enuUslugaEdytorTyp.Powierzchnia
                                ' Area sample passed as text to the same converter. The three
                                ' slots are filled in the same way as in the cases above.
                                _numtmp = "12,3     "
                                _objRozwiniecie = New clsRejentRozwiniecieSlowne(
                                    _numtmp,
                                    cmbRozwiniecieTyp.aapSelectedItemID,
                                    cmbPrzypadek.aapSelectedItemID,
                                    cmbFormat.aapSelectedItemID,
                                    "PL")
                                _strSlownie = _objRozwiniecie.aafSlownie
                                _strPrzyklady(1) = (_strSlownie(0) & " " & _strSlownie(2)).Trim
                                _strPrzyklady(2) = _strSlownie(1)
                                _strPrzyklady(3) = _strSlownie(3)
                                _objRozwiniecie = Nothing

                            ' The postal code is shown as a fixed sample pair without a
                            ' clsRejentRozwiniecieSlowne conversion.
                            Case modEdytorTekstow.enuUslugaEdytorTyp.KodPocztowy
                                '------------ przykładowa miejscowość
                                _strPrzyklady(1) = "00-001"
                                ' Slot 3 is not set here, so the words appended after the suffix
                                ' are just an empty string after a space.
                                _strPrzyklady(2) = "Warszawa"

                            Case Else
                        End Select

                        '------------ Prefix
                        Select Case cmbPrefix.SelectedIndex
                            ' A tab, if chosen, goes before the prefix text.
                            Case 0  'Brak znaku
                            Case 1  'Tabulator
                                _strPrzyklady(0) &= vbTab
                            Case Else
                        End Select
                        ' The prefix is escaped because slot 0 goes into the RTF unescaped. A
                        ' user-typed backslash or brace must not become a control word or a group.
                        _strPrzyklady(0) &= aafRtfTekst(txtPrefix.Text)
                        '------------ Separator 1
                        Select Case cmbSeparator1.SelectedIndex
                            Case 0  'Brak znaku
                            Case 1  'Spacja
                                _strPrzyklady(0) &= " "
                            Case 2  'Spacja twarda
                                _strPrzyklady(0) &= Chr(160)
                            Case 3  'Łącznik z odstępami
                                _strPrzyklady(0) &= " - "
                            Case 4  'Myślnik
                                ' The hard spaces around the hyphen keep the dash attached to its
                                ' neighbours.
                                _strPrzyklady(0) &= Chr(160) & "-" & Chr(160)
                            Case 5  'Tabulator
                                _strPrzyklady(0) &= vbTab
                            Case Else
                        End Select
                        '------------ Cyfry rozwinięcia 1
                        Select Case cmbCyfryRozwiniecie1.SelectedIndex
                            ' Each format exists twice: indices 0 to 15 show the slot 1 text and
                            ' 16 to 31 show the slot 2 text. For example, index 21 is at least 16,
                            ' so it takes slot 2 and wraps it as "\b (" & text & ")\b0 ". Any
                            ' other index, including -1 for no selection, adds nothing.
                            Case 0, 16
                                'Brak formatowania
                                _strPrzyklady(0) &= _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2))
                            ' \b turns bold on and \b0 turns it off. The trailing space is the RTF
                            ' delimiter that ends the control word and is not displayed.
                            Case 1, 17
                                'Pogrubienie
                                _strPrzyklady(0) &= "\b " & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "\b0 "
                            Case 2, 18
                                'Kursywa
                                _strPrzyklady(0) &= "\i " & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "\i0 "
                            Case 3, 19
                                'Pogrubienie i kursywa
                                _strPrzyklady(0) &= "\b\i " & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "\b0\i0 "
                            Case 4, 20
                                'z nawiasami okrągłymi
                                _strPrzyklady(0) &= "(" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & ")"
                            Case 5, 21
                                'Pogrubienie z nawiasami okrągłymi
                                _strPrzyklady(0) &= "\b (" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & ")\b0 "
                            Case 6, 22
                                'Kursywa z nawiasami okrągłymi
                                _strPrzyklady(0) &= "\i (" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & ")\i0 "
                            Case 7, 23
                                'Pogrubienie i kursywa z nawiasami okrągłymi
                                _strPrzyklady(0) &= "\b\i (" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & ")\b0\i0 "
                            Case 8, 24
                                'z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "[" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "]"
                            Case 9, 25
                                'Pogrubienie z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "\b [" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "]\b0 "
                            Case 10, 26
                                'Kursywa z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "\i [" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "]\i0 "
                            Case 11, 27
                                'Pogrubienie i kursywa z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "\b\i [" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "]\b0\i0 "
                            ' Plain slashes need no RTF escaping, unlike a backslash or a brace.
                            Case 12, 28
                                'z łączówką (ukośniki)
                                _strPrzyklady(0) &= "/" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "/"
                            Case 13, 29
                                'Pogrubienie z łączówką (ukośniki)
                                _strPrzyklady(0) &= "\b /" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "/\b0 "
                            Case 14, 30
                                'Kursywa z łączówką (ukośniki)
                                _strPrzyklady(0) &= "\i /" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "/\i0 "
                            Case 15, 31
                                'Pogrubienie i kursywa z łączówką (ukośniki)
                                _strPrzyklady(0) &= "\b\i /" & _strPrzyklady(IIf(cmbCyfryRozwiniecie1.SelectedIndex < 16, 1, 2)) & "/\b0\i0 "
                            Case Else
                        End Select
                        '------------ Separator 2
                        Select Case cmbSeparator2.SelectedIndex
                            Case 0  'Brak znaku
                            Case 1  'Spacja
                                _strPrzyklady(0) &= " "
                            Case 2  'Spacja twarda
                                _strPrzyklady(0) &= Chr(160)
                            Case 3  'Łącznik z odstępami
                                _strPrzyklady(0) &= " - "
                            Case 4  'Myślnik
                                _strPrzyklady(0) &= Chr(160) & "-" & Chr(160)
                            Case 5  'Tabulator
                                _strPrzyklady(0) &= vbTab
                            Case Else
                        End Select
                        '------------ Cyfry rozwinięcia 2
                        Select Case cmbCyfryRozwiniecie2.SelectedIndex
                            ' The same mapping as Cyfry rozwinięcia 1: indices 16 and up take slot
                            ' 2 instead of slot 1.
                            Case 0, 16
                                'Brak formatowania
                                _strPrzyklady(0) &= _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2))
                            Case 1, 17
                                'Pogrubienie
                                _strPrzyklady(0) &= "\b " & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "\b0 "
                            Case 2, 18
                                'Kursywa
                                _strPrzyklady(0) &= "\i " & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "\i0 "
                            Case 3, 19
                                'Pogrubienie i kursywa
                                _strPrzyklady(0) &= "\b\i " & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "\b0\i0 "
                            Case 4, 20
                                'z nawiasami okrągłymi
                                _strPrzyklady(0) &= "(" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & ")"
                            Case 5, 21
                                'Pogrubienie z nawiasami okrągłymi
                                _strPrzyklady(0) &= "\b (" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & ")\b0 "
                            Case 6, 22
                                'Kursywa z nawiasami okrągłymi
                                _strPrzyklady(0) &= "\i (" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & ")\i0 "
                            Case 7, 23
                                'Pogrubienie i kursywa z nawiasami okrągłymi
                                _strPrzyklady(0) &= "\b\i (" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & ")\b0\i0 "
                            Case 8, 24
                                'z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "[" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "]"
                            Case 9, 25
                                'Pogrubienie z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "\b [" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "]\b0 "
                            Case 10, 26
                                'Kursywa z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "\i [" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "]\i0 "
                            Case 11, 27
                                'Pogrubienie i kursywa z nawiasami prostokątnymi
                                _strPrzyklady(0) &= "\b\i [" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "]\b0\i0 "
                            Case 12, 28
                                'z łączówką (ukośniki)
                                _strPrzyklady(0) &= "/" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "/"
                            Case 13, 29
                                'Pogrubienie z łączówką (ukośniki)
                                _strPrzyklady(0) &= "\b /" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "/\b0 "
                            Case 14, 30
                                'Kursywa z łączówką (ukośniki)
                                _strPrzyklady(0) &= "\i /" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "/\i0 "
                            Case 15, 31
                                'Pogrubienie i kursywa z łączówką (ukośniki)
                                _strPrzyklady(0) &= "\b\i /" & _strPrzyklady(IIf(cmbCyfryRozwiniecie2.SelectedIndex < 16, 1, 2)) & "/\b0\i0 "
                            Case Else
                        End Select
                        '------------ Suffix
                        _strPrzyklady(0) &= aafRtfTekst(txtSuffix.Text)
                        '------------ Wartość rozwiniętej w słowach liczby
                        _strPrzyklady(0) &= " " & _strPrzyklady(3)
                        '------------ Suffix
                        Select Case cmbSuffix.SelectedIndex
                            ' Index 0 adds the continuation text with no gap, and index 1 adds it
                            ' after a space. Any other index, including no selection, ends the
                            ' sample at the expansion.
                            Case 0  'Kropki ...
                                _strPrzyklady(0) &= "... dalszy ciąg tekstu"
                            Case 1  'Kropki ... 
                                _strPrzyklady(0) &= " ... dalszy ciąg tekstu"
                            Case 2  'Kropki z tabulacją ... 
                                _strPrzyklady(0) &= vbTab & "... dalszy ciąg tekstu"
                            Case 3  'Kreski
                                ' \par starts a new paragraph, so the continuation text goes on
                                ' the line below the dashes.
                                _strPrzyklady(0) &= "----------------------------------\par ... dalszy ciąg tekstu"
                            Case 4  'Paragraf
                                _strPrzyklady(0) &= "\par ... dalszy ciąg tekstu"
                            Case Else
                                'Brak 
                        End Select

                    Case "WYSZUKIWANIE"
                        ' Any other index leaves slot 0 empty, so both fields in the sample show
                        ' nothing.
                        Select Case cmbWyszukiwanieTekst.SelectedIndex
                            Case 0  'Pytajnik
                                _strPrzyklady(0) = "?"
                            Case 1  'Gwiazdka
                                _strPrzyklady(0) = "*"
                            Case Else
                        End Select

                        ' _sttmp is placed before the whole body, so the entire search sample is
                        ' bold.
                        _sttmp = "\b "
                        ' The same wildcard character fills both the address and the PESEL field.
                        _strPrzyklady(0) = "Jan Kowalski zamieszkały : " & _strPrzyklady(0) & ", numer PESEL : " & _strPrzyklady(0)

                    Case "PARAGRAFY"
                        ' _sttmp starts with the alignment word, and the font word is added to it.
                        ' For example, index 2 with Pogrubiona gives "\qc\b".
                        Select Case cmbParagrafyWyrownanie.SelectedIndex
                            Case 0  'Wyrównanie do lewej
                                _sttmp = "\ql"
                            Case 1  'Od akapitu
                                _sttmp = "\ql " & vbTab
                            Case 2  'Wyśrodkowany
                                _sttmp = "\qc"
                            Case Else
                        End Select
                        Select Case cmbParagrafyCzcionka.SelectedIndex
                            Case 0  'Normalna
                            Case 1  'Pogrubiona
                                _sttmp &= "\b"
                            Case 2  'Kursywa
                                _sttmp &= "\i"
                            Case Else   'Pogrubiona, kursywa
                                _sttmp &= "\b\i"
                        End Select

                        ' _sttmp ends with a control word that has no delimiter. Case 0's space
                        ' ends it, so that "5" is not read as that word's numeric parameter (as in
                        ' "\qc5").
                        Select Case cmbParagrafySymbol.SelectedIndex
                            Case 0  'Brak
                                _strPrzyklady(0) &= " "
                            Case 1  'Tylko paragraf
                                _strPrzyklady(0) &= "§"
                            Case 2  'Paragraf i spacja pojedyncza
                                _strPrzyklady(0) &= "§ "
                            Case 3  'Paragraf i spacja twarda
                                _strPrzyklady(0) &= "§" & Chr(160)
                            Case Else
                        End Select
                        ' Format index 0 shows the number as "5". Any other index shows the Roman
                        ' "V".
                        _strPrzyklady(0) &= IIf(cmbParagrafyFormat.SelectedIndex = 0, "5", "V").ToString

                        Select Case cmbParagrafySuffix.SelectedIndex
                            Case 0  'Brak
                            Case 1  'Kropka
                                _strPrzyklady(0) &= "."
                            Case 2  'Kropka - spacja pojedyncza
                                _strPrzyklady(0) &= ". "
                            Case 3  'Kropka - spacja twarda
                                _strPrzyklady(0) &= "." & Chr(160)
                            Case 4  'Spacja pojedyncza
                                _strPrzyklady(0) &= " "
                            Case 5  'Spacja twarda
                                _strPrzyklady(0) &= Chr(160)
                            Case Else
                        End Select
                        ' Bold and italic are switched off here, so only the paragraph heading
                        ' carries them.
                        _strPrzyklady(0) &= "\b0 \i0 "
                        ' A centred heading gets its own paragraph, and \ql sets the body text
                        ' that follows back to left alignment.
                        If cmbParagrafyWyrownanie.SelectedIndex = 2 Then
                            _strPrzyklady(0) &= " \par \ql "
                        End If

                        _strPrzyklady(0) &= "Sprzedający oświadcza, że wartość nieruchomości wynosi ..."


                    Case "KRESKOWANIE"
                        'Kreski
                        _strPrzyklady(0) = "--------------------------------------------------------------"
                        ' The extra dash count is the offset plus 26, clamped to 1..50. An offset
                        ' of 0 gives 26 extra dashes, -30 gives 1 and 30 gives 50.
                        _strPrzyklady(0) &= StrDup(Math.Min(50, Math.Max(1, Convert.ToInt32(numPrzesuniecie.Value) + 25 + 1)), "-")

                        ' \qc centres the line. \f0 and \f2 select the Times New Roman and Courier
                        ' New entries of the font table written in the header below.
                        Select Case cmbKreskowanieCzcionka.SelectedIndex
                            Case 0  'Zwykła (\f0 Times New Roman CE)
                                _sttmp = "\qc \f0"
                            Case 1  'Zwykła (\f2     Courier New CE)
                                _sttmp = "\qc \f2"
                            Case Else
                        End Select

                    Case "KLAWISZE"
                        Dim _i As Integer
                        _strPrzyklady(0) = ""
                        ' One row for each function listed in cmbKlawiszeFunkcja, using the same
                        ' index to read its stored shortcut.
                        For _i = 0 To cmbKlawiszeFunkcja.Items.Count - 1
                            _skrot = ""
                            Try
                                ' The first of the four digits (aafGetKlawisz) selects the modifier:
                                ' 0 none, 1 ALT+, 2 CTR+. Any other character leaves no prefix. An
                                ' unassigned 0 stays "0", too short for a key, so its row stays empty.
                                Select Case _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aafGetKlawisz(_i, False).Substring(0, 1)
                                    Case "0" : _skrot = ""
                                    Case "1" : _skrot = "ALT+"
                                    Case "2" : _skrot = "CTR+"
                                    Case Else
                                End Select
                                ' The last three characters are converted to a number and then to
                                ' a Keys value. For example, "1065" gives 65, which is Keys.A, so
                                ' the row shows "ALT+A". A short or non-numeric code throws, and
                                ' the empty Catch keeps whatever prefix was already set.
                                _key = _aapEdytorTekstowParametry.aapSkrotyKlawiaturowe.aafGetKlawisz(_i, False).Substring(1, 3)
                                _skrot &= _key.ToString
                            Catch
                            End Try

                            ' Shortcut texts shorter than four characters get an extra tab to stay
                            ' in column. "F2" gets one and "ALT+A" does not. Each row ends with
                            ' \par.
                            _strPrzyklady(0) &= "\b " & _skrot & IIf(_skrot.Length < 4, " \tab ", "").ToString & "\b0\tab -\tab " & cmbKlawiszeFunkcja.Items(_i).ToString & " \par"
                        Next

                    Case Else

                End Select

                ' On the first tab, with no expansion type chosen, the preview is cleared instead
                ' of showing a sample with only the prefix and separators.
                If tabWidok.SelectedIndex = 0 And cmbRozwiniecieTyp.SelectedIndex = -1 Then
                    txtPrzyklad.Text = ""
                Else
                    ' The header declares code page 1250 and East European charset fonts. Polish
                    ' letters and the Chr(160) hard spaces go in as \u escapes, so they do not
                    ' depend on the code page the text reaches the control in (Mono: ASCII).
                    ' _sttmp goes before the body as its opening formatting.
                    txtPrzyklad.Rtf = "{\rtf1\ansi\ansicpg1250\deff0\deflang1045" & _
                        "{\fonttbl" & _
                            "{\f0\froman\fprq2\fcharset238{\*\fname Times New Roman;}Times New Roman CE;}" & _
                            "{\f1\fswiss\fcharset238{\*\fname Arial;}Arial CE;}" & _
                            "{\f2\fmodern\fprq1\fcharset238{\*\fname Courier New;}Courier New CE;}" & _
                        "}" & _sttmp & String.Concat(_strPrzyklady(0).Select(Function(c) If(AscW(c) > 127, "\u" & AscW(c) & "?", c))) & "\par}"
                End If
                ' Every path through the Try also runs the Finally, which sets the flag again.
                blnBudujPrzyklad = True
            End If
            ' Exit Sub inside Try still runs the Finally block.
            Exit Sub

        Catch exERROR As Exception
            ' The exception is logged with the form and method name and is not rethrown, so a
            ' failed preview leaves the previous text in txtPrzyklad.
            aapAplikacja.aapDiagnostyka.aafBlad(exERROR, 0, Me.Name, "aafPrzyklad")

        Finally
            blnBudujPrzyklad = True

        End Try
    End Sub


    ''' <summary>
    ''' Escapes RTF special characters in plain text.
    ''' </summary>
    Private Function aafRtfTekst(ByVal tekst As String) As String
        ' Backslashes must be doubled first. Otherwise the backslashes added for braces would be
        ' doubled too: "a{b" should become "a\{b", not "a\\{b".
        Return tekst.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
    End Function


    'ZMIANY WSZYSTKICH PARAMETRÓW
    '********************************************************************************
    Private Sub tabWidok_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabWidok.SelectedIndexChanged
        ' The preview depends on the selected tab's caption, so it is rebuilt whenever another tab
        ' is selected.
        aafPrzyklad()

    End Sub


End Class
