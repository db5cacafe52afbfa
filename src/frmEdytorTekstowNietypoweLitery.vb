''' <summary>
''' A modal dialog that lets the user pick one character from a drop-down list built from a fixed
''' table of character codes. Choosing OK, by toolbar or Enter, runs a check that something is
''' selected, stores the chosen character in the private field behind aapLitera and sets
''' DialogResult to OK, which closes the form. Cancel, or Escape after a Yes confirmation, closes it
''' with Cancel. The caller should read aapLitera only after an OK result. Every handler catches its
''' own exceptions and passes them to the application's diagnostics.
''' </summary>
Public Class frmEdytorTekstowNietypoweLitery

    Friend ReadOnly Property aapLitera() As String
        Get
            Return _aapLitera
        End Get
    End Property
    ''' <summary>
    ''' Stays empty until a check passes, so after Cancel the caller gets an empty string.
    ''' </summary>
    Private _aapLitera As String = ""


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub aafFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Text = "Nietypowe litery ..."

            'Inicjalizacja toolbara
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, True, True)
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
            ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)

            Dim aapWspLiters() As Integer = {167, 128, 165, 185, 193, 225, 194, 226, 195, 227, _
                                             196, 228, 198, 230, 199, 231, 200, 232, 201, 233, _
                                             202, 234, 203, 235, 204, 236, 205, 237, 206, 238, _
                                             207, 239, 208, 240, 163, 179, 197, 229, 188, 190, _
                                             209, 241, 210, 242, 211, 243, 212, 244, 213, 245, _
                                             214, 246, 216, 248, 140, 156, 138, 154, 170, 186, _
                                             141, 157, 222, 254, 252, 220, 223, 175, 191, 143, _
                                             159, 142, 158}

            Dim intZnak As Integer = 0
            ' UBound returns the last index, so the loop adds every entry of the table, in table
            ' order.
            For intZnak = 0 To UBound(aapWspLiters)
                ' Each item reads as space, letter, spaces, then the code padded to four digits,
                ' e.g. 167 gives "ALT+0167". The codes are those of code page 1250 (165 is Ą),
                ' whatever the current culture's ANSI code page.
                cmbLitery.Items.Add(" " + System.Text.Encoding.GetEncoding(1250).GetString(New Byte() {aapWspLiters(intZnak)}) + "        ALT+" + Format(aapWspLiters(intZnak), "0000"))
            Next
            ' Starting with no selection makes the check at OK fail until the user actually
            ' chooses an entry.
            cmbLitery.SelectedIndex = -1
            cmbLitery.DropDownHeight = 300


        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormLoad")
        End Try
    End Sub

    Private Sub aafFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ' Focus is set on Shown rather than Load, because the control must be visible to take
            ' focus.
            cmbLitery.Focus()

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormShown")
        End Try
    End Sub

    ''' <summary>
    ''' ProcessCmdKey also calls this directly, so the keyboard and the toolbar follow the same
    ''' path. Setting DialogResult on a modal form is what closes it.
    ''' </summary>
    Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick

        Try

            Select Case intID

                Case clsToolbarObiektBase.enuID.Ok

                    ' On a failed check the jump lands in the empty case, so DialogResult is not
                    ' set and the form stays open for correction.
                    If Not aafKontrolaDanych() Then GoTo L_Edycja
                    DialogResult = Windows.Forms.DialogResult.OK

                Case clsToolbarObiektBase.enuID.Anuluj, clsToolbarObiektBase.enuID.Wyjscie
                    DialogResult = Windows.Forms.DialogResult.Cancel

                Case clsToolbarObiektBase.enuID.Pomoc

                Case clsToolbarObiektBase.enuID.Edycja, clsToolbarObiektBase.enuID.SeparatorOkAnuluj, clsToolbarObiektBase.enuID.SeparatorOtworzZapisz, clsToolbarObiektBase.enuID.SeparatorPoprawDodajUsun, clsToolbarObiektBase.enuID.SeparatorRozlicz, clsToolbarObiektBase.enuID.Dodaj, clsToolbarObiektBase.enuID.Usun, clsToolbarObiektBase.enuID.Drukuj, clsToolbarObiektBase.enuID.PierwszyWolnyID, clsToolbarObiektBase.enuID.Film
L_Edycja:


            End Select

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try

    End Sub

    Private Function aafKontrolaDanych() As Boolean
        Dim aapStatus As Boolean = False
        Try

            ' Clearing old tooltips first keeps errors from an earlier OK attempt from being
            ' counted again.
            ctrToolTipNew.aapItems.Clear()

            If cmbLitery.SelectedIndex < 0 Then
                cmbLitery.Focus()
                ctrToolTipNew.aapItems.aafChangeTooltip(cmbLitery, Nothing, clsTooltipItem.enuTyp.Blad, "BŁĄD", "Nie wybrano litery!")
            Else
                ' Index 1 skips the leading space that the loading code puts before each item, so
                ' an item " X        ALT+0167" yields "X".
                _aapLitera = cmbLitery.Text.Substring(1, 1)
            End If


            Me.Refresh()


            ' The outcome depends on the number of error tooltips, not on which branch ran. Any
            ' error leaves the status False.
            If ctrToolTipNew.aapItems.aafCount(clsTooltipItem.enuTyp.Blad) > 0 Then
                clsMessagebox.aafShowMessage("Formularz zawiera błędy !!!", "", "Popraw pola oznaczone czerwonym kolorem i naciśnij klawisz OK jeszcze raz ...", ctrMessageBox.enuPrzyciski.Ok, Windows.Forms.MessageBoxIcon.Information, enuPriorytet.BRAK)
                Exit Function
            End If


            aapStatus = True
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafKontrolaDanych")
        End Try
        ' An exception inside the check also returns False, which keeps the form open.
        Return aapStatus
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            ' Keys other than Enter and Escape return False, so they are not handled here and go
            ' on to normal processing.
            ProcessCmdKey = False

            Select Case keyData
                Case Keys.Enter
                    aafToolbarButtonClick(clsToolbarObiektBase.enuID.Ok, ctrToolbar.enuButtonClickObszar.Klawisz)
                    ProcessCmdKey = True
                Case Keys.Escape
                    ' The form closes only on Yes. Either way the key counts as handled, so Escape
                    ' never reaches the form's own handling.
                    If clsMessagebox.aafShowMessage("Czy chcesz anulować zmiany i zamknąć okno ?", "", "", ctrMessageBox.enuPrzyciski.TakNie, Windows.Forms.MessageBoxIcon.Question, enuPriorytet.BRAK) = DialogResult.Yes Then
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Anuluj, ctrToolbar.enuButtonClickObszar.Klawisz)
                    End If
                    ProcessCmdKey = True
            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "ProcessCmdKey")
        End Try

        Exit Function
    End Function

End Class
