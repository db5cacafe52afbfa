''' <summary>
''' Calculator panel for one extracts item ("Wypisy"), which prices copies from a copy count and a
''' page count. Recalculation goes through clsONP: the net amount comes from the two counts, then
''' VAT and gross come from that net text. The results are shown in three text boxes and stored in
''' aapNetto, aapVat and aapBrutto. Changes are reported through aaeDaneChanged, and a confirmed
''' delete request through aaeUsun. Every handler catches its own exceptions and passes them to the
''' application's error diagnostics without rethrowing, so a failure can leave the fields partly
''' updated.
''' </summary>
Public Class ctrKalkulatorRejentaWypisy

#Region "DEKLARACJE"

    ''' <summary>
    ''' Does all the pricing arithmetic for this panel; one instance per control.
    ''' </summary>
    Private _aapONP As New clsONP
    ''' <summary>
    ''' Becomes True only when the load handler finishes without error, so value changes made before
    ''' then do not recalculate or raise aaeDaneChanged. If the load fails, the flag stays False and
    ''' the counts never trigger recalculation.
    ''' </summary>
    Private _aapInitOK As Boolean = False

#End Region ' DEKLARACJE

    ''' <summary>
    ''' intID is passed to the base constructor together with the Wypisy type, and is the identifier
    ''' aafUsun later reports in aaeUsun.
    ''' </summary>
    Friend Sub New(ByVal intID As Long)
        MyBase.New(ctrKalkulatorRejentaBase.enuTyp.Wypisy, intID)
        InitializeComponent()
    End Sub

#Region "ZDARZENIA"

    Friend Event aaeDaneChanged()
    Friend Event aaeUsun(ByVal intID As Long)

#End Region ' ZDARZENIA 

#Region "ZDARZENIA KONTROLI"

    Private Sub aafCtrLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' The delete button is created in code, docked right in the header and brought to the
            ' front so it is not hidden by other docked header controls.
            Dim btnUsun As New Button
            pnlNaglowek.Controls.Add(btnUsun)
            btnUsun.Dock = DockStyle.Right
            btnUsun.Width = 60
            btnUsun.Text = "Usuń"
            btnUsun.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_Del, "png")
            btnUsun.ImageAlign = ContentAlignment.MiddleLeft
            btnUsun.TextImageRelation = TextImageRelation.ImageBeforeText
            btnUsun.BringToFront()
            AddHandler btnUsun.Click, AddressOf aafUsun

            txtKwota.BackColor = Color.White
            txtVat.BackColor = Color.White
            txtBrutto.BackColor = Color.White

            ' The literal spaces in this pattern can leave leading blanks, which Trim removes. For
            ' example, 1234.5 shows as "1 234,50" under a comma-decimal culture.
            txtKwota.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtVat.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtBrutto.Text = Format(0, "# ### ### ### ### ##0.00").Trim

            txtKwota.Text = Format(_aapONP.aafWypisyNetto(CInt(numIloscSzt.Value), CInt(numIloscStron.Value)), "# ### ### ### ### ##0.00").Trim
            ' VAT and gross are computed from the displayed two-decimal net text, not from the
            ' unrounded return value of aafWypisyNetto.
            txtVat.Text = Format(_aapONP.aafVat(CDec(txtKwota.Text)), "# ### ### ### ### ##0.00").Trim
            txtBrutto.Text = Format(_aapONP.aafBrutto(CDec(txtKwota.Text)), "# ### ### ### ### ##0.00").Trim

            _aapInitOK = True


        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, enuBladPoziom.Bd_Aplikacji, Me.Name, "aafCtrLoad")
        End Try

    End Sub

#End Region ' ZDARZENIA KONTROLI

#Region "ZDARZENIA OBIEKTÓW"

    ''' <summary>
    ''' Refreshes only the three text boxes. It does not update aapNetto, aapVat or aapBrutto and
    ''' does not raise aaeDaneChanged, which the ValueChanged handler does afterwards.
    ''' </summary>
    Friend Sub aafPrzelicz()

        Try

            'tutaj przeliczanie pól
            txtKwota.Text = Format(_aapONP.aafWypisyNetto(CInt(numIloscSzt.Value), CInt(numIloscStron.Value)), "# ### ### ### ### ##0.00").Trim
            txtVat.Text = Format(_aapONP.aafVat(CDec(txtKwota.Text.Trim)), "# ### ### ### ### ##0.00").Trim
            txtBrutto.Text = Format(_aapONP.aafBrutto(CDec(txtKwota.Text.Trim)), "# ### ### ### ### ##0.00").Trim

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, enuBladPoziom.Bd_Aplikacji, Me.Name, "aafPrzelicz")
        End Try


    End Sub


    ''' <summary>
    ''' Handles both the copy count and the page count, so a change to either one reprices the item.
    ''' </summary>
    Private Sub numIloscSzt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numIloscSzt.ValueChanged, numIloscStron.ValueChanged

        Try

            If _aapInitOK Then

                aafPrzelicz()

                'ustawienie wartości
                aapNetto = CDec(txtKwota.Text.Trim)
                ' The stored values are parsed back from the formatted text, so they match exactly
                ' what is displayed.
                aapVat = CDec(txtVat.Text.Trim)
                aapBrutto = CDec(txtBrutto.Text.Trim)

                'wysłanie zdarzenia
                RaiseEvent aaeDaneChanged()

            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, enuBladPoziom.Bd_Aplikacji, Me.Name, "numIloscSzt_ValueChanged")
        End Try

    End Sub

    Private Sub aafUsun()

        Try

            ' The event is raised only when the user answers Yes. Whatever handles aaeUsun does
            ' the actual removal.
            If MessageBox.Show("Czy na pewno chcesz usunąć wybrany składnik?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                RaiseEvent aaeUsun(aapID)
            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, enuBladPoziom.Bd_Aplikacji, Me.Name, "aafUsun")
        End Try

    End Sub

