' Shows the program's icon in the notification area and links its context menu and left-click to
' the main window held by modStart.aapAplikacja. The constructor adds two menu items, each with
' its Name set to an enuMenu member name. The shared handler mnuMenuClick parses that name back to
' choose between restoring the window and ending the program. aafShowTooltip shows balloon
' messages on the same icon, and dispose removes it.
Imports System.Windows.Forms

Public Class clsTray

#Region "Enumerations"

    Private Enum enuMenu
        Przywroc
        KoniecPracy
        Diagnostyka
        MonitorZdarzen
    End Enum

#End Region

#Region "Declarations"

    Private WithEvents _aapTray As New NotifyIcon
    Private _aapTrayMenu As New ContextMenuStrip
    Private _aapTrayMenuPrzywroc As ToolStripMenuItem = Nothing

    Private _aapTimer As New Timer

#End Region

#Region "Functions"

    Public Sub New()
        _aapTray.Icon = clsObrazki.aafGetIconFromResource(clsObrazki.enuIDTyp.Program_16_Ikona.ToString & ".ico")
        _aapTray.Text = modStart.aapAplikacja.aapNazwa
        ' The icon appears only once Visible is True.
        _aapTray.Visible = True

        _aapTray.ContextMenuStrip = _aapTrayMenu

        Dim objTrayMenu As ToolStripMenuItem = Nothing

        '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
        ' Menu Tray'a - Przywroc 
        _aapTrayMenuPrzywroc = _aapTrayMenu.Items.Add("Przywróć", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Tray_16_Przywroc, "png"), AddressOf mnuMenuClick)
        _aapTrayMenuPrzywroc.ToolTipText = "Wybranie tej opcji spowoduje przywrócenie rozmiaru okna głównego programu ..."
        ' This Name must match an enuMenu member exactly, because mnuMenuClick parses it with
        ' Enum.Parse; any other name throws there.
        _aapTrayMenuPrzywroc.Name = enuMenu.Przywroc.ToString

        ' Menu Tray'a - Koniec pracy
        objTrayMenu = _aapTrayMenu.Items.Add("Koniec pracy", clsObrazki.aafGetImage(clsObrazki.enuIDTyp.Tray_16_KoniecPracy, "png"), AddressOf mnuMenuClick)
        objTrayMenu.ToolTipText = "Wybranie tej opcji spowoduje zakończenia pracy programu ..."
        objTrayMenu.Name = enuMenu.KoniecPracy.ToString
        '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%

    End Sub
    Friend Sub mnuMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        ' sender.name is read late-bound, so this needs a sender with a Name property, which
        ' ToolStripMenuItem has.
        Select Case CInt(System.Enum.Parse(GetType(enuMenu), CStr(sender.name)))
            Case enuMenu.Przywroc
                modStart.aapAplikacja.aapOknoGlowne.Show()
                ' Show does not restore a minimized window on its own, so a minimized window is
                ' set to maximized here.
                If modStart.aapAplikacja.aapOknoGlowne.WindowState = FormWindowState.Minimized Then
                    modStart.aapAplikacja.aapOknoGlowne.WindowState = FormWindowState.Maximized
                End If
            Case enuMenu.KoniecPracy
                modStart.aapAplikacja.aafKoniecPracy(True)
        End Select

    End Sub
    Friend Sub aafShowTooltip(ByVal Ikona As ToolTipIcon, ByVal strTytul As String, ByVal strTresc As String, Optional ByVal intTimeOut As Integer = 3000)
        _aapTray.BalloonTipIcon = Ikona
        _aapTray.BalloonTipTitle = strTytul
        _aapTray.BalloonTipText = strTresc
        ' The timeout is in milliseconds and defaults to 3000; Windows may change how long the
        ' balloon actually stays.
        _aapTray.ShowBalloonTip(intTimeOut)
    End Sub
    Private Sub aafMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _aapTray.MouseClick
        ' The bitwise test keeps only left-button clicks; a right click opens the context menu
        ' instead.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) <> 0 Then
            ' Each reference is checked for Nothing, so a click made before the application or its
            ' main window is set does nothing.
            If Not IsNothing(modStart.aapAplikacja) Then
                If Not IsNothing(modStart.aapAplikacja.aapOknoGlowne) Then
                    If modStart.aapAplikacja.aapOknoGlowne.WindowState = FormWindowState.Minimized Then
                        modStart.aapAplikacja.aapOknoGlowne.WindowState = FormWindowState.Maximized
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub dispose()
        ' Hiding the icon before disposing it takes the icon out of the notification area.
        _aapTray.Visible = False
        _aapTray.Dispose()
        _aapTray = Nothing
    End Sub

#End Region

End Class
