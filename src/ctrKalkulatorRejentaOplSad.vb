' Builds a calculator component whose net amount is the sum of counts at fixed rates of 200, 150,
' 100, 75, 60 and 50, plus a free amount. It then shows that amount formatted and copies it into
' inherited totals. On load it adds a delete button to the header panel and only then enables
' recalculation, so value changes fired during setup are ignored. After that, each change
' recalculates, stores the net amount, zeroes VAT and gross, and raises a data-changed event.
' Errors in every handler are logged to the application's diagnostics instead of propagating.
Option Explicit On
Imports PelbeTor.modStart

Public Class ctrKalkulatorRejentaOplSad
    Inherits ctrKalkulatorRejentaBase

    Friend Event aaeDaneChanged()
    Friend Event aaeUsun(ByVal intID As Long)

    Private _aapONP As New clsONP
    ''' <summary>
    ''' Becomes true only as the last step of a successful load, so recalculation stays off until
    ''' then and stays off if loading fails.
    ''' </summary>
    Private _aapInitOK As Boolean = False

    ' KONSTRUKCJA
    Friend Sub New(ByVal intID As Long)
        ' domyślny typ kontrolki
        MyBase.New(enuTyp.OplSad, intID)

        ' inicjalizacja składników formularza
        InitializeComponent()
    End Sub

    ' INICJALIZACJA KONTROLKI
    Private Sub aafCtrLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' wartości domyślne
            txtNetto.BackColor = Color.FromArgb(224, 206, 197)

            ' dodanie przycisku usunięcia składnika
            Dim cmdDel As New Button
            pnlNaglowek.Controls.Add(cmdDel)
            cmdDel.Dock = DockStyle.Right
            cmdDel.Width = 60
            cmdDel.Text = "Usuń"
            cmdDel.Image = clsObrazki.aafGetImage _
                (clsObrazki.enuIDTyp.Toolbar_16_Del, "png")
            cmdDel.ImageAlign = ContentAlignment.MiddleLeft
            cmdDel.TextImageRelation = TextImageRelation.ImageBeforeText
            cmdDel.BringToFront()
            AddHandler cmdDel.Click, AddressOf aafUsun

            ' Trim removes spaces that the pattern's literal separators can leave around short
            ' numbers.
            txtNetto.Text = Format(0, "# ### ### ### ### ##0.00").Trim
            _aapInitOK = True
        Catch ex As System.Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafCtrLoad")
        End Try
    End Sub

    ' ############################# FUNKCJONALNOSC #############################

    Friend Sub aafPrzelicz()
        Try
            Dim decWartoscNetto As Decimal = 0

            ' Example: two at 200, one at 50 and a free amount of 10 give 400 + 50 + 10 = 460.00.
            If num200.Value > 0 Then decWartoscNetto += num200.Value * 200
            If num150.Value > 0 Then decWartoscNetto += num150.Value * 150
            If num100.Value > 0 Then decWartoscNetto += num100.Value * 100
            If num75.Value > 0 Then decWartoscNetto += num75.Value * 75
            If num60.Value > 0 Then decWartoscNetto += num60.Value * 60
            If num50.Value > 0 Then decWartoscNetto += num50.Value * 50

            ' The free amount is added without a positive check, unlike the rate counts.
            decWartoscNetto += numKwota.Value

            txtNetto.Text = Format(decWartoscNetto, "# ### ### ### ### ##0.00").Trim
        Catch ex As System.Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafPrzelicz")
        End Try
    End Sub

    Private Sub aafUsun()
        Try
            ' Only a Yes answer raises the removal event, carrying this component's ID.
            If MessageBox.Show("Czy na pewno chcesz usunąć wybrany składnik?", "", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes _
            Then RaiseEvent aaeUsun(aapID)
        Catch ex As System.Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafUsun")
        End Try
    End Sub

    ' ############################# PODPIĘCIA ZDARZEŃ #############################

    ' reakcja na zmianę kwoty stawki
    Private Sub aafCtrValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles num150.ValueChanged, num100.ValueChanged, numKwota.ValueChanged, num75.ValueChanged, num60.ValueChanged, num50.ValueChanged, num200.ValueChanged
        Try
            If _aapInitOK Then
                aafPrzelicz()
                ' The net amount is parsed back from the displayed text. If parsing fails, the
                ' catch logs it and no change event is raised.
                aapNetto = CDec(txtNetto.Text.Trim)
                ' Only the net amount is carried here, so VAT and gross are always reset to zero.
                aapVat = 0
                aapBrutto = 0
                RaiseEvent aaeDaneChanged()
            End If
        Catch ex As System.Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafCtrValueChanged")
        End Try
    End Sub
    Private Sub numKwota_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles numKwota.KeyUp
        Try
            ' Refreshes only the display while typing. Totals and the change event wait for
            ' ValueChanged.
            If _aapInitOK Then aafPrzelicz()
        Catch ex As System.Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafCtrValueChanged")
        End Try

    End Sub
End Class