#End Region ' ZDARZENIA OBIEKTÓW

#Region "ZDARZENIA POL"

    ''' <summary>
    ''' Filters typing in all three amount boxes. Setting e.Handled swallows a key, while leaving
    ''' the sub without setting it lets the key through.
    ''' </summary>
    Private Sub txtKwota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKwota.KeyPress, txtVat.KeyPress, txtBrutto.KeyPress

        Try

            Dim pom As Short

            pom = CShort(Asc(e.KeyChar))
            Select Case pom

                ' Backspace (8) is let through so editing still works.
                Case Keys.Back
                    Exit Sub
                ' Enter is swallowed and replaced by a Tab, which moves focus to the next control.
                Case Keys.Enter
                    e.Handled = True
                    SendKeys.Send("{TAB}")
                    pom = 0
                    Exit Sub

                ' The remaining control characters and space (up to 32) are let through unchanged.
                Case Is <= 32 'białe znaki
                    pom = 0
                    Exit Sub
                Case 48 To 57 'cyfry
                    Exit Sub

                ' A second comma is refused. For example, pressing ',' in "12,5" puts the caret at
                ' index 3, just after the existing comma.
                Case 44 'przecinek
                    Select Case DirectCast(sender, TextBox).Name
                        Case txtKwota.Name
                            If txtKwota.Text.IndexOf(",") <> -1 Then
                                txtKwota.SelectionStart = txtKwota.Text.IndexOf(",") + 1
                                e.Handled = True
                                Exit Sub
                            Else : Exit Sub

                            End If

                        Case txtVat.Name
                            If txtVat.Text.IndexOf(",") <> -1 Then
                                txtVat.SelectionStart = txtVat.Text.IndexOf(",") + 1
                                e.Handled = True
                                Exit Sub
                            Else : Exit Sub

                            End If
                        Case txtBrutto.Name
                            If txtBrutto.Text.IndexOf(",") <> -1 Then
                                txtBrutto.SelectionStart = txtBrutto.Text.IndexOf(",") + 1
                                e.Handled = True
                            Else : Exit Sub

                            End If
                            Exit Sub
                    End Select

                ' Every other character, including '.' and '-', is swallowed.
                Case Else
                    e.Handled = True
            End Select

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, enuBladPoziom.Bd_Aplikacji, Me.Name, "txtKwota_KeyPress")
        End Try

    End Sub


    ''' <summary>
    ''' Reformats the box that lost focus, but only if its trimmed text passes clsMath.aafIsDecimal.
    ''' Text that fails the check is left exactly as typed.
    ''' </summary>
    Private Sub txtKwota_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKwota.LostFocus, txtVat.LostFocus, txtBrutto.LostFocus

        Try

            Select Case DirectCast(sender, TextBox).Name

                Case txtKwota.Name
                    If clsMath.aafIsDecimal(txtKwota.Text.Trim) Then
                        txtKwota.Text = Format(CDec(txtKwota.Text), "# ### ### ### ### ##0.00").Trim
                    End If
                Case txtVat.Name
                    If clsMath.aafIsDecimal(txtVat.Text.Trim) Then
                        txtVat.Text = Format(CDec(txtVat.Text), "# ### ### ### ### ##0.00").Trim
                    End If
                Case txtBrutto.Name
                    If clsMath.aafIsDecimal(txtBrutto.Text.Trim) Then
                        txtBrutto.Text = Format(CDec(txtBrutto.Text), "# ### ### ### ### ##0.00").Trim
                    End If

            End Select


        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, enuBladPoziom.Bd_Aplikacji, Me.Name, "txtKwota_LostFocus")
        End Try

    End Sub

#End Region 'ZDARZENIA POL

End Class
