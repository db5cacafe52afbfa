' Application root object: it fixes the program's identity, builds the diagnostics, system and
' licence objects, and drives startup through a small state loop in aafInit. Startup needs a
' configuration XML holding the IDRIN value. When that file is missing, frmKonfiguracja is shown
' and the file is then read with aafReadKonfiguracja; aafSaveKonfiuracja writes to the same path
' from aapKonfiguracjaPath. In standalone mode the tray, side bar and docked main window are
' created, and Windows Forms runs a message loop until aafKoniecPracy calls Application.Exit.
' Licence-key requests from _aapLicencje are answered with a modal dialog.
Imports rnDiagnostyka.clsAplikacja
Imports rnDiagnostyka.rnErrorSeverity
Imports rnTip
Imports System.Windows.Forms
Imports System.IO
Friend Class clsAplikacja
    Friend Enum enuIzbyNotarialne
        KATOWICE = 9
        BIALYSTOK = 10
        KRAKOW = 11
        RZESZOW = 12
        LODZ = 13
        SZCZECIN = 14
        WARSZAWA = 15
        LUBLIN = 16
        WROCLAW = 17
        POZNAN = 18
        GDANSK = 19
    End Enum
    Friend Enum enuTryb
        SAMODZIELNY = 0
        EDYTOR_AKTOW = 1
    End Enum
    Friend Enum enuUruchomienieStan
        Start
        ZakonczenieProgramu
        UruchomienieProgramu
    End Enum
    Private ReadOnly _ID As Integer
    Friend ReadOnly Property ID As Integer
        Get
            Return _ID
        End Get
    End Property
    Private ReadOnly _aapNazwa As String
    Friend ReadOnly Property aapNazwa() As String
        Get
            Return _aapNazwa
        End Get
    End Property
    Private ReadOnly _aapWersja As String
    Friend ReadOnly Property aapWersja() As String
        Get
            Return _aapWersja
        End Get
    End Property
    Friend ReadOnly Property aapTray() As clsTray
        Get
            Return _aapTray
        End Get
    End Property
    ''' <summary>
    ''' Created during standalone startup and disposed in aafInit's Finally block.
    ''' </summary>
    Friend WithEvents _aapTray As clsTray = Nothing
    Private _aapStan As enuUruchomienieStan = enuUruchomienieStan.Start
    Friend ReadOnly Property aapStan() As enuUruchomienieStan
        Get
            Return _aapStan
        End Get
    End Property
    Private _aapSystem As clsAplikacjaSystem = Nothing
    Friend ReadOnly Property aapSystem() As clsAplikacjaSystem
        Get
            Return _aapSystem
        End Get
    End Property
    Private WithEvents _aapLicencje As clsXyz = Nothing
    Friend ReadOnly Property aapLicencje() As clsXyz
        Get
            Return _aapLicencje
        End Get
    End Property
    Friend ReadOnly Property aapOknoGlowne() As frmRss
        Get
            Return _aapOknoGlowne
        End Get
    End Property
    Private WithEvents _aapOknoGlowne As frmRss = Nothing
    Friend ReadOnly Property aapSideBar() As frmSideBar
        Get
            Return _aapSideBar
        End Get
    End Property
    Private WithEvents _aapSideBar As frmSideBar = Nothing
    Private _aapTryb As enuTryb = enuTryb.SAMODZIELNY
    Friend ReadOnly Property aapTryb() As enuTryb
        Get
            Return _aapTryb
        End Get
    End Property
    ''' <summary>
    ''' Set from the configuration file by aafReadKonfiguracja or by a successful
    ''' aafSaveKonfiuracja; it stays 0 until then.
    ''' </summary>
    Private _IDRin As Integer = 0
    Friend ReadOnly Property IDRin() As Integer
        Get
            Return _IDRin
        End Get
    End Property
    ''' <summary>
    ''' Program Files drive plus a fixed folder. With _ID 1001 this is e.g.
    ''' "C:\RenneNex\KONFIGURACJA\1001.xml"; with no Program Files folder (Mono) it is
    ''' "\RenneNex\KONFIGURACJA\1001.xml".
    ''' </summary>
    Friend ReadOnly Property aapKonfiguracjaPath() As String
        Get
            Dim strSubPath As String = "KONFIGURACJA\" & _ID.ToString & ".xml"
            Return Left(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Trim, 2) & "\RenneNex\" & strSubPath
        End Get
    End Property
    Private _aapDiagnostyka As clsDiagnostyka = Nothing
    Friend ReadOnly Property aapDiagnostyka() As clsDiagnostyka
        Get
            Return _aapDiagnostyka
        End Get
    End Property
    ''' <summary>
    ''' Identity is fixed here, and aapWersja is sent without dots as the version in update checks.
    ''' aafInit must follow, since diagnostics, system and licence objects stay Nothing until it
    ''' runs.
    ''' </summary>
    Sub New(ByVal intTryb As enuTryb)
        Me._ID = 1001
        Me._aapNazwa = "RenneNexRSS"
        Me._aapWersja = "2013.04.02"
        Me._aapTryb = intTryb
    End Sub
    ''' <summary>
    ''' Each pass of the loop acts on _aapStan. Start resolves the configuration and moves to
    ''' UruchomienieProgramu or ZakonczenieProgramu. UruchomienieProgramu blocks in the message loop
    ''' in standalone mode and then moves to ZakonczenieProgramu, which leaves the method. Any
    ''' exception is shown in an error box and ends startup.
    ''' </summary>
    Friend Sub aafInit()
        Dim frmKonfiguracja As frmKonfiguracja
        Try
            _aapDiagnostyka = New clsDiagnostyka
            _aapSystem = New clsAplikacjaSystem
            _aapLicencje = New clsXyz
            Me._aapStan = enuUruchomienieStan.Start
            Do
                Select Case Me._aapStan
                    Case enuUruchomienieStan.Start
                        ' A missing file means a first run. After OK the file must exist:
                        ' aafReadKonfiguracja throws when it is absent, and the Catch below turns
                        ' that into an error box.
                        If Not System.IO.File.Exists(aapKonfiguracjaPath) Then
                            frmKonfiguracja = New frmKonfiguracja
                            Dim dlgWynik As Windows.Forms.DialogResult = frmKonfiguracja.ShowDialog
                            frmKonfiguracja.Dispose()
                            If dlgWynik = Windows.Forms.DialogResult.OK Then
                                If aafReadKonfiguracja() Then
                                    Me._aapStan = enuUruchomienieStan.UruchomienieProgramu
                                Else
                                    Me._aapStan = enuUruchomienieStan.ZakonczenieProgramu
                                End If
                            Else
                                ' Cancelling the dialog ends startup with an information message
                                ' and no windows.
                                MessageBox.Show("Nie wybrano Rady Izby Notarialnej. Aplikacja RenneNexRSS nie zostanie uruchomiona.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me._aapStan = enuUruchomienieStan.ZakonczenieProgramu
                            End If
                        Else
                            If aafReadKonfiguracja() Then
                                Me._aapStan = enuUruchomienieStan.UruchomienieProgramu
                            Else
                                Me._aapStan = enuUruchomienieStan.ZakonczenieProgramu
                            End If
                        End If
                    Case enuUruchomienieStan.UruchomienieProgramu
                        ' EDYTOR_AKTOW mode creates no tray or windows and ends startup straight
                        ' away.
                        Select Case aapTryb
                            Case enuTryb.SAMODZIELNY
                                ' Loaded before any window exists; the handler at the end of this
                                ' class answers key requests from the licence object.
                                _aapLicencje.aafXMLLoad()
                                _aapTray = New clsTray
                                _aapSideBar = New frmSideBar
                                _aapSideBar.Show()
                                _aapOknoGlowne = New frmRss
                                ' Tool-window style with no caption text, control box or taskbar
                                ' button.
                                _aapOknoGlowne.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                                _aapOknoGlowne.Text = ""
                                _aapOknoGlowne.ShowInTaskbar = False
                                _aapOknoGlowne.ControlBox = False
                                _aapOknoGlowne.Show()
                                ' Processes pending messages so the just-shown window settles its
                                ' size before its Width is used for docking.
                                System.Windows.Forms.Application.DoEvents()
                                ' Docks the window to the top-right of the primary work area at
                                ' full work-area height; a work area ending at x 1920 and a window
                                ' 300 wide gives x 1620.
                                _aapOknoGlowne.DesktopLocation = New Point(Screen.PrimaryScreen.WorkingArea.Right - _aapOknoGlowne.Width, 0)
                                _aapOknoGlowne.Height = Screen.PrimaryScreen.WorkingArea.Height
                                ' Application.Run without a form keeps running after windows close
                                ' and returns only when Application.Exit is called, as
                                ' aafKoniecPracy does.
                                System.Windows.Forms.Application.Run()
                                Me._aapStan = enuUruchomienieStan.ZakonczenieProgramu
                            Case enuTryb.EDYTOR_AKTOW
                                Me._aapStan = enuUruchomienieStan.ZakonczenieProgramu
                        End Select
                    Case enuUruchomienieStan.ZakonczenieProgramu
                        Exit Sub
                End Select
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BŁĄD", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every way out, including the ZakonczenieProgramu exit and exceptions. The
            ' tray is reached through the global aapAplikacja, so nothing is disposed while that
            ' global is Nothing.
            If Not IsNothing(aapAplikacja) AndAlso Not IsNothing(aapAplikacja.aapTray) Then aapAplikacja.aapTray.dispose()
        End Try
    End Sub
    ''' <summary>
    ''' With blnKomunikat True it asks for confirmation first and does nothing on No; with False it
    ''' exits at once. The main window's aapKoniecPracy flag is set before Application.Exit closes
    ''' the open forms, so their closing code already sees it.
    ''' </summary>
    Friend Sub aafKoniecPracy(ByVal blnKomunikat As Boolean)
        Dim blnExit As Boolean = False
        If blnKomunikat Then
            If MessageBox.Show("Czy chcesz zakończyć program?", "Zakończ", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                blnExit = True
            End If
        Else
            blnExit = True
        End If
        If blnExit Then
            If Not IsNothing(aapAplikacja.aapOknoGlowne) Then aapAplikacja.aapOknoGlowne.aapKoniecPracy = True
            System.Windows.Forms.Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Returns True or throws; a missing file raises an exception rather than returning False.
    ''' IDRIN is read with clsXml's aafGetAtrybut on the root, with index 0 and tag ELEMENT, and
    ''' stored in the Integer field.
    ''' </summary>
    Friend Function aafReadKonfiguracja() As Boolean
        Dim blnReturn As Boolean = False
        If System.IO.File.Exists(aapKonfiguracjaPath) Then
            Dim strXml As String = System.IO.File.ReadAllText(aapKonfiguracjaPath)
            Dim objXml As New clsXml(strXml, False)
            Me._IDRin = objXml.aafGetAtrybut(objXml.xmlRoot, 0, "ELEMENT", "IDRIN", False)
            blnReturn = True
        Else
            Throw (New Exception("Nie odnaleziono pliku konfiguracji!"))
        End If
        Return blnReturn
    End Function
    ''' <summary>
    ''' Creates the RenneNex and KONFIGURACJA folders when absent and replaces any existing file
    ''' with a new document holding one ELEMENT whose IDRIN attribute is the given value. Only after
    ''' that write is _IDRin updated. It returns True on success, and any I/O failure, such as
    ''' lacking write rights under the drive root, propagates as an exception.
    ''' </summary>
    Friend Function aafSaveKonfiuracja(ByVal IDRin As Integer) As Boolean
        Dim blnReturn As Boolean = False
        Dim sWriter As System.IO.StreamWriter
        ' Left(3) keeps the drive's backslash, while aapKonfiguracjaPath uses Left(2).
        If Not System.IO.Directory.Exists(Left(Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), 3) & "\RenneNex\") Then
            System.IO.Directory.CreateDirectory(Left(Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), 3) & "\RenneNex")
        End If
        If Not System.IO.Directory.Exists(Left(Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), 3) & "\RenneNex\KONFIGURACJA") Then
            System.IO.Directory.CreateDirectory(Left(Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), 3) & "\RenneNex\KONFIGURACJA")
        End If
        ' The old file is deleted first, so a failure between here and the write leaves no
        ' configuration file, and the next start shows frmKonfiguracja again.
        If System.IO.File.Exists(aapKonfiguracjaPath) Then System.IO.File.Delete(aapKonfiguracjaPath)
        ' The root takes the application name plus fixed arguments; aafReadKonfiguracja later
        ' reads back the ELEMENT node added below.
        Dim objXml As New clsXml(aapAplikacja.aapNazwa, "KONFIGURACJA", "LOKALNA", "200801")
        Dim colAtributy(0) As clsXmlAtrybut
        colAtributy(0) = New clsXmlAtrybut("IDRIN", IDRin.ToString)
        objXml.aafAddElement(objXml.xmlRoot, "ELEMENT", colAtributy, False)
        sWriter = File.CreateText(Me.aapKonfiguracjaPath)
        sWriter.Write(objXml.aafToXmlString(False, False))
        sWriter.Close()
        Me._IDRin = IDRin
        blnReturn = True
        Return blnReturn
    End Function
    ''' <summary>
    ''' Answers the licence object's key request through its ByRef arguments. OK returns the typed
    ''' key with blnCancel False; any other dialog result sets blnCancel True and leaves strKlucz as
    ''' it was.
    ''' </summary>
    Private Sub _aapLicencje_aaeWprowadzKluczLicencjny(ByRef strKlucz As String, ByRef blnCancel As Boolean) Handles _aapLicencje.aaeWprowadzKluczLicencjny
        Dim frmLicencjaKlucz As New frmLicencjaKlucz
        If frmLicencjaKlucz.ShowDialog = Windows.Forms.DialogResult.OK Then
            strKlucz = frmLicencjaKlucz.aapKlucz
            blnCancel = False
        Else
            blnCancel = True
        End If
        frmLicencjaKlucz = Nothing
    End Sub
End Class
