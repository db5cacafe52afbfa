''' <summary>
''' A calculator control that turns a base amount typed by the user into a payable amount and
''' reports it to its host. The user picks a rate with radio buttons and can tick a 19 option; each
''' change recalculates through clsONP.aafPCC and writes the result to the read-only-coloured Netto
''' box and the aapNetto value. Change handlers stay inert until the Load handler has finished
''' setting defaults and raised _aapInitOK. The header gets a delete button that raises aaeUsun with
''' this control's aapID after the user confirms.
''' </summary>
Public Class ctrKalkulatorRejentaPCC
    Inherits PelbeTor.ctrKalkulatorRejentaBase

    Private _aapONP As New clsONP
    Private _aapInitOK As Boolean = False

    ''' <summary>
    ''' Podstawa
    ''' </summary>
    Friend Property aapPodstawa() As Decimal
        Get
            ' Parses the current text, which the setter and the LostFocus handler keep in the
            ' grouped two-decimal format.
            Return CDec(txtPodstawa.Text.Trim)
        End Get
        Set(ByVal value As Decimal)
            ' Writing Text also fires TextChanged, so once the control is initialised the
            ' recalculation runs twice: once from that handler and once from the next line.
            txtPodstawa.Text = Format(value, "# ### ### ### ### ##0.00").Trim
            aafPrzelicz()
        End Set
    End Property

    Friend Sub New(ByVal intID As Long)
        ' Registers this control with the base class as type Pcc under the caller's ID.
        MyBase.New(enuTyp.Pcc, intID)

        InitializeComponent()
    End Sub

    Private Sub aafCtrLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Kolory
            txtPodstawa.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(175, Byte), Integer))
            txtNetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(175, Byte), Integer))

            'Dodaj przycisk: Usuń
            Dim objUsun As New Windows.Forms.Button
            pnlNaglowek.Controls.Add(objUsun)
            objUsun.Dock = DockStyle.Right
            objUsun.Width = 60
            objUsun.Text = "Usuń"

            objUsun.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Toolbar_16_Del, "png")
            objUsun.ImageAlign = ContentAlignment.MiddleLeft
            objUsun.TextImageRelation = TextImageRelation.ImageBeforeText

            objUsun.BringToFront()
            AddHandler objUsun.Click, AddressOf aafUsun

            ' Checking this button and filling the boxes below fire change handlers, but they
            ' return at once because _aapInitOK is still False here.
            rbProcent2.Checked = True

            'Dane domyślne
            txtPodstawa.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            txtNetto.Text = Format(0, "# ### ### ### ### ##0.00").Trim

            ' Set last, so the defaults above never trigger a recalculation or an aaeDaneChanged
            ' event. If anything above throws, the flag stays False and the control never reacts
            ' to edits.
            _aapInitOK = True

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, enuDiagnostykaBladTyp.Undefined, Me.Name, "aafCtrLoad")
        End Try
    End Sub

#Region "Zdarzenia"
#Region "Event: aaeDaneChanged"
    ''' <summary>
    ''' Zdarzenie: Zmiana wartości informacji obciążającej
    ''' </summary>
    Friend Event aaeDaneChanged()
