''' <summary>
''' Dialog that collects a licence key as four five-character groups, validates it and returns it to
''' the caller. The OK toolbar button, or Enter while OK is enabled, runs aafKontrolaDanych. That
''' check first tests each group's own check character with aafSprawdzKluczPole, then passes all
''' four groups to the clsXyz instance for a whole-key test. Only when both stages pass are the
''' groups joined with dashes into aapKlucz and DialogResult set to OK. Cancel, or a confirmed
''' Escape, sets DialogResult to Cancel, and failed checks appear as error tooltips on the text
''' boxes.
''' </summary>
Public Class frmLicencjaKlucz

#Region " Domyslna deklaracja "
    ''' <summary>
    ''' Alphabet for the key digits: a character's index here is its value, so A-Z are 0-25 and 0-9
    ''' are 26-35, and each weighted sum is reduced modulo its length of 36.
    ''' </summary>
    Private _aapBase36String As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
    Private _aapXyz As New clsXyz
    ''' <summary>
    ''' Holds the accepted key; it stays empty until OK passes validation, so callers should read it
    ''' only after a DialogResult of OK.
    ''' </summary>
    Private _aapKlucz As String = ""

#Region " Konstruktor "
    Friend Sub New()
        ' To wywołanie jest wymagane przez projektanta formularzy systemu Windows
        InitializeComponent()

    End Sub

#End Region

#Region " Deklaracja wlasciwosci "

    ''' <summary>
    ''' Exposes the key in the form AAAAA-BBBBB-CCCCC-DDDDD, each group trimmed, as built in the
    ''' toolbar handler.
    ''' </summary>
    Friend ReadOnly Property aapKlucz() As String
        Get
            Return _aapKlucz
        End Get
    End Property

#End Region

#End Region

#Region "Obsluga Toolbara  "

    ''' <summary>
    ''' Central dispatcher for toolbar buttons; the keyboard shortcuts in ProcessCmdKey call it too,
    ''' so both paths share the same validation and closing logic.
    ''' </summary>
    Private Sub aafToolbarButtonClick(ByVal intID As PelbeTor.clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As PelbeTor.ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick
        Try
            Select Case intID
                Case PelbeTor.clsToolbarObiektBase.enuID.Ok
                    If aafKontrolaDanych() Then
                        _aapKlucz = txtKlucz1.Text.Trim() & "-" & txtKlucz2.Text.Trim() & "-" & txtKlucz3.Text.Trim() & "-" & txtKlucz4.Text.Trim()
                        ' Setting DialogResult closes a form shown with ShowDialog and returns OK
                        ' to the caller; when validation fails the form stays open with its error
                        ' tooltips.
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If

                Case PelbeTor.clsToolbarObiektBase.enuID.Anuluj
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel

                ' Copies the pressed state of the Edycja toggle onto the OK button's enabled
                ' state, which in turn gates the Enter shortcut in ProcessCmdKey.
                Case PelbeTor.clsToolbarObiektBase.enuID.Edycja
                    Dim objKlawisz As PelbeTor.clsToolbarObiektKlawisz
                    objKlawisz = Me.ctrToolbar.aapObiekty.aapItemById(PelbeTor.clsToolbarObiektBase.enuID.Ok)
                    objKlawisz.aapEnabled = CType(Me.ctrToolbar.aapObiekty.aapItemById(PelbeTor.clsToolbarObiektBase.enuID.Edycja), PelbeTor.clsToolbarObiektKlawisz).aapWcisniety

            End Select
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try
    End Sub

#End Region

#Region "Obsluga Klawiszy "

#Region " Obsluga klawiszy programowych "

    ''' <summary>
    ''' Intercepts Escape and Enter before the focused text box sees them; returning True marks the
    ''' key as handled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim blnReturn As Boolean
        Try
            blnReturn = False
            Select Case keyData
                Case Windows.Forms.Keys.Escape
                    'Zamykanie formularza: Escape
                    Dim dlgRodzajDialogu As MsgBoxResult
                    dlgRodzajDialogu = clsMessagebox.aafShowMessage("Czy chcesz anulować zmiany i zamknąć okno ?", "", "", _
                                                                    PelbeTor.ctrMessageBox.enuPrzyciski.TakNie, _
                                                                    MessageBoxIcon.Question, _
                                                                    PelbeTor.modNarzedzia.enuPriorytet.BRAK)

                    If dlgRodzajDialogu = Windows.Forms.DialogResult.Yes Then
                        Call aafToolbarButtonClick(PelbeTor.clsToolbarObiektBase.enuID.Anuluj, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                    End If
                    ' Escape is consumed whether or not the user confirms, so answering No simply
                    ' leaves the form open.
                    blnReturn = True
                Case Windows.Forms.Keys.Return
                    'Potwierdzenie zmian: Enter
                    If Me.ctrToolbar.aapObiekty.aapItemById(PelbeTor.clsToolbarObiektBase.enuID.Ok).aapEnabled Then
                        Call aafToolbarButtonClick(PelbeTor.clsToolbarObiektBase.enuID.Ok, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                        blnReturn = True
                    End If

            End Select
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "ProcessCmdKey")
        End Try
        Return blnReturn
    End Function

#End Region

#Region "Formularz "

    Private Sub aafLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = clsObrazki.aafGetIconFromResource(clsObrazki.enuIDTyp.Program_64_Ikona.ToString & ".ico")

            Me.Text = "Klucz licencyjny ..."
            'Dodawanie klawisza dla toolbara
            Me.ctrToolbar.aapObiekty.aafAdd(PelbeTor.clsToolbarObiektBase.enuID.Ok, True, True)
            Me.ctrToolbar.aapObiekty.aafAdd(PelbeTor.clsToolbarObiektBase.enuID.Anuluj, True, True)

            ' Forcing upper case matters because aafSprawdzKluczPole looks characters up in the
            ' upper-case alphabet, where IndexOf would not find a lower-case letter.
            txtKlucz1.CharacterCasing = Windows.Forms.CharacterCasing.Upper
            txtKlucz2.CharacterCasing = Windows.Forms.CharacterCasing.Upper
            txtKlucz3.CharacterCasing = Windows.Forms.CharacterCasing.Upper
            txtKlucz4.CharacterCasing = Windows.Forms.CharacterCasing.Upper
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormLoad")
        End Try
    End Sub

    Private Sub aafFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Focus is set in Shown rather than Load because the control must be visible to accept
            ' focus.
            txtKlucz1.Focus()
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafFormShown")
        End Try
    End Sub

#End Region


#End Region

#Region " FUNKCJE PRYWATNE "

    ''' <summary>
    ''' Checks one five-character group: the first four characters are weighted digits and the fifth
    ''' is a check character. Fields 1 and 3 use weights 7,5,3,1, and fields 2 and 4 use 2,4,6,8.
    ''' Example: BCDE gives digits 1,2,3,4. For field 1, 7+10+9+4=30, which is '4', so BCDE4 passes.
    ''' For field 2, 2+8+18+32=60 and 60 mod 36=24, which is 'Y', so BCDEY passes.
    ''' </summary>
    Private Function aafSprawdzKluczPole(ByVal intPoleNr As Integer, ByVal strPoleWartosc As String) As Boolean
        Dim blnKlucz As Boolean = False
        If intPoleNr < 1 OrElse intPoleNr > 4 Then
            Throw New Exception("Niepoprawny numer pola klucza licencyjnego!")
        End If
        Dim strLiczba As String
        Dim chrKluczPowalny As Char
        Dim intX, intY, intZ As Integer
        Dim intA As Integer

        ' The caller passes exactly five characters; a shorter string would make Substring throw.
        strLiczba = strPoleWartosc.Substring(0, 4)
        chrKluczPowalny = CChar(strPoleWartosc.Substring(4, 1))

        intX = _aapBase36String.IndexOf(strLiczba(0))
        intY = _aapBase36String.IndexOf(strLiczba(1))
        intZ = _aapBase36String.IndexOf(strLiczba(2))
        intA = _aapBase36String.IndexOf(strLiczba(3))

        Dim intKluczPowalny As Integer
        intKluczPowalny = _aapBase36String.IndexOf(chrKluczPowalny)

        Select Case intPoleNr
            Case 1, 3
                If (7 * intX + 5 * intY + 3 * intZ + 1 * intA) Mod 36 = intKluczPowalny Then
                    blnKlucz = True
                End If
            Case 2, 4
                If ((2 * intX) + (4 * intY) + (6 * intZ) + (8 * intA)) Mod 36 = intKluczPowalny Then
                    blnKlucz = True
                End If
        End Select

        Return blnKlucz
    End Function

    ''' <summary>
    ''' Two-stage validation that returns True only when the key is accepted; tooltips from an
    ''' earlier attempt are cleared first so only current errors count.
    ''' </summary>
    Private Function aafKontrolaDanych() As Boolean
        Dim blnReturn As Boolean = False
        Try
            Me.ctrToolTipNew.aapItems.Clear()
            'Sprawdzanie, czy wprowadzono wszystkie znaki klucza
            If txtKlucz1.Text.Trim.Length > 5 Then
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz1, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
            End If
            If txtKlucz2.Text.Trim.Length > 5 Then
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz2, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
            End If
            If txtKlucz3.Text.Trim.Length > 5 Then
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz3, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
            End If
            If txtKlucz4.Text.Trim.Length > 5 Then
                Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz4, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
            End If

            ' Per-group check characters are tested only when every group has exactly five
            ' characters, which keeps the Substring calls in aafSprawdzKluczPole in range.
            If txtKlucz1.Text.Trim.Length = 5 AndAlso _
                txtKlucz2.Text.Trim.Length = 5 AndAlso _
                txtKlucz3.Text.Trim.Length = 5 AndAlso _
                txtKlucz4.Text.Trim.Length = 5 Then
                If Not aafSprawdzKluczPole(1, txtKlucz1.Text.Trim) Then
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz1, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                End If
                If Not aafSprawdzKluczPole(2, txtKlucz2.Text.Trim) Then
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz2, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                End If
                If Not aafSprawdzKluczPole(3, txtKlucz3.Text.Trim) Then
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz3, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                End If
                If Not aafSprawdzKluczPole(4, txtKlucz4.Text.Trim) Then
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz4, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                End If
            End If
            Me.Refresh()

            ' Any error tooltip stops validation and moves focus to the first flagged box; the
            ' whole-key check runs only when no group is flagged.
            If Me.ctrToolTipNew.aapItems.aafCount(PelbeTor.clsTooltipItem.enuTyp.Blad) > 0 Then
                Me.ctrToolTipNew.aapItems.aafGetFirstItem(PelbeTor.clsTooltipItem.enuTyp.Blad).aapKontrolka.Focus()
            Else
                If _aapXyz.aafSprawdzKlucz(txtKlucz1.Text.Trim, txtKlucz2.Text.Trim, txtKlucz3.Text.Trim, txtKlucz4.Text.Trim) Then
                    'Klucz licencyjny jest OK - moze ten formularz zostac zamkniety
                    blnReturn = True
                Else
                    ' The whole-key test cannot point to a single group, so all four boxes are
                    ' flagged.
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz1, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz2, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz3, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                    Me.ctrToolTipNew.aapItems.aafChangeTooltip(txtKlucz4, Nothing, PelbeTor.clsTooltipItem.enuTyp.Blad, "BŁĄD", "Podany klucz jest niepoprawny!")
                    Me.Refresh()
                End If
            End If
        Catch ex As Exception
            modStart.aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try
        Return blnReturn
    End Function

#End Region


End Class
