' Allows one running copy: Main searches for another process of the same executable that already
' has a main window. Only if none exists does it create clsAplikacja in SAMODZIELNY mode and call
' aafInit; otherwise it shows a notice and ends. Startup errors are shown in a message box, and
' the Finally block clears aapAplikacja on every path.
Imports System.Runtime.InteropServices

Module modStart

  <DllImport("user32.dll", EntryPoint:="SetForegroundWindow")>
  Private Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
  End Function
  <DllImport("user32.dll", EntryPoint:="ShowWindowAsync")>
  Private Function ShowWindowAsync(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
  End Function
  <DllImport("user32.dll", EntryPoint:="IsIconic")>
  Private Function IsIconic(ByVal hWnd As IntPtr) As Boolean
  End Function

  Private Const SW_MAXIMIZE As Integer = 3
  Private Const SW_RESTORE As Integer = 9

  Friend Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hwnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
  Friend Const WM_KEYDOWN As Integer = &H100

  ''' <summary>
  ''' WithEvents lets this module handle the application object's events.
  ''' </summary>
  Friend WithEvents aapAplikacja As clsAplikacja

  <STAThread()>
  Public Sub Main()
    Try
      Dim ptrHWnd As IntPtr
      Dim prcAktualny As Process
      Dim prcWystapienie As Process
      Dim arrWystapienia() As Process

      'pobranie bieżącego procesu
      prcAktualny = Process.GetCurrentProcess
      'wyszukanie wystąpień
      arrWystapienia = Process.GetProcessesByName(prcAktualny.ProcessName)
      'jeżeli nie ma wystąpień to nowy:
      ptrHWnd = IntPtr.Zero
      For Each prcWystapienie In arrWystapienia
        ' A copy counts only if it is a different process, runs the same file and already has a
        ' window, so a copy still starting is missed. An exception while reading another process's
        ' MainModule reaches the Catch before aapAplikacja is set.
        If prcWystapienie.Id <> prcAktualny.Id AndAlso prcWystapienie.MainModule.FileName = prcAktualny.MainModule.FileName AndAlso prcWystapienie.MainWindowHandle <> IntPtr.Zero Then
          'istnieje już taka aplikacja
          ptrHWnd = prcWystapienie.MainWindowHandle
          Exit For
        End If
      Next
      System.Windows.Forms.Application.EnableVisualStyles()
      If ptrHWnd = IntPtr.Zero Then
        'jesteśmy pierwsi, uruchamiamy program:
        aapAplikacja = New clsAplikacja(clsAplikacja.enuTryb.SAMODZIELNY)
        aapAplikacja.aafInit()
      Else
        'jesteśmy nie pierwsi, możemy już sobie pójść
        MessageBox.Show("Program QuaviRel już pracuje! Upewnij się, że żaden proces aplikacji nie jest uruchomiony i spróbuj jeszcze raz...", "QuaviRel", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

    Catch excBlad As Exception
      ' The exception's own text is shown only after the application object exists; earlier
      ' failures get a fixed message.
      If Not IsNothing(aapAplikacja) Then
        'pokazanie informacji o błędzie
        MessageBox.Show(excBlad.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Else
        MessageBox.Show("Błąd podczas uruchamiania programu ...", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    Finally
      aapAplikacja = Nothing
    End Try

  End Sub

End Module