#End Region
#Region "Event: aaeUsun"
    ''' <summary>
    ''' Zdarzenie: Usuń wartości informacji obciążającej
    ''' </summary>
    Friend Event aaeUsun(ByVal intID As Long)
#End Region
#End Region

#Region "Podstawowe"
    Private Sub aafUsun()
        Try
            ' Only a Yes answer raises the event. Removing the control is left to whoever handles
            ' aaeUsun.
            If MessageBox.Show("Czy na pewno chcesz usunąć wybrany składnik?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                RaiseEvent aaeUsun(aapID)
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, enuDiagnostykaBladTyp.Undefined, Me.Name, "aafUsun")
        End Try
    End Sub

    ''' <summary>
    ''' Przelicz wartość Netto na podstawie Podstawy i Procentu
    ''' </summary>
    ''' <remarks>
    ''' Wywoływane po:
    ''' 1. Zmiane procentu
    ''' 2. Zmiana podstawy
    ''' 3. Zmiana przycisku minimalny/maksymalny
    ''' </remarks>
    Friend Sub aafPrzelicz()
        Try
            Dim decProcent As Decimal, decMinimalna19 As Decimal, decDoZaplaty As Decimal

            'Jaki procent
            decProcent = 0
            ' The first checked button wins, so rbProcent1 gives 0.01 and rbSpolka gives 0.005.
            ' rbKwota, or no checked button, falls through to a rate of 0.
            If rbProcent0.Checked Then
                decProcent = 0
            ElseIf rbProcent1.Checked Then
                decProcent = 0.01
            ElseIf rbProcent2.Checked Then
                decProcent = 0.02
            ElseIf rbProcentDziesietna.Checked Then
                decProcent = 0.001
            ElseIf rbSpolka.Checked Then
                decProcent = 0.005
            Else
                decProcent = 0
            End If

            'Minimalna 19 zl
            decMinimalna19 = 0
            ' When ticked, 19 is passed as the third argument to aafPCC; otherwise 0 is passed.
            If chk19zl.Checked Then
                decMinimalna19 = CDec(19)
            End If

            decDoZaplaty = 0

            ' Text that is not a valid decimal leaves the result at 0 rather than throwing.
            If clsMath.aafIsDecimal(txtPodstawa.Text.Trim) Then
                decDoZaplaty = _aapONP.aafPCC(CDec(txtPodstawa.Text.Trim), decProcent, decMinimalna19)
            End If

            txtNetto.Text = Format(decDoZaplaty, "# ### ### ### ### ##0.00").Trim

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, enuDiagnostykaBladTyp.Undefined, Me.Name, "aafPrzelicz")
        End Try
    End Sub

#End Region

#Region "Zmiana wartości"
    Private Sub aafTxtChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProcent0.CheckedChanged, rbProcent1.CheckedChanged, rbProcent2.CheckedChanged, rbProcentDziesietna.CheckedChanged, rbSpolka.CheckedChanged, rbKwota.CheckedChanged, txtPodstawa.TextChanged, chk19zl.CheckedChanged
        Try
            ' Ignores every change made before Load completes.
            If _aapInitOK Then
                'Przelicz VAT, Netto, Brutto
                aafPrzelicz()

                'Wartość
                aapNetto = CDec(txtNetto.Text.Trim)

                ' Only the net value carries an amount; VAT and gross are always reset to zero
                ' here.
                aapVat = 0
                aapBrutto = 0

                RaiseEvent aaeDaneChanged()
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, enuDiagnostykaBladTyp.Undefined, Me.Name, "aafTxtChanged")
        End Try
    End Sub
#End Region

#Region "Kwota"
    ''' <summary>
    ''' Filters keystrokes in the base-amount box. Backspace (8) and Enter (13) are matched before
    ''' the broader range check for codes up to Space (32). Digits 48–57 fall through unhandled, so
    ''' they are typed normally.
    ''' </summary>
    Private Sub txtKwota_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPodstawa.KeyPress
        Try
            Dim intZnak As Short

            intZnak = CShort(Asc(e.KeyChar))

            Select Case intZnak
                Case Keys.Back
                    Exit Sub
                Case Keys.Enter
                    'Brak kalkulacji
                    e.Handled = True

                    ' Enter is swallowed and replaced with a Tab, moving focus on and triggering
                    ' the LostFocus reformat.
                    SendKeys.Send("{TAB}")

                    intZnak = 0
                    Exit Sub
                Case Is <= Keys.Space
                    intZnak = 0
                    Exit Sub
                Case Keys.D0 To Keys.D9
                    'Dozwolony tylko ciąg liczb i separator dziesiętny
                Case Asc(",")
                    ' A second comma is refused; instead the caret jumps to just after the
                    ' existing comma.
                    If txtPodstawa.Text.IndexOf(",") <> -1 Then
                        txtPodstawa.SelectionStart = txtPodstawa.Text.IndexOf(",") + 1
                        e.Handled = True
                    Else
                        Exit Sub
                    End If
                Case Else
                    e.Handled = True
            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, enuDiagnostykaBladTyp.Undefined, Me.Name, "txtKwota_KeyPress")
        End Try
    End Sub

    Private Sub txtKwota_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPodstawa.LostFocus
        Try
            If clsMath.aafIsDecimal(txtPodstawa.Text.Trim) Then
                ' Reformatting changes Text, which fires TextChanged and recalculates. Invalid
                ' text is left as typed.
                txtPodstawa.Text = Format(CDec(txtPodstawa.Text.Trim), "# ### ### ### ### ##0.00").Trim
            End If
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, enuDiagnostykaBladTyp.Undefined, Me.Name, "txtKwota_LostFocus")
        End Try
    End Sub

#End Region

End Class
