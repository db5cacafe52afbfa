''' <summary>
''' Hosts the PESEL, NIP, REGON and IBAN calculator control in a dialog, working on a calculator
''' object passed by the caller or else an empty PESEL one. The constructor's flag picks the
''' toolbar: without it exit, film and help buttons appear, with it OK and Cancel replace exit. On
''' load the object is handed to the control; on OK it is read back, and the control's NIP check
''' decides whether DialogResult becomes OK or a warning is shown. Cancel, exit and a confirmed
''' Escape set Cancel, while help and Enter do nothing. Exceptions are logged, not rethrown.
''' </summary>
Public Class frmKalkulatorPeselNipRegonIban

#Region "Zmienne prywatne"

    Private _aapOkVisible As Boolean = False
    Private _objKalkulatorNipRegonPeselIban As New clsKalkulatorPeselNipRegonIban("", PelbeTor.ctrKalkulatorPeselNipRegonIban.enuTyp.PESEL)

#End Region

#Region "Zmienne HOOKS"

    Friend ReadOnly Property aapKalkulatorNipPeselRegonIban() As clsKalkulatorPeselNipRegonIban
        Get
            Return _objKalkulatorNipRegonPeselIban
        End Get
    End Property

#End Region

#Region "Metody publiczne"

    Public Sub New(ByVal blnOkVisible As Boolean, ByVal objKalkulatorNipRegonPeselIban As clsKalkulatorPeselNipRegonIban)

        ' Ta metoda wywo³ania jest wymagana przez projektanta.
        Try
            InitializeComponent()

            _aapOkVisible = blnOkVisible
            'Czy przekazano obiekt
            If Not IsNothing(objKalkulatorNipRegonPeselIban) Then
                _objKalkulatorNipRegonPeselIban = objKalkulatorNipRegonPeselIban
            End If

            Exit Sub
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "New")
            Exit Sub
        End Try

    End Sub

    Private Sub frmKalkulatorPeselNipRegonIban_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = clsObrazki.aafGetIconFromResource(clsObrazki.enuIDTyp.Program_64_Ikona.ToString & ".ico")
            Me.Text = "Kalkulator Pesel, Nip, Regon, Iban ..."

            'ctrToolbar init.
            If _aapOkVisible = False Then
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Wyjscie, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorPoprawDodajUsun, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)

            Else
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
                ctrToolbar.aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
            End If

            Me.ctrKalkulatorPeselNipRegonIban.aapKalkulatorPeselNipRegonIban = _objKalkulatorNipRegonPeselIban
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "frmKalkulatorPeselNipRegonIban_Load")
        End Try
    End Sub

#End Region

#Region "Metody prywatne"

    Private Function aafKontrolaDanych() As Boolean
        Try
            aafKontrolaDanych = False
            _objKalkulatorNipRegonPeselIban = Me.ctrKalkulatorPeselNipRegonIban.aapKalkulatorPeselNipRegonIban

            If Me.ctrKalkulatorPeselNipRegonIban.aafSprawdzNumer("", PelbeTor.ctrKalkulatorPeselNipRegonIban.enuTyp.NIP) Then
                aafKontrolaDanych = True
                Exit Function
            Else
                clsMessagebox.aafShowMessage("", "Podany numer jest nieprawidłowy! Popraw numer i spróbuj jeszcze raz.", "", ctrMessageBox.enuPrzyciski.Ok, MessageBoxIcon.Hand, modNarzedzia.enuPriorytet.BRAK)
            End If

            Exit Function
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafKontrolaDanych")
        End Try
    End Function

    Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick
        Try
            Select Case intID
                Case clsToolbarObiektBase.enuID.Ok
                    If aafKontrolaDanych() = True Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If
                Case clsToolbarObiektBase.enuID.Anuluj, clsToolbarObiektBase.enuID.Wyjscie
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Case clsToolbarObiektBase.enuID.Pomoc

            End Select

        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "aafToolbarButtonClick")
        End Try
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ProcessCmdKey = False
            Select Case keyData

                Case Keys.Escape
                    If clsMessagebox.aafShowMessage("Czy chcesz anulować zmiany i zamknąć okno ?", "", "", ctrMessageBox.enuPrzyciski.TakNie, MessageBoxIcon.Question, modNarzedzia.enuPriorytet.BRAK) = Windows.Forms.DialogResult.Yes Then
                        aafToolbarButtonClick(clsToolbarObiektBase.enuID.Anuluj, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                    End If
                    ProcessCmdKey = True
                    Exit Function
                Case Keys.Enter

            End Select
        Catch ex As Exception
            aapAplikacja.aapDiagnostyka.aafBlad(ex, 0, Me.Name, "ProcessCmdKey")
        End Try
    End Function

#End Region

End Class
