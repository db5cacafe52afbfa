''' <summary>
''' Lets the user pick the notary chamber council the office belongs to and saves that choice to the
''' application's configuration. Load fills the combo box with eleven entries, each keyed by an
''' enuIzbyNotarialne value, and then preselects the ID held in aapAplikacja.IDRin, so the list has
''' to be filled before that selection is set. OK accepts only a selected ID above zero, and sets
''' DialogResult OK only when aafSaveKonfiuracja reports success; otherwise a message box reports
''' the save failure or the missing choice. Cancel sets DialogResult Cancel, and exceptions are
''' logged through the application's diagnostics.
''' </summary>
Public Class frmKonfiguracja

    Private Sub frmKonfiguracja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Konfiguracja"
            Me.Icon = clsObrazki.aafGetIconFromResource(clsObrazki.enuIDTyp.Program_64_Ikona.ToString & ".ico")

            'ComboBox init.
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.KATOWICE, "Rada Izby Notarialnej w Katowicach", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.BIALYSTOK, "Rada Izby Notarialnej w Białymstoku", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.KRAKOW, "Rada Izby Notarialnej w Krakowie", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.RZESZOW, "Rada Izby Notarialnej w Rzeszowie", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.LODZ, "Rada Izby Notarialnej w Łodzi", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.SZCZECIN, "Rada Izby Notarialnej w Szczecinie", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.WARSZAWA, "Rada Izby Notarialnej w Warszawie", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.LUBLIN, "Rada Izby Notarialnej w Lublinie", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.WROCLAW, "Rada Izby Notarialnej we Wrocławiu", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.POZNAN, "Rada Izby Notarialnej w Poznaniu", Nothing, Nothing, Nothing))
            Me.cmbRIN.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsAplikacja.enuIzbyNotarialne.GDANSK, "Rada Izby Notarialnej w Gdańsku", Nothing, Nothing, Nothing))

            Me.cmbRIN.aapSelectedItemID = aapAplikacja.IDRin
            Me.cmbRIN.DropDownHeight = 200

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "Load")
        End Try
    End Sub

    Private Sub cbtAnuluj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtAnuluj.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cbtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtOK.Click
        Try
            Dim blnOK As Boolean = False
            If Me.cmbRIN.aapSelectedItemID > 0 Then
                blnOK = True
            End If
            If blnOK Then
                If aapAplikacja.aafSaveKonfiuracja(CInt(Me.cmbRIN.aapSelectedItemID)) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    System.Windows.Forms.MessageBox.Show("Wystąpił błąd podczas próby zapisu pliku konfiguracyjnego!", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                System.Windows.Forms.MessageBox.Show("Wybierz Radę Izby Notarialnej, do której przynależy Kancelaria.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "cbtOK_Click")
        End Try
    End Sub

End Class
