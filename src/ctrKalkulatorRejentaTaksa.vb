''' <summary>
''' A user control that works out one fee component from a base amount, a fraction choice, a protest
''' amount and counts of fixed sums, and shows net, VAT and gross. Every input change goes to
''' aafValueChanged. After the Load handler has set _aapInitOK, it recalculates through aafPrzelicz,
''' copies the three results into the base class's aapNetto, aapVat and aapBrutto, and raises
''' aaeDaneChanged. A delete button built at load asks for confirmation and raises aaeUsun with this
''' control's aapID, so the host can remove it. The KeyPress and LostFocus handlers limit and
''' reformat what is typed into the two amount boxes.
''' </summary>
Public Class ctrKalkulatorRejentaTaksa
    Inherits ctrKalkulatorRejentaBase

    ''' <summary>
    ''' Raised only after a recalculation has refreshed the base-class totals, so a listener can
    ''' read them straight away.
    ''' </summary>
    Friend Event aaeDaneChanged()
    ''' <summary>
    ''' Carries the aapID given to the base constructor and is raised only after the user confirms.
    ''' The control does not remove itself.
    ''' </summary>
    Friend Event aaeUsun(ByVal intID As Long)

#Region "Pola"
    ''' <summary>
    ''' Does the fee, protest-amount, VAT and gross arithmetic; this control keeps one instance for
    ''' its whole life.
    ''' </summary>
    Private _aapONP As New clsONP()
    ''' <summary>
    ''' Stays False while Load writes the starting texts, so the change handlers fired by those
    ''' writes return without calculating.
    ''' </summary>
    Private _aapInitOK As Boolean = False
#End Region 'Pola

#Region "Wlasciwosci"

    ''' <summary>
    ''' The getter converts the trimmed text to Decimal implicitly, so it only succeeds when the box
    ''' holds text that parses as a number.
    ''' </summary>
    Friend Property aapPodstawa() As Decimal
        Get
            Return txtPodstawa.Text.Trim
        End Get
        Set(ByVal Value As Decimal)
            ' Writing the text also raises TextChanged, so after Load the change handler
            ' recalculates again and publishes the totals. The direct call alone does not publish
            ' them.
            txtPodstawa.Text = Format(Value, "# ### ### ### ### ##0.00").Trim
            aafPrzelicz()
        End Set
    End Property

#End Region 'Właściwości

    Friend Sub New()
        ' ID 0 is passed for a component created without an existing identifier.
        MyBase.New(enuTyp.Taksa, 0)
        Me.InitializeComponent()
    End Sub

    Friend Sub New(ByVal intID As Long)
        MyBase.New(enuTyp.Taksa, intID)
        Me.InitializeComponent()
    End Sub

    Private Sub aafCtrLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The four amount boxes share one light blue background (214, 227, 255).
            txtBrutto.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(255, Byte), Integer))
            txtPodstawa.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(255, Byte), Integer))
            txtVat.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(255, Byte), Integer))
            txtNetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(255, Byte), Integer))

            ' The delete button is built in code rather than the designer, docked to the right
            ' edge of the header panel and wired to aafUsun.
            Dim btnDel As New Button
            pnlNaglowek.Controls.Add(btnDel)
            btnDel.Dock = DockStyle.Right
            btnDel.Width = 60
            btnDel.Text = "Usuń"
            btnDel.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_Del, "png")
            btnDel.ImageAlign = ContentAlignment.MiddleLeft
            btnDel.TextImageRelation = TextImageRelation.ImageBeforeText
            btnDel.BringToFront()
            AddHandler btnDel.Click, AddressOf aafUsun

            ' These writes happen while _aapInitOK is still False, so they trigger no calculation.
            ' The default radio choice gives a multiplier of 1.
            txtPodstawa.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtKwotaProtestu.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtNetto.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtVat.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtBrutto.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            rbUlamekCalosc.Checked = True
            ' Set last, so only changes made by the user or the host trigger a recalculation.
            _aapInitOK = True

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafCtrLoad")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the net total in this order: the base amount through aafTaksa, then the fixed sums,
    ''' then the converted protest amount. It writes only the three result boxes, and any
    ''' unparseable input counts as 0.
    ''' </summary>
    Friend Sub aafPrzelicz()
        Try
            Dim decBrutto As Decimal = Nothing
            Dim decVat As Decimal = Nothing
            Dim decNetto As Decimal = Nothing
            Dim decKwotaProtestu As Decimal = Nothing

            decNetto = 0
            If clsMath.aafIsDecimal(txtPodstawa.Text.Trim) Then
                decNetto = txtPodstawa.Text.Trim
            End If

            Dim decMnoznikTaksy As Decimal = Nothing
            decMnoznikTaksy = 0
            ' rbUlamekKwota, or no checked option, leaves the multiplier at 0, and that 0 is
            ' passed to aafTaksa.
            If rbUlamekCalosc.Checked Then
                decMnoznikTaksy = 1
            ElseIf rbUlamekPolowa.Checked Then
                decMnoznikTaksy = 0.5
            ElseIf rbUlamekCwierc.Checked Then
                decMnoznikTaksy = 0.25
            ElseIf rbUlamekDziesietna.Checked Then
                decMnoznikTaksy = 0.1
            Else
                decMnoznikTaksy = 0
            End If

            decKwotaProtestu = 0
            If clsMath.aafIsDecimal(txtKwotaProtestu.Text.Trim) Then
                ' The protest amount is added in the form aafKwotaProtestu returns it, not as it
                ' was typed.
                decKwotaProtestu = _aapONP.aafKwotaProtestu(txtKwotaProtestu.Text.Trim)
            End If

            decNetto = _aapONP.aafTaksa(decNetto, decMnoznikTaksy, chk1GrPodatkowa.Checked)
            ' Each up-down counts a fixed sum; for example num1000zl = 2 and num50zl = 1 add 2050
            ' to the total.
            decNetto += num1000zl.Value * 1000
            decNetto += num600zl.Value * 600
            decNetto += num300zl.Value * 300
            decNetto += num200zl.Value * 200
            decNetto += num150zl.Value * 150
            decNetto += num100zl.Value * 100
            decNetto += num80zl.Value * 80
            decNetto += num60zl.Value * 60
            decNetto += num50zl.Value * 50
            decNetto += num40zl.Value * 40
            decNetto += num30zl.Value * 30
            decNetto += num20zl.Value * 20

            decNetto += decKwotaProtestu

            txtNetto.Text = Format(decNetto, "# ### ### ### ### ##0.00").Trim
            ' VAT and gross are both derived from the final net total, which already includes the
            ' fixed sums and the protest amount.
            decVat = _aapONP.aafVat(decNetto)
            decBrutto = _aapONP.aafBrutto(decNetto)
            txtVat.Text = Format(decVat, "# ### ### ### ### ##0.00").Trim
            txtBrutto.Text = Format(decBrutto, "# ### ### ### ### ##0.00").Trim

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafPrzelicz")
        End Try
    End Sub

    Private Sub aafUsun()
        Try
            If MessageBox.Show("Czy na pewno chcesz usunąć wybrany składnik?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                RaiseEvent aaeUsun(aapID)
            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafUsun")
        End Try
    End Sub

    Private Sub aafValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num1000zl.ValueChanged, num600zl.ValueChanged, num300zl.ValueChanged, num300zl.ValueChanged, num200zl.ValueChanged, num150zl.ValueChanged, num100zl.ValueChanged, num80zl.ValueChanged, num60zl.ValueChanged, num50zl.ValueChanged, num40zl.ValueChanged, num30zl.ValueChanged, num20zl.ValueChanged, rbUlamekCalosc.CheckedChanged, rbUlamekDziesietna.CheckedChanged, rbUlamekPolowa.CheckedChanged, rbUlamekCwierc.CheckedChanged, rbUlamekKwota.CheckedChanged, txtKwotaProtestu.TextChanged, txtPodstawa.TextChanged, chk1GrPodatkowa.CheckedChanged
        Try
            If Not _aapInitOK Then
                Exit Sub
            End If

            ' Both boxes must parse; otherwise, for example while a box is empty during editing,
            ' nothing is recalculated and the previous totals stay.
            If clsMath.aafIsDecimal(txtPodstawa.Text) AndAlso clsMath.aafIsDecimal(txtKwotaProtestu.Text) Then
                aafPrzelicz()

                ' The formatted strings are converted implicitly into the base-class Decimal
                ' properties.
                aapNetto = txtNetto.Text.Trim
                aapVat = txtVat.Text.Trim
                aapBrutto = txtBrutto.Text.Trim
                RaiseEvent aaeDaneChanged()
            End If
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafValueChanged")
        End Try
    End Sub

    Private Sub txtKwota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPodstawa.KeyPress, txtKwotaProtestu.KeyPress
        Try
            ' Every branch below either lets the key through, which is the default, or sets
            ' e.Handled to drop it.
            Dim shtAsciiKod As Short = Asc(e.KeyChar)

            Select Case shtAsciiKod
                Case Keys.Back
                    Exit Sub
                ' Enter is swallowed and turned into a Tab, which moves focus on and so triggers
                ' the LostFocus reformatting.
                Case Keys.Enter
                    e.Handled = True
                    SendKeys.Send("{TAB}")
                    shtAsciiKod = 0
                    Exit Sub
                ' Space and the remaining control characters are not rejected; Backspace and Enter
                ' were already caught above.
                Case Is <= 32
                    shtAsciiKod = 0
                Case 48 To 57
                    Exit Sub
                ' Only one comma is allowed. If one already exists, the caret jumps past it and
                ' the key is dropped; in "12,5" the caret moves to index 3.
                Case 44 ' = ','
                    Select Case CType(sender, TextBox).Name
                        Case txtPodstawa.Name
                            If txtPodstawa.Text.IndexOf(",") <> -1 Then
                                txtPodstawa.SelectionStart = txtPodstawa.Text.IndexOf(",") + 1
                                e.Handled = True
                            Else
                                Exit Sub
                            End If
                        Case txtKwotaProtestu.Name
                            If txtKwotaProtestu.Text.IndexOf(",") <> -1 Then
                                txtKwotaProtestu.SelectionStart = txtKwotaProtestu.Text.IndexOf(",") + 1
                                e.Handled = True
                            Else
                                Exit Sub
                            End If
                    End Select
                ' Every other character, including '.' and '-', is rejected, so only non-negative
                ' values with a comma separator can be typed.
                Case Else
                    e.Handled = True
            End Select

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtKwota_KeyPress")
        End Try
    End Sub

    ''' <summary>
    ''' When a box loses focus, a parseable value is rewritten in the grouped two-decimal format,
    ''' and that write fires a recalculation through TextChanged.
    ''' </summary>
    Private Sub txtKwota_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPodstawa.LostFocus, txtKwotaProtestu.LostFocus
        Try
            Select Case CType(sender, TextBox).Name
                Case txtPodstawa.Name
                    If clsMath.aafIsDecimal(txtPodstawa.Text.Trim) Then
                        txtPodstawa.Text = Format(CDec(txtPodstawa.Text), "# ### ### ### ### ##0.00").Trim
                    End If
                Case txtKwotaProtestu.Name
                    If clsMath.aafIsDecimal(txtKwotaProtestu.Text.Trim) Then
                        txtKwotaProtestu.Text = Format(CDec(txtKwotaProtestu.Text), "# ### ### ### ### ##0.00").Trim
                    End If
            End Select

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "txtKwota_LostFocus")
        End Try
    End Sub

End Class
