' Shows a narrow, captionless, topmost tool window that docks itself to the right edge of the
' primary screen as a Windows shell application bar and holds picture buttons that open other
' windows, web pages or activation prompts. On load the form sizes itself to the working-area
' height and calls RegisterBar, which registers a callback message, sends ABM_NEW and then has
' ABSetPos negotiate and apply the docked rectangle. WndProc repeats ABSetPos whenever the shell
' reports ABN_POSCHANGED on that callback message, and FormClosing calls RegisterBar a second time
' so the bar is removed. Each button swaps between a normal and a hover image, and some of them
' keep the shared aapMyszNadPaskiem flag up to date. The two module buttons reload license data,
' offer activation when the module is missing, and then check again before going on.
Imports System.Runtime.InteropServices

Public Class frmSideBar
    ''' <summary>
    ''' Message codes passed as dwMessage to SHAppBarMessage; the code here sends only ABM_NEW,
    ''' ABM_REMOVE, ABM_QUERYPOS and ABM_SETPOS.
    ''' </summary>
    Private Enum ABMsg
        ABM_NEW = &H0
        ABM_REMOVE = &H1
        ABM_QUERYPOS = &H2
        ABM_SETPOS = &H3
        ABM_GETSTATE = &H4
        ABM_GETTASKBARPOS = &H5
        ABM_ACTIVATE = &H6
        ABM_GETAUTOHIDEBAR = &H7
        ABM_SETAUTOHIDEBAR = &H8
        ABM_WINDOWPOSCHANGED = &H9
        ABM_SETSTATE = &HA
    End Enum

    ''' <summary>
    ''' Notification codes the shell delivers in WParam of the registered callback message; WndProc
    ''' reacts only to ABN_POSCHANGED.
    ''' </summary>
    Private Enum ABNotify
        ABN_STATECHANGE = &H0
        ABN_POSCHANGED = &H1
        ABN_FULLSCREENAPP = &H2
        ABN_WINDOWARRANGE = &H3
    End Enum

    ''' <summary>
    ''' Values for APPBARDATA.uEdge; ABSetPos always assigns ABE_RIGHT, so its left, top and bottom
    ''' branches run only if that assignment is changed.
    ''' </summary>
    Private Enum ABEdge
        ABE_LEFT = 0
        ABE_TOP = 1
        ABE_RIGHT = 2
        ABE_BOTTOM = 3
    End Enum

    ''' <summary>
    ''' Marshalled by position as part of APPBARDATA, so the field order left, top, right, bottom
    ''' and the Integer types must stay as they are.
    ''' </summary>
    Private Structure RECT
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    ''' <summary>
    ''' Passed ByRef so the shell can write its adjusted rc back into the caller's variable after
    ''' ABM_QUERYPOS; cbSize is filled from Marshal.SizeOf, so the IntPtr members make the reported
    ''' size follow the process bitness.
    ''' </summary>
    Private Structure APPBARDATA
        Dim cbSize As Integer
        Dim hWnd As IntPtr 'HWND
        Dim uCallbackMessage As Integer
        Dim uEdge As Integer
        Dim rc As RECT
        Dim lParam As IntPtr 'LPARAM
    End Structure


    ''' <summary>
    ''' RegisterBar toggles this flag, so each call alternates between registering the bar and
    ''' removing it.
    ''' </summary>
    Private fBarRegistered As Boolean = False
    ''' <summary>
    ''' Callback message ID obtained from RegisterWindowMessage; it stays zero until RegisterBar
    ''' first runs, and WndProc compares every incoming message against it.
    ''' </summary>
    Private uCallBack As Integer

    ''' <summary>
    ''' The ByRef parameter lets the shell's changes to rc come back into the caller's APPBARDATA.
    ''' </summary>
    Private Declare Function SHAppBarMessage Lib "shell32.dll" (ByVal dwMessage As Integer, ByRef pData As APPBARDATA) As Integer

    Private Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer

    Private Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer

    Private Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer

    ''' <summary>
    ''' One-shot timer: it is started on load with a 5000 ms interval and stops itself in its first
    ''' Tick.
    ''' </summary>
    Private WithEvents _aapTimerRefresh As New Timer
    ''' <summary>
    ''' Friend so other code can read it; mouse movement over the form background or the collapse,
    ''' KRN and close buttons sets it True, and leaving them sets it False, while the other buttons
    ''' leave it unchanged.
    ''' </summary>
    Friend aapMyszNadPaskiem As Boolean = False

    ''' <summary>
    ''' After a successful load fBarRegistered is True, so this second RegisterBar call sends
    ''' ABM_REMOVE and the shell releases the screen strip it reserved for the bar.
    ''' </summary>
    Private Sub aafFrmClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The app bar is a Windows shell feature; where shell32 is missing the form just closes.
        Try : RegisterBar() : Catch : End Try
    End Sub

    Private Sub aafFrmLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            ' The height is set before registration because ABSetPos reads Me.Size to build the
            ' docked rectangle.
            Me.ClientSize = New System.Drawing.Size(27, Screen.PrimaryScreen.WorkingArea.Height)
            Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
            ' Where shell32 is missing (not Windows) the bar is not docked, and the icons still load.
            Try : RegisterBar() : Catch : End Try

            Me.Invalidate()

            ' Images are fetched from clsObrazki by enum ID and "png" extension; each button later
            ' swaps to its matching Hover ID and back.
            Me.picZwinRozwin.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_ZwinRozwin, "png")
            Me.picKrn.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_Krn, "png")
            Me.picZamknij.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_Zakoncz, "png")

            Me.picRinWarszawa.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_RinWarszawa, "png")
            Me.picLogo.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_Logo, "png")
            Me.picKalkulatorRejenta.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_KalkulatorRejenta, "png")

            Me.picEdytorAktow.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_EdytorAktow, "png")

            Me.Refresh()
            Me.Invalidate()

            ' The single delayed repaint comes 5000 ms after load, and the Tick handler then stops
            ' the timer.
            _aapTimerRefresh.Interval = 5000
            _aapTimerRefresh.Start()

        Catch ex As Exception
            ' Any exception skips the remaining steps, so a failed image load leaves the later
            ' images and the timer unset; the error is reported with the form type name and the
            ' method name.
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "aafFrmLoad")
        End Try


    End Sub

    Private Sub picKalkulatorRejenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKalkulatorRejenta.Click
        Try
            ' License data is reloaded before each check, so a license added since the last click
            ' is seen.
            modStart.aapAplikacja.aapLicencje.aafXMLLoad()
            ' Any of the three tests triggers the activation prompt: no licenses, none active, or
            ' the calculator module not licensed. Because OrElse short-circuits, aafSprawdz is not
            ' called when the list is empty.
            If (modStart.aapAplikacja.aapLicencje.Count = 0) OrElse (modStart.aapAplikacja.aapLicencje.aafIloscAktywnych = 0) OrElse (Not modStart.aapAplikacja.aapLicencje.aafSprawdz(clsXyz.enuProgramModuly.Kalkulator_Rejenta)) Then
                MessageBox.Show("Wymagana aktywacja modułu Kalkulator Rejenta!" & vbNewLine & vbNewLine & _
                                "Podaj klucz licencyjny i spróbuj jeszcze raz ...", "Aktywacja produktu", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' After the prompt, the license object's download routine runs and DoEvents pumps
                ' pending window messages before the second check below.
                modStart.aapAplikacja.aapLicencje.aafDownloadToXMLCallback()
                Application.DoEvents()
            End If

            ' Unlike the first test, this one skips aafIloscAktywnych; a non-empty list plus a
            ' passing module check is enough to open the calculator.
            If ((modStart.aapAplikacja.aapLicencje.Count > 0) AndAlso (modStart.aapAplikacja.aapLicencje.aafSprawdz(clsXyz.enuProgramModuly.Kalkulator_Rejenta))) Then
                ' A new non-modal window is created on every click, so repeated clicks open
                ' several calculators.
                Dim aapFrmKR As New frmKalkulatorRejenta()
                aapFrmKR.Show()
            Else
                MessageBox.Show("Brak aktywnej licencji na moduł Kalkulatora Rejenta!" & vbNewLine & vbNewLine & _
                                     "Uruchom aplikację QuaviRel ponownie lub skontaktuj się z firmą RenneNex w celu uzyskania aktywacji.", "Brak aktywacji", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKalkulatorRejenta_Click")
        End Try
    End Sub

    Private Sub picKalkulatorRejenta_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKalkulatorRejenta.MouseLeave
        Try
            Me.Cursor = Cursors.Default
            ' Me.Cursor sets the form's cursor, not the picture box's own, so the reset applies to
            ' the whole bar.
            Me.picKalkulatorRejenta.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_KalkulatorRejenta, "png")

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKalkulatorRejenta_MouseLeave")
        End Try
    End Sub

    Private Sub picKalkulatorRejenta_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKalkulatorRejenta.MouseMove
        Try
            Me.Cursor = Cursors.Hand
            ' The hover image is fetched again on every MouseMove event, not only when the pointer
            ' first enters.
            Me.picKalkulatorRejenta.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_KalkulatorRejentaHover, "png")

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKalkulatorRejenta_MouseMove")
        End Try
    End Sub


    Private Sub picZwinRozwin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZwinRozwin.Click
        Try
            ' Toggles the main window held by the application object; Hide keeps the instance, so
            ' Show brings back the same window.
            If modStart.aapAplikacja.aapOknoGlowne.Visible Then
                modStart.aapAplikacja.aapOknoGlowne.Hide()
            Else
                modStart.aapAplikacja.aapOknoGlowne.Show()
            End If
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picZwinRozwin_Click")
        End Try
    End Sub

    Private Sub picZwinRozwin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZwinRozwin.MouseLeave
        Try
            Me.Cursor = Cursors.Default
            Me.picZwinRozwin.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_ZwinRozwin, "png")

            ' Only some buttons clear the hover flag; the calculator, editor, logo and second link
            ' buttons leave it unchanged.
            Me.aapMyszNadPaskiem = False
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picZwinRozwin_MouseLeave")
        End Try
    End Sub

    Private Sub picZwinRozwin_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZwinRozwin.MouseMove
        Try
            Me.Cursor = Cursors.Hand
            Me.picZwinRozwin.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_ZwinRozwinHover, "png")

            Me.aapMyszNadPaskiem = True
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picZwinRozwin_MouseMove")
        End Try
    End Sub

    Private Sub picKrn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKrn.Click
        Try
            ' The address is passed as the argument to the named browser executable with a
            ' maximized window style; the meaning of the empty string and False arguments is
            ' defined by aafShell.
            aafShell("iexplore.exe", "", "http://www.krn.org.pl", False, ProcessWindowStyle.Maximized)

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKrn_Click")
        End Try
    End Sub

    Private Sub picKrn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKrn.MouseLeave
        Try
            Me.Cursor = Cursors.Default
            Me.picKrn.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_Krn, "png")
            Me.aapMyszNadPaskiem = False

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKrn_MouseLeave")
        End Try
    End Sub

    Private Sub picKrn_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKrn.MouseMove
        Try
            Me.Cursor = Cursors.Hand
            Me.picKrn.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_KrnHover, "png")
            Me.aapMyszNadPaskiem = True

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKrn_MouseMove")
        End Try
    End Sub

    Private Sub picZamknij_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picZamknij.Click
        Try
            ' Shutdown is handed to the application object; the meaning of the True argument is
            ' defined there.
            modStart.aapAplikacja.aafKoniecPracy(True)

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKrn_MouseMove")
        End Try
    End Sub

    Private Sub picZamknij_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZamknij.MouseLeave
        Try
            Me.Cursor = Cursors.Default
            Me.picZamknij.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_Zakoncz, "png")
            Me.aapMyszNadPaskiem = False

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picKrn_MouseMove")
        End Try
    End Sub

    Private Sub picZamknij_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZamknij.MouseMove
        Try
            Me.Cursor = Cursors.Hand
            Me.picZamknij.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_ZakonczHover, "png")
            Me.aapMyszNadPaskiem = True

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picZamknij_MouseMove")
        End Try
    End Sub

    Private Sub picRinWarszawa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRinWarszawa.Click
        Try

            ' Same launch pattern as the KRN button, with a different address as the argument.
            aafShell("iexplore.exe", "", "http://notariusze.pl/", False, ProcessWindowStyle.Maximized)

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picRinWarszawa_Click")
        End Try
    End Sub

    Private Sub picRinWarszawa_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRinWarszawa.MouseLeave
        Try
            Me.Cursor = Cursors.Default
            Me.picRinWarszawa.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_RinWarszawa, "png")
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picRinWarszawa_MouseLeave")
        End Try
    End Sub

    Private Sub picRinWarszawa_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRinWarszawa.MouseMove
        Try
            Me.Cursor = Cursors.Hand
            Me.picRinWarszawa.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_RinWarszawaHover, "png")
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picRinWarszawa_MouseMove")
        End Try
    End Sub

    Private Sub picEdytorTekstow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picEdytorAktow.Click
        Try
            ' The explanation dialog comes first; only OK leads to the license checks, and Cancel
            ' ends the handler with no further action.
            If (MessageBox.Show("Moduł Edytor Aktów umożliwia korzystanie z dodatkowych funkcji programu Microsoft Word ułatwiających pisanie aktów, takich jak np.:" & vbNewLine & vbNewLine & _
                                "- rozwinięcia słowne" & vbNewLine & _
                                "- wykreskowanie wiersza lub całego aktu" & vbNewLine & _
                                "- kalkulatory poprawności numerów NIP, PESEL, REGON i IBAN" & vbNewLine & vbNewLine & _
                                "Aby uzyskać dostęp do dodatkowych funkcji programu QuaviRel wymagana jest aktywacja modułu Edytor Aktów." & vbNewLine & _
                                "Kliknij klawisz OK aby dokonać aktywacji lub anuluj aby powrócić do programu ...", "Edytor Aktów", _
                                 MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK) Then
                modStart.aapAplikacja.aapLicencje.aafXMLLoad()

                ' Same three-part test as the calculator button, but against the Rejent module ID.
                If (modStart.aapAplikacja.aapLicencje.Count = 0) OrElse (modStart.aapAplikacja.aapLicencje.aafIloscAktywnych = 0) OrElse (Not modStart.aapAplikacja.aapLicencje.aafSprawdz(clsXyz.enuProgramModuly.Rejent)) Then
                    MessageBox.Show("Wymagana aktywacja modułu Edytor Aktów!" & vbNewLine & vbNewLine & _
                                    "Podaj klucz licencyjny i spróbuj jeszcze raz ...", "Aktywacja produktu", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)

                    modStart.aapAplikacja.aapLicencje.aafDownloadToXMLCallback()
                    Application.DoEvents()
                End If

                ' A passing check only shows a confirmation; no editor window is opened from the
                ' bar.
                If ((modStart.aapAplikacja.aapLicencje.Count > 0) AndAlso (modStart.aapAplikacja.aapLicencje.aafSprawdz(clsXyz.enuProgramModuly.Rejent))) Then
                    MessageBox.Show("Posiadasz ważną licencję na moduł Edytor Aktów!", "Aktywacja produktu", _
                               MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Brak aktywnej licencji na moduł Edytor Aktów!" & vbNewLine & vbNewLine & _
                                    "Uruchom aplikację QuaviRel ponownie lub skontaktuj się z firmą RenneNex w celu uzyskania licencji.", "Brak aktywacji", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picEdytorTekstow_Click")
        End Try
    End Sub

    Private Sub picEdytorTekstow_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picEdytorAktow.MouseLeave
        Try
            Me.Cursor = Cursors.Default
            Me.picEdytorAktow.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_EdytorAktow, "png")
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picEdytorTekstow_MouseLeave")
        End Try
    End Sub

    Private Sub picEdytorTekstow_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picEdytorAktow.MouseMove
        Try
            Me.Cursor = Cursors.Hand
            Me.picEdytorAktow.Image = clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Pasek_21_EdytorAktowHover, "png")
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picEdytorTekstow_MouseMove")
        End Try
    End Sub

    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click
        Try
            ' Unlike the other link buttons, the address is given as the program to launch and the
            ' argument string is empty.
            aafShell("https://www.vendor.example/", "", "", False, ProcessWindowStyle.Maximized)

        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picLogo_Click")
        End Try
    End Sub

    Private Sub picLogo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseLeave
        Try
            ' The logo has no hover image; only the cursor changes.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picLogo_MouseLeave")
        End Try
    End Sub

    Private Sub picLogo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLogo.MouseMove
        Try
            Me.Cursor = Cursors.Hand
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex.Message, 0, Me.GetType.Name, "picLogo_MouseMove")
        End Try
    End Sub

    ''' <summary>
    ''' The form-level handlers keep the hover flag in step when the pointer is over the bar's
    ''' background rather than over a button.
    ''' </summary>
    Private Sub frmMain_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        aapMyszNadPaskiem = False
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        aapMyszNadPaskiem = True
    End Sub

    ''' <summary>
    ''' Requires a window handle, which Me.Handle creates if it does not exist yet. The first call
    ''' registers the callback message, sends ABM_NEW and positions the bar; the next call sends
    ''' ABM_REMOVE and clears the flag.
    ''' </summary>
    Private Sub RegisterBar()
        Dim abd As New APPBARDATA
        abd.cbSize = Marshal.SizeOf(abd)
        abd.hWnd = Me.Handle
        'Register or unregister the bar.
        If fBarRegistered = False Then
            ' RegisterWindowMessage returns the same ID for the same string within a session, so
            ' re-registering yields a stable uCallBack.
            uCallBack = RegisterWindowMessage("AppBarMessage")
            abd.uCallbackMessage = uCallBack
            Dim ret As Integer = SHAppBarMessage(ABMsg.ABM_NEW, abd)
            fBarRegistered = True
            ' Positioning comes after ABM_NEW because the shell reserves space only for a
            ' registered app bar.
            ABSetPos()
        Else
            SHAppBarMessage(ABMsg.ABM_REMOVE, abd)
            fBarRegistered = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a proposed rectangle on the chosen edge of the primary monitor, lets the shell adjust
    ''' it with ABM_QUERYPOS, restores the bar's thickness measured from the docked edge, commits it
    ''' with ABM_SETPOS and moves the window there. It runs at registration and after every
    ''' ABN_POSCHANGED.
    ''' </summary>
    Private Sub ABSetPos()
        Dim abd As New APPBARDATA

        'Specify the structure size and handle to the appbar.
        abd.cbSize = Marshal.SizeOf(abd)
        abd.hWnd = Me.Handle

        'Determine the taskbar area to use.
        'Specify the "edge" to dock to:  ABE_LEFT, ABE_TOP, ABE_RIGHT, or ABE_BOTTOM.
        'Specify on which monitor to dock It using the rc RECT with the form's dimensions.
        abd.uEdge = ABEdge.ABE_RIGHT
        If abd.uEdge = ABEdge.ABE_LEFT OrElse abd.uEdge = ABEdge.ABE_RIGHT Then
            abd.rc.top = 0
            abd.rc.bottom = SystemInformation.PrimaryMonitorSize.Height
            If abd.uEdge = ABEdge.ABE_LEFT Then
                abd.rc.left = 0
                abd.rc.right = Me.Size.Width
            Else
                ' Example: with a 1920x1080 primary monitor and Me.Size.Width of 33, the proposal
                ' is left 1887, top 0, right 1920, bottom 1080.
                abd.rc.right = SystemInformation.PrimaryMonitorSize.Width
                abd.rc.left = abd.rc.right - Me.Size.Width
            End If
        Else
            abd.rc.left = 0
            abd.rc.right = SystemInformation.PrimaryMonitorSize.Width
            If abd.uEdge = ABEdge.ABE_TOP Then
                abd.rc.top = 0
                abd.rc.bottom = Me.Size.Height
            Else
                abd.rc.bottom = SystemInformation.PrimaryMonitorSize.Height
                abd.rc.top = abd.rc.bottom - Me.Size.Height
            End If
        End If

        'Query the system for an approved size and position.
        SHAppBarMessage(ABMsg.ABM_QUERYPOS, abd)

        'Adjust the rectangle, depending on the edge to which the appbar is anchored.
        Select Case abd.uEdge
            Case ABEdge.ABE_LEFT
                abd.rc.right = abd.rc.left + Me.Size.Width
            ' The query may move the docked edge away from other bars; if another bar holds 60
            ' pixels on the right, rc.right comes back as 1860, and recomputing left as 1860 - 33
            ' = 1827 keeps the bar's full width instead of accepting a narrowed rectangle.
            Case ABEdge.ABE_RIGHT
                abd.rc.left = abd.rc.right - Me.Size.Width
            Case ABEdge.ABE_TOP
                abd.rc.bottom = abd.rc.top + Me.Size.Height
            Case ABEdge.ABE_BOTTOM
                abd.rc.top = abd.rc.bottom - Me.Size.Height
        End Select

        'Pass the final bounding rectangle to the system.
        SHAppBarMessage(ABMsg.ABM_SETPOS, abd)

        'Move and size the appbar so that it conforms to the
        'bounding rectangle passed the system.
        MoveWindow(abd.hWnd, abd.rc.left, abd.rc.top, abd.rc.right - abd.rc.left, abd.rc.bottom - abd.rc.top, True)
    End Sub

    ''' <summary>
    ''' Only the registered callback ID is inspected; every message, including the callback, still
    ''' goes on to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = uCallBack Then
            Dim ptr As IntPtr = m.WParam
            ' WParam carries the notification code, so ABN_POSCHANGED re-runs ABSetPos and the
            ' other codes are ignored.
            Select Case ptr.ToInt32
                Case ABNotify.ABN_POSCHANGED
                    ABSetPos()
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' These parameters are read when the window handle is created, so they shape the window from
    ''' its creation.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            'This overriden property removes the caption and the border of the form
            'and keeps it out of the TaskSwitch (e.g. Alt+tab).
            Dim cparam As CreateParams =
            MyBase.CreateParams
            cparam.Style =
                   cparam.Style And Not &HC00000  'WS_CAPTION
            cparam.Style =
                   cparam.Style And Not &H800000 'WS_BORDER
            ' ExStyle is assigned outright rather than combined, so any extended styles set by the
            ' base class are replaced by these two.
            cparam.ExStyle = &H88   'WS_EX_TOPMOST Or WS_EX_TOOLWINDOW

            Return cparam
        End Get
    End Property

    ''' <summary>
    ''' Forces one immediate repaint five seconds after load and then stops, so it does not fire
    ''' again unless restarted.
    ''' </summary>
    Private Sub _aapTimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _aapTimerRefresh.Tick
        Me.Invalidate()
        Me.Refresh()
        Me._aapTimerRefresh.Stop()
    End Sub
End Class
