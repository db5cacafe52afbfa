Imports System.Security
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports System.Drawing

Public Class frmRss

    ''' <summary>
    ''' Standard Windows hit-test codes that the window procedure returns for WM_NCHITTEST. HTREDUCE
    ''' and HTZOOM are aliases that share their values with HTMINBUTTON and HTMAXBUTTON.
    ''' </summary>
    Public Enum HitTestResult As Integer
        HTBORDER = 18
        HTBOTTOM = 15
        HTBOTTOMLEFT = 16
        HTBOTTOMRIGHT = 17
        HTCAPTION = 2
        HTCLIENT = 1
        HTERROR = -2
        HTGROWBOX = 4
        HTHSCROLL = 6
        HTLEFT = 10
        HTMAXBUTTON = 9
        HTMENU = 5
        HTMINBUTTON = 8
        HTNOWHERE = 0
        HTREDUCE = 8
        HTRIGHT = 11
        HTZOOM = 9
        HTSYSMENU = 3
        HTTOP = 12
        HTTOPLEFT = 13
        HTTOPRIGHT = 14
        HTVSCROLL = 7
        HTTRANSPARENT = -1
        HTOBJECT = 19
        HTCLOSE = 20
        HTHELP = 21
    End Enum
 
    ''' <summary>
    ''' While this is False, aafFormClosing hides the form instead of closing it. Set it to True
    ''' before closing so the form really closes.
    ''' </summary>
    Private _aapKoniecPracy As Boolean = False
    Friend Property aapKoniecPracy As Boolean
        Set(value As Boolean)
            _aapKoniecPracy = value
        End Set
        Get
            Return _aapKoniecPracy
        End Get
    End Property

    ''' <summary>
    ''' Calls ctrRss.Refresh every 5 seconds once the form has been shown.
    ''' </summary>
    Private WithEvents _aapTimerRefresh As New Timer
    ''' <summary>
    ''' Repeats the update check every 30 seconds until a response stops the timer.
    ''' </summary>
    Private WithEvents _aapTimerPolaczenie As New Timer
    ''' <summary>
    ''' Raises aaeGotResponse when an update check finishes, which is handled by
    ''' aafGotWebserwisResponse.
    ''' </summary>
    Private WithEvents _aapAktualizacje As New clsAktualizacje


    ''' <summary>
    ''' Counts the update responses handled so far, both successes and failures. It decides when
    ''' failed checks stop being retried.
    ''' </summary>
    Private _aapLicznik As Integer = 0
    ''' <summary>
    ''' Lets aafGotWebserwisResponse call itself again on the window thread with the same arguments.
    ''' </summary>
    Private Delegate Sub aafGotWebserwisResponseCallback(blnResponse As Boolean, colAktualizacje As clsAktualizacje)
    ''' <summary>
    ''' Holds the last category list that reached the combo box, so an unchanged list does not
    ''' rebuild the items.
    ''' </summary>
    Private _aapKategorieTmp As New ArrayList
    Public Const WM_NCHITTEST As Integer = &H84

    ''' <summary>
    ''' The base procedure runs first so that m.Result already holds the default hit-test code
    ''' before it is adjusted.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = WM_NCHITTEST Then CaptureTitlebarButtonClicks(Me, m)
    End Sub

    ''' <summary>
    ''' Caption hits and most border hits become HTTRANSPARENT, so the form cannot be dragged or
    ''' resized from them. HTLEFT and every other code keep the default result.
    ''' </summary>
    Public Sub CaptureTitlebarButtonClicks(ByVal fParent As Form, ByRef m As Message)
        If m.Msg = WM_NCHITTEST Then
            Select Case m.Result.ToInt32
                Case HitTestResult.HTCAPTION
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTRIGHT
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTTOP
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTTOPLEFT
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTTOPRIGHT
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTBOTTOM
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTBOTTOMLEFT
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case HitTestResult.HTBOTTOMRIGHT
                    m.Result = New IntPtr(HitTestResult.HTTRANSPARENT)
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Losing focus hides the form, unless the side bar reports that the mouse is over it. DoEvents
    ''' handles pending messages before the hide.
    ''' </summary>
    Private Sub frmStart_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        If aapAplikacja.aapSideBar.aapMyszNadPaskiem = False Then
            Application.DoEvents()
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the icon and drawing styles, then seeds the combo box with the "WSZYSTKIE" item (ID
    ''' 0) and selects it.
    ''' </summary>
    Private Sub frmStart_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = clsObrazki.aafGetIconFromResource([Enum].GetName(GetType(clsObrazki.enuIDTyp), clsObrazki.enuIDTyp.Program_64_Ikona) + ".ico")
            Me.DoubleBuffered = True
            Me.SetStyle(ControlStyles.Opaque, True)
            Me.cmbDzial.Items.Add(New clsComboBoxItem(False, 0, "WSZYSTKIE"))
            Me.cmbDzial.aapSelectedItemID = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub frmStart_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            ' The control is told it is loaded before the timers start, because the refresh timer
            ' repaints it.
            Me.ctrRss.aafCtrLoaded()
            _aapTimerRefresh.Interval = 5000
            _aapTimerRefresh.Start()

            _aapTimerPolaczenie.Interval = 30000
            _aapTimerPolaczenie.Start()
            ' This first check runs right away. If no answer ends the retries, _aapTimerPolaczenie
            ' repeats it every 30 seconds.
            aafSprawdzAktualizacje()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub aafFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The form only really closes on a Windows shutdown, a Task Manager close, or when
            ' _aapKoniecPracy is True. In every other case it is hidden and stays in memory.
            If e.CloseReason <> CloseReason.WindowsShutDown AndAlso e.CloseReason <> CloseReason.TaskManagerClosing AndAlso _aapKoniecPracy = False Then
                Me.Hide()
                e.Cancel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub aafMnuZakonczenie(sender As Object, e As System.EventArgs)
        Try
            ' The refresh timer is stopped and disposed before the application shutdown is asked
            ' for, so no further Refresh ticks reach ctrRss.
            _aapTimerRefresh.Stop()
            _aapTimerRefresh.Dispose()
            aapAplikacja.aafKoniecPracy(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub _aapTimer_Tick(sender As Object, e As System.EventArgs) Handles _aapTimerRefresh.Tick
        ' Repaints the RSS control on each 5-second tick.
        Me.ctrRss.Refresh()
    End Sub

    'SPRAWDZENIE AKTUALIZACJI PROGRAMU
    Private Sub aafSprawdzAktualizacje()
        Try
            ' The inner Try swallows any exception from starting the check, so a failed attempt
            ' shows no message and the next timer tick simply tries again.
            Try
                _aapAktualizacje.aafSprawdzDostepneAktualizacje()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    'POWROCIE OD WEBSERWISU - W RAZIE BRAKU POLACZENIA Z BB
    Private Sub _aapTimerPolaczenie_Tick(sender As Object, e As System.EventArgs) Handles _aapTimerPolaczenie.Tick
        Try
            aafSprawdzAktualizacje()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    'POWROT OD WEBSERWISU
    Private Sub aafGotWebserwisResponse(blnResponse As Boolean, colAktualizacje As clsAktualizacje) Handles _aapAktualizacje.aaeGotResponse
        Try
            'odpowiedź przychodzi z wątku puli - obsługa w wątku okna
            If Me.InvokeRequired Then
                ' Re-enters this handler on the window thread and returns, so the code below
                ' always runs on the UI thread.
                Me.Invoke(New aafGotWebserwisResponseCallback(AddressOf aafGotWebserwisResponse), blnResponse, colAktualizacje)
                Exit Sub
            End If
            Dim objAktualizacjaInfo As clsAktualizacjaInfo
            ' Failures only stop the retries after the counter passes 3. Failed responses while
            ' the counter is 0 to 3 keep the timer running, and the fifth failure (counter 4)
            ' stops it and flags a communication error on ctrRss.
            If _aapLicznik > 3 AndAlso blnResponse = False Then
                _aapTimerPolaczenie.Stop()
                _aapTimerPolaczenie.Dispose()
                Me.ctrRss.aapBladKomunikacji = True
            ElseIf blnResponse = True Then
                _aapTimerPolaczenie.Stop()
                _aapTimerPolaczenie.Dispose()
                If colAktualizacje.Count > 0 Then
                    objAktualizacjaInfo = colAktualizacje(0)
                    If MessageBox.Show("Dostępna jest nowa aktualizacja programu QuaviRel (" + objAktualizacjaInfo.aapWersja.ToString + ")." + vbNewLine + vbNewLine +
                                       objAktualizacjaInfo.aapOpis.Trim + vbNewLine + vbNewLine +
                                       "Czy chcesz zainstalować najnowszą wersję programu?", "QuaviRel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Runs the update file path taken from the response, with no arguments, in
                        ' a normal window.
                        aafShell(objAktualizacjaInfo.aapPlikSciezka.Trim, "", "", False, ProcessWindowStyle.Normal)
                    End If
                End If
            End If
            ' Increments after every handled response, success or failure, on the UI thread.
            _aapLicznik = _aapLicznik + 1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub ctrRss_aaeKategorieChanged(arKategorie As ArrayList) Handles ctrRss.aaeKategorieChanged
        Try
            ' The combo box is rebuilt only when the incoming categories differ from the last list
            ' as a set. Item IDs 1 to n follow the list order after "WSZYSTKIE" (ID 0), and the
            ' selection resets to 0.
            If aafCompareArraylist(arKategorie, _aapKategorieTmp) = False Then
                Dim i As Integer = 0
                cmbDzial.Items.Clear()
                cmbDzial.Items.Add(New clsComboBoxItem(False, 0, "WSZYSTKIE"))
                For i = 0 To arKategorie.Count - 1
                    cmbDzial.Items.Add(New clsComboBoxItem(False, i + 1, arKategorie(i).ToString.Trim))
                Next
                cmbDzial.aapSelectedItemID = 0
            End If
            ' Stores the same ArrayList reference, not a copy, even when nothing was rebuilt.
            _aapKategorieTmp = arKategorie
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Treats the lists as equal when their counts match and every element of each list occurs in
    ''' the other, so order is ignored. For example, {A, B} against {B, A} gives True, and {A, A, B}
    ''' against {A, B, B} also gives True, because duplicates are not counted.
    ''' </summary>
    Private Function aafCompareArraylist(arLista1 As ArrayList, arLista2 As ArrayList) As Boolean
        Dim blnReturn As Boolean = False
        If arLista1.Count = arLista2.Count Then
            Dim i As Integer = 0
            For i = 0 To arLista1.Count - 1
                ' Or evaluates both IndexOf lookups on every pass.
                If arLista2.IndexOf(arLista1(i)) = -1 Or arLista1.IndexOf(arLista2(i)) = -1 Then
                    Return False
                End If
            Next
            blnReturn = True
        End If
        Return blnReturn

    End Function

    Private Sub aafRssWiadomosciCountChanged() Handles ctrRss.aaeWiadomosciCountChanged
        Try
            ' Shows a tray balloon for 3000 ms whenever ctrRss reports a change in its message
            ' count.
            aapAplikacja.aapTray.aafShowTooltip(ToolTipIcon.Info, "QuaviRel", "Masz nowe wiadomości!", 3000)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub mnuKonfiguracja_Click(sender As System.Object, e As System.EventArgs) Handles mnuKonfiguracja.Click
        Try
            Dim objFrmKonfiguracja As New frmKonfiguracja
            ' Opens the configuration dialog modally. Only an OK result makes ctrRss reload its
            ' sources.
            Dim objResult As DialogResult = objFrmKonfiguracja.ShowDialog()
            If objResult = Windows.Forms.DialogResult.OK Then
                Me.ctrRss.aafZrodlaZmien()
            End If
            objFrmKonfiguracja = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Try
            Dim blnStatus As Boolean = False
            Select Case keyData
                Case Keys.Escape
                    ' Escape hides the form instead of closing it, and returning True marks the
                    ' key as handled.
                    Me.Hide()
                    blnStatus = True
            End Select
            ' Keys other than Escape return False without being passed to the base implementation.
            Return blnStatus
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

    Private Sub cmbDzial_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbDzial.SelectedValueChanged
        Try
            ' The category filter is the item's display text, trimmed and upper-cased, so choosing
            ' the first item passes "WSZYSTKIE". Focus then returns to the RSS control.
            Me.ctrRss.aapSelectedKategoria = CType(Me.cmbDzial.SelectedItem, clsComboBoxItem).Nazwa.Trim.ToUpper
            Me.ctrRss.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

End Class
