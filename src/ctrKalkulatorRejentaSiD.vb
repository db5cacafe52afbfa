#Region "Uwagi"

'techniczne
#End Region

#Region "Opcje"
Option Explicit On
#End Region

#Region "Imports"

#End Region

Partial Public Class ctrKalkulatorRejentaSiD
    Inherits ctrKalkulatorRejentaBase
#Region "Deklaracje"
    ''' <summary>
    ''' Calculator object that aafPrzelicz calls to turn the collected inputs into the service
    ''' value, the usage value and the final net amount.
    ''' </summary>
    Private _aapONP As New clsONP
    ''' <summary>
    ''' Becomes True only as the last step of aafCtrLoad. The LostFocus and value-change handlers do
    ''' nothing until then, so the many Text and Value assignments made during load neither
    ''' recalculate nor raise aaeDaneChanged. If load throws first, the flag stays False and the
    ''' control never recalculates from user edits.
    ''' </summary>
    Private _aapInitOK As Boolean = False
#End Region

#Region "Zdarzenia"
    ''' <summary>
    ''' Raised by aafCtrValueChanged after each recalculation, once aapNetto, aapVat and aapBrutto
    ''' have been updated, so a listener can read fresh totals.
    ''' </summary>
    Friend Event aaeDaneChanged()
    ''' <summary>
    ''' Raised with this component's aapID, which comes from the ID passed to the constructor, and
    ''' only after the user confirms in aafUsun.
    ''' </summary>
    Friend Event aaeUsun(ByVal intID As Int64)
#End Region


#Region "Właściwości"
    ''' <summary>
    ''' Exposes the base amount held in txtPodstawa as a Decimal.
    ''' </summary>
    Friend Property aapPodstawa() As Decimal
        Get
            ' Unlike aafPrzelicz, this converts without an aafIsDecimal check, so non-numeric text
            ' makes the getter throw to the caller.
            Return CDec(txtPodstawa.Text.Trim)
        End Get
        Set(ByVal value As Decimal)
            ' Formats with the shared pattern, and Trim drops the leading blanks left by unused
            ' digit positions. The explicit aafPrzelicz call recalculates even before _aapInitOK
            ' is set, when the TextChanged handler would skip.
            txtPodstawa.Text = Format(value, "# ### ### ### ### ##0.00").Trim
            Me.aafPrzelicz()
        End Set
    End Property
#End Region


#Region "Konstruktor / destruktor"
    Friend Sub New(ByVal intID As Int64)
        ' Registers the component with the base class as type SiD under the given ID.
        MyBase.New(enuTyp.SiD, intID)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Metody prywatne"
    ''' <summary>
    ''' Prepares the control once: it adds the delete button, fills both age combos, sets default
    ''' selections and zero-formatted fields, then enables the handlers through _aapInitOK.
    ''' </summary>
    Private Sub aafCtrLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' The base and net fields get the same highlight colour so they stand out from the
            ' auxiliary inputs.
            txtPodstawa.BackColor = Color.FromArgb(255, 202, 186)
            txtNetto.BackColor = Color.FromArgb(255, 202, 186)

            'delete
            Dim btnDel As New Button
            ' The button is created in code, docked right in the header panel. BringToFront
            ' changes its z-order and so its docking position among the header's other controls.
            pnlNaglowek.Controls.Add(btnDel)
            btnDel.Dock = DockStyle.Right
            btnDel.Width = 60
            btnDel.Text = "Usuń"
            btnDel.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_Del, "png")
            btnDel.ImageAlign = ContentAlignment.MiddleLeft
            btnDel.TextImageRelation = TextImageRelation.ImageBeforeText
            btnDel.BringToFront()
            ' aafUsun takes no parameters. VB's relaxed delegate conversion lets it still serve as
            ' the Click handler.
            AddHandler btnDel.Click, AddressOf aafUsun


            'combo box wiek
            Dim i As Int32 = 0
            ' Both combos receive the same age-group items, one for servitude (cmbWiek) and one
            ' for usage (cmbWiek2), so each can be set independently.
            With New clsKalkulatorSiDSwiadczeniaGrupy
                For i = 0 To .Count - 1
                    cmbWiek.Items.Add(New clsComboBoxItem(CheckState.Unchecked, .Items(i).ID, .Items(i).Nazwa.Trim, Nothing, Nothing, Nothing))
                    cmbWiek2.Items.Add(New clsComboBoxItem(CheckState.Unchecked, .Items(i).ID, .Items(i).Nazwa.Trim, Nothing, Nothing, Nothing))
                Next
            End With
            
            ' Default tax group. No recalculation follows because _aapInitOK is still False.
            rbGrupa1.Checked = True


            txtArt92Wartosc.TextAlign = HorizontalAlignment.Right
            txtArt92Wartosc.Text = Format(0, "# ### ### ### ### ##0.00").Trim

            txtArt92PodatekZapl.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtArt92PodatekZapl.TextAlign = HorizontalAlignment.Right

            txtArt16WartoscBud.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtArt16WartoscBud.TextAlign = HorizontalAlignment.Right

            txtArt16PowUzytk.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtArt16PowUzytk.TextAlign = HorizontalAlignment.Right

            txtArt16PowDarow.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtArt16PowDarow.TextAlign = HorizontalAlignment.Right

            txtWartSwiad.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtWartSwiad.TextAlign = HorizontalAlignment.Right

            ' Default multiplier. aafPrzelicz multiplies txtWartSwiad by it, e.g. 500 × 12 = 6000
            ' is passed to aafSluzebnosc.
            numMnoznik.Value = 12

            ' Both age selectors start at the DO_LAT_15 group.
            cmbWiek.aapSelectedItemID = clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.DO_LAT_15
            cmbWiek2.aapSelectedItemID = clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.DO_LAT_15

            txtMaxWartosc.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtMaxWartosc.TextAlign = HorizontalAlignment.Right
            txtMaxWartosc2.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtMaxWartosc2.TextAlign = HorizontalAlignment.Right

            txtWartoscRzeczy.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtWartoscRzeczy.TextAlign = HorizontalAlignment.Right

            txtPodstawa.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtPodstawa.TextAlign = HorizontalAlignment.Right

            txtNetto.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtNetto.TextAlign = HorizontalAlignment.Right

            ' Must stay the last statement of the Try, after all default values are assigned.
            _aapInitOK = True

        Catch ex As Exception
            ' Any load failure is reported to the application's diagnostics instead of
            ' propagating.
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafCtrLoad")
        End Try
    End Sub


    Private Sub aafUsun()
        Try
            ' Nothing is raised on No; removal is left to whoever handles aaeUsun.
            If MessageBox.Show("Czy na pewno chcesz usunąć wybrany składnik?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                RaiseEvent aaeUsun(aapID)
            End If
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafUsun")
        End Try
    End Sub
  
#End Region

#Region "Zdarzenia"

    ''' <summary>
    ''' Recomputes txtNetto from the current inputs. Each optional section contributes zeros when
    ''' its checkbox is off or any of its fields fails aafIsDecimal. The zeros, the chosen group,
    ''' the donor and recipient counts and the base then go to aafSiD in one call.
    ''' </summary>
    Friend Sub aafPrzelicz()
        Try
            Dim decWartSluzeb As Decimal
            Dim decWartUzytk As Decimal
            Dim decArt921 As Decimal
            Dim decArt922 As Decimal
            Dim decArt161 As Decimal
            Dim decArt162 As Decimal
            Dim decArt163 As Decimal
            Dim intGrupaID As Int32
            Dim decPodstawa As Decimal
            Dim decNetto As Decimal

            ' When rbKwota is checked nothing is calculated, so txtNetto keeps whatever the user
            ' typed.
            If Not rbKwota.Checked Then
                Try
                    decWartSluzeb = 0
                    decWartUzytk = 0
                    If chkSluzebnosc.Checked Then
                        ' Both fields must parse or the servitude value stays 0. The monthly-style
                        ' amount is scaled by numMnoznik and capped by the calculator using
                        ' txtMaxWartosc.
                        If clsMath.aafIsDecimal(txtWartSwiad.Text.Trim) AndAlso clsMath.aafIsDecimal(txtMaxWartosc.Text.Trim) Then
                            decWartSluzeb = _aapONP.aafSluzebnosc(CDec(txtWartSwiad.Text.Trim) * numMnoznik.Value, CInt(Me.cmbWiek.aapSelectedItemID), CDec(txtMaxWartosc.Text.Trim))
                        End If
                    End If
                    If chkUzytkowanie.Checked Then
                        If clsMath.aafIsDecimal(txtWartoscRzeczy.Text.Trim) AndAlso clsMath.aafIsDecimal(txtMaxWartosc2.Text.Trim) Then
                            ' Usage passes the item value unscaled, with its own age group and
                            ' limit from cmbWiek2 and txtMaxWartosc2.
                            decWartUzytk = _aapONP.aafUzytkowanie(CDec(txtWartoscRzeczy.Text.Trim), CInt(Me.cmbWiek2.aapSelectedItemID), CDec(txtMaxWartosc2.Text.Trim))
                        End If
                    End If

                    decArt921 = 0
                    decArt922 = 0
                    ' Both values are taken together: if either fails to parse, both stay 0.
                    If chkArt92.Checked Then
                        If clsMath.aafIsDecimal(txtArt92Wartosc.Text.Trim) AndAlso clsMath.aafIsDecimal(txtArt92PodatekZapl.Text.Trim) Then
                            decArt921 = CDec(txtArt92Wartosc.Text.Trim)
                            decArt922 = CDec(txtArt92PodatekZapl.Text.Trim)
                        End If
                    End If

                    decArt161 = 0
                    decArt162 = 0
                    decArt163 = 0
                    If chkArt16.Checked Then
                        ' All three fields must parse, otherwise all three stay 0.
                        If clsMath.aafIsDecimal(txtArt16WartoscBud.Text.Trim) AndAlso clsMath.aafIsDecimal(txtArt16PowUzytk.Text.Trim) AndAlso clsMath.aafIsDecimal(txtArt16PowDarow.Text.Trim) Then
                            decArt161 = CDec(txtArt16WartoscBud.Text.Trim)
                            decArt162 = CDec(txtArt16PowUzytk.Text.Trim)
                            decArt163 = CDec(txtArt16PowDarow.Text.Trim)
                        End If
                    End If

                    ' Group 1–3 follows the checked radio button. If none of the three is checked,
                    ' 0 is passed.
                    intGrupaID = 0
                    If rbGrupa1.Checked Then
                        intGrupaID = 1
                    ElseIf rbGrupa2.Checked Then
                        intGrupaID = 2
                    ElseIf rbGrupa3.Checked Then
                        intGrupaID = 3
                    End If

                    decNetto = 0
                    decPodstawa = 0
                    ' An unparsable base is treated as 0 rather than aborting the calculation.
                    If clsMath.aafIsDecimal(txtPodstawa.Text.Trim) Then
                        decPodstawa = CDec(txtPodstawa.Text.Trim)
                    End If

                    ' The argument order must match aafSiD's parameter list. The updown values are
                    ' truncated to whole counts with CInt.
                    decNetto = _aapONP.aafSiD(decPodstawa, intGrupaID, decArt921, decArt922, decArt161, decArt162, decArt163, CInt(numDarujacy.Value), CInt(numObdarowani.Value), decWartSluzeb, decWartUzytk)

                    txtNetto.Text = Format(decNetto, "# ### ### ### ### ##0.00").Trim

                Catch ex As clsException
                    ' Calculator errors are shown with an icon matching their level. A level not
                    ' listed here is swallowed silently, and txtNetto is then left unchanged.
                    Select Case ex.aapErrorLevel
                        Case clsException.enuErrorLevel.EXCEPTION
                            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case clsException.enuErrorLevel.INFO
                            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case clsException.enuErrorLevel.WARNING
                            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Select
                End Try

            Else
                Dim decKwota2 As Decimal = 0
                If clsMath.aafIsDecimal(txtNetto.Text.Trim) Then
                    decKwota2 = CDec(txtNetto.Text.Trim)
                End If

            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafPrzelicz")
        End Try
    End Sub

    ''' <summary>
    ''' Reformats a numeric entry with the shared pattern when the box loses focus. Non-numeric text
    ''' is left exactly as typed.
    ''' </summary>
    Private Sub aafTextboxLostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNetto.LostFocus, txtArt16WartoscBud.LostFocus, txtArt16PowDarow.LostFocus, txtArt16PowUzytk.LostFocus, txtArt92PodatekZapl.LostFocus, txtArt92Wartosc.LostFocus, txtMaxWartosc.LostFocus, txtMaxWartosc2.LostFocus, txtPodstawa.LostFocus, txtWartSwiad.LostFocus, txtWartoscRzeczy.LostFocus
        Try
            If _aapInitOK Then
                Dim ctl As TextBox = DirectCast(sender, TextBox)
                If clsMath.aafIsDecimal(ctl.Text.Trim) Then
                    ctl.Text = Format(CDec(ctl.Text), "# ### ### ### ### ##0.00").Trim
                End If
            End If
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafTextboxLostfocus")
        End Try
    End Sub
    ''' <summary>
    ''' For text boxes it recalculates only when the edited text parses, so partial input such as an
    ''' empty box does not clear results. Other controls always recalculate. Each time, the
    ''' base-class totals are refreshed before aaeDaneChanged is raised.
    ''' </summary>
    Private Sub aafCtrValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbKwota.CheckedChanged, rbGrupa3.CheckedChanged, rbGrupa2.CheckedChanged, rbGrupa1.CheckedChanged, numObdarowani.ValueChanged, numDarujacy.ValueChanged, numMnoznik.ValueChanged, txtPodstawa.TextChanged, txtNetto.TextChanged, txtMaxWartosc2.TextChanged, txtMaxWartosc.TextChanged, txtArt92PodatekZapl.TextChanged, txtArt92Wartosc.TextChanged, txtArt16WartoscBud.TextChanged, txtArt16PowUzytk.TextChanged, txtArt16PowDarow.TextChanged, txtWartSwiad.TextChanged, txtWartoscRzeczy.TextChanged, cmbWiek2.SelectedValueChanged, cmbWiek.SelectedValueChanged, chkArt16.CheckedChanged, chkArt92.CheckedChanged, chkSluzebnosc.CheckedChanged, chkUzytkowanie.CheckedChanged
        Try
            If _aapInitOK Then
                If TypeOf (sender) Is TextBox Then
                    If clsMath.aafIsDecimal(DirectCast(sender, TextBox).Text) Then
                        Me.aafPrzelicz()
                        aapNetto = CDec(txtNetto.Text.Trim)
                        ' This component always reports VAT and gross as 0; only the net figure is
                        ' carried.
                        aapVat = 0
                        aapBrutto = 0
                        RaiseEvent aaeDaneChanged()
                    End If
                Else
                    Me.aafPrzelicz()
                    aapNetto = CDec(txtNetto.Text.Trim)
                    aapVat = 0
                    aapBrutto = 0
                    RaiseEvent aaeDaneChanged()
                End If
            End If
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafCtrValueChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Toggling a box enables its fields; aafCtrValueChanged recalculates the amount.
    ''' </summary>
    Private Sub aafCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArt16.CheckedChanged, chkArt92.CheckedChanged, chkSluzebnosc.CheckedChanged, chkUzytkowanie.CheckedChanged
        Try
            ' Dispatches on the checkbox name and enables just the inputs of that section.
            ' Disabled fields keep their text, but aafPrzelicz ignores them while the box is
            ' unchecked.
            Select Case DirectCast(sender, CheckBox).Name
                Case Me.chkArt16.Name
                    Me.txtArt16WartoscBud.Enabled = Me.chkArt16.Checked
                    Me.txtArt16PowUzytk.Enabled = Me.chkArt16.Checked
                    Me.txtArt16PowDarow.Enabled = Me.chkArt16.Checked

                Case Me.chkArt92.Name
                    Me.txtArt92Wartosc.Enabled = Me.chkArt92.Checked
                    Me.txtArt92PodatekZapl.Enabled = Me.chkArt92.Checked

                Case Me.chkSluzebnosc.Name
                    Me.txtWartSwiad.Enabled = Me.chkSluzebnosc.Checked
                    ' The multiplier belongs to the servitude section, so it follows
                    ' chkSluzebnosc.
                    numMnoznik.Enabled = Me.chkSluzebnosc.Checked
                    Me.cmbWiek.Enabled = Me.chkSluzebnosc.Checked

                    Me.txtMaxWartosc.Enabled = Me.chkSluzebnosc.Checked
                Case Me.chkUzytkowanie.Name
                    Me.txtWartoscRzeczy.Enabled = Me.chkUzytkowanie.Checked
                    Me.cmbWiek2.Enabled = Me.chkUzytkowanie.Checked
                    Me.txtMaxWartosc2.Enabled = Me.chkUzytkowanie.Checked
            End Select

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "aafCheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Obsługuje tylko liczby
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub aafTextBoxKeypressed(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPodstawa.KeyPress, txtMaxWartosc.KeyPress, txtMaxWartosc2.KeyPress, txtArt92Wartosc.KeyPress, txtArt92PodatekZapl.KeyPress, txtArt16WartoscBud.KeyPress, txtArt16PowUzytk.KeyPress, txtArt16PowDarow.KeyPress, txtWartSwiad.KeyPress, txtNetto.KeyPress, txtWartoscRzeczy.KeyPress
        Try
            ' Filters typed characters so only digits, a single comma, Backspace and Enter have an
            ' effect. Period and minus are dropped, so negative values or dot decimals cannot be
            ' typed.
            Dim KeyAsc As Short = Asc(e.KeyChar)
            Select Case KeyAsc
                Case Keys.Back
                    Exit Sub
                Case Keys.Enter
                    e.Handled = True
                    ' Enter is consumed and turned into Tab, moving focus on, which in turn
                    ' triggers the LostFocus formatting.
                    SendKeys.Send("{TAB}")
                    KeyAsc = 0
                Case Is <= 32
                    KeyAsc = 0
                Case 48 To 57  'liczby 0 do 9 - przepuszczamy
                    Exit Sub
                Case 44 'przecinek
                    ' A second comma is rejected, and the caret jumps just past the existing comma
                    ' so typing continues in the decimals.
                    If DirectCast(sender, TextBox).Text.IndexOf(",") <> -1 Then
                        DirectCast(sender, TextBox).SelectionStart = DirectCast(sender, TextBox).Text.IndexOf(",") + 1

                        'przepuszczamy jedynie pierwszy przecinek
                        e.Handled = True
                    End If
                Case Else
                    'nic poza tym nie przepuszczmay
                    e.Handled = True
            End Select

        Catch ex As Exception
            ' Failures are logged under the label txtKwota_KeyPress.
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, , Me.Name, "txtKwota_KeyPress")
        End Try
    End Sub
#End Region

End Class
