''' <summary>
''' Lets the user choose one of the text editor's additional functions from a combo box and shows
''' that function's description, then hands the choice back as a clsEdytorTekstowFunkcjaDodatkowa.
''' On load, the combo is filled from clsEdytorTekstowFunkcjaDodatkowaTypy. If no function was
''' passed in, a default of type Lacz_Spojniki with the description for ID 0 is created, and its Typ
''' selects the matching combo item. Changing the selection reloads the description from
''' clsEdytorTekstowFunkcjaDodatkowaOpisy by the same ID, so the two collections must use the same
''' IDs. Ok, from the toolbar or from Enter, rebuilds _FunkcjaDodatkowa from the current controls
''' and sets DialogResult to OK, after which the caller reads aapFunkcjaDodatkowa. Every handler
''' here sends exceptions to the application's diagnostics instead of letting them propagate.
''' </summary>
Public Class frmEdytorTekstowFunkcjeDodatkowe

    ''' <summary>
    ''' Holds the preset passed to the constructor, or the default built during load. It is replaced
    ''' by the user's choice on Ok. It stays Nothing until load when the parameterless constructor
    ''' is used.
    ''' </summary>
    Private _FunkcjaDodatkowa As clsEdytorTekstowFunkcjaDodatkowa = Nothing

Friend ReadOnly Property aapFunkcjaDodatkowa() As clsEdytorTekstowFunkcjaDodatkowa
    Get
        Return _FunkcjaDodatkowa
    End Get
End Property

Public Sub New()
    MyBase.New()

    'Wywołanie metody wymaganej przez Projektanta formularzy systemu Windows
    InitializeComponent()

    'Dodaj wszelkie inicjacje po wywołaniu InitializeComponent()

End Sub

''' <summary>
''' Presets the function to show. Load keeps it instead of building the default, and it displays
''' both its Typ and its Opis.
''' </summary>
Public Sub New(ByVal objFunkcjaDodatkowa As clsEdytorTekstowFunkcjaDodatkowa)
    MyBase.New()

    'Wywołanie metody wymaganej przez Projektanta formularzy systemu Windows
    InitializeComponent()

    'Dodaj wszelkie inicjacje po wywołaniu InitializeComponent()

    _FunkcjaDodatkowa = objFunkcjaDodatkowa
End Sub

Private Sub aafFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim objOpisy As clsEdytorTekstowFunkcjaDodatkowaOpisy
    Dim objTypy As clsEdytorTekstowFunkcjaDodatkowaTypy
    Dim objNormalFont As System.Drawing.Font
    Dim intCount As Integer
    Dim strOpis As String
    Try
        Me.Text = "Funkcje dodatkowe ..."
        With ctrToolbar
            .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Ok, True, True)
            .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Anuluj, True, True)
            .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.SeparatorOkAnuluj, True, True)
            .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Film, True, True)
            .aapObiekty.aafAdd(clsToolbarObiektBase.enuID.Pomoc, True, True)
        End With

        'Wypełnij kontrolki
        intCount = 0
        objTypy = New clsEdytorTekstowFunkcjaDodatkowaTypy
        For intCount = 0 To objTypy.Count - 1
            ' Each combo item carries the type's ID, which aapSelectedItemID returns later. That
            ' ID is passed straight on as an enuUslugaEdytorFunkcjeTyp value, so IDs 0 to 4 must
            ' match the enum values.
            cmbFunkcja.Items.Add(New clsComboBoxItem(CheckState.Unchecked, objTypy.aapItem(intCount).ID, objTypy.aapItem(intCount).Nazwa, Nothing, Nothing, Nothing))
        Next intCount
        objTypy = Nothing

        objOpisy = New clsEdytorTekstowFunkcjaDodatkowaOpisy
        ' ID 0 pairs with Lacz_Spojniki, whose enum value is also 0, so the default's description
        ' matches its type.
        strOpis = objOpisy.aapItemByID(0).Nazwa
        If IsNothing(_FunkcjaDodatkowa) Then
            _FunkcjaDodatkowa = New clsEdytorTekstowFunkcjaDodatkowa(clsEdytorTekstowFunkcjaDodatkowaTyp.enuUslugaEdytorFunkcjeTyp.Lacz_Spojniki, strOpis)
        End If
        objOpisy = Nothing

        'ustawianie parametrów
        objNormalFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
        cmbFunkcja.Font = objNormalFont
        txtOpis.Font = objNormalFont
        txtOpis.ReadOnly = True

        'Wczytywanie danych
        cmbFunkcja.aapSelectedItemID = _FunkcjaDodatkowa.Typ
        txtOpis.Text = _FunkcjaDodatkowa.Opis.Trim
    Catch exPowiekszenie As Exception
        aapAplikacja.aapDiagnostyka.aafBlad(exPowiekszenie, 0, Me.Name, "aafFormLoad")
    End Try
End Sub

Private Sub aafFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    Try
        cmbFunkcja.Focus()
    Catch exPowiekszenie As Exception
        aapAplikacja.aapDiagnostyka.aafBlad(exPowiekszenie, 0, Me.Name, "aafFormShown")
    End Try
End Sub

Private Sub aafToolbarButtonClick(ByVal intID As clsToolbarObiektBase.enuID, ByVal intKlawiszObszar As PelbeTor.ctrToolbar.enuButtonClickObszar) Handles ctrToolbar.aaeButtonClick
    Try
        Select Case intID
            Case clsToolbarObiektBase.enuID.Ok

                ' When validation fails, DialogResult is left unset, so the modal form stays open.
                If aafKontrolaDanych() = False Then Exit Select
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case clsToolbarObiektBase.enuID.Anuluj, clsToolbarObiektBase.enuID.Wyjscie
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case clsToolbarObiektBase.enuID.Pomoc
        End Select
    Catch exPowiekszenie As Exception
        aapAplikacja.aapDiagnostyka.aafBlad(exPowiekszenie, 0, Me.Name, "aafToolbarButtonClick")
    End Try
End Sub

Private Function aafKontrolaDanych() As Boolean
    aafKontrolaDanych = False

    Try
        ' If building the object throws, the field stays Nothing and the function returns False.
        ' The Ok path then keeps the dialog open.
        _FunkcjaDodatkowa = Nothing
        _FunkcjaDodatkowa = New clsEdytorTekstowFunkcjaDodatkowa(cmbFunkcja.aapSelectedItemID, txtOpis.Text.Trim)
        aafKontrolaDanych = True
    Catch exPowiekszenie As Exception
        aapAplikacja.aapDiagnostyka.aafBlad(exPowiekszenie, 0, Me.Name, "aafKontrolaDanych")
    End Try
End Function

''' <summary>
''' Escape asks for confirmation before cancelling. It returns True whether the answer is Yes or No,
''' so the key counts as handled either way. Enter acts as Ok only when the description box lacks
''' focus, and returns True only in that case. Any other key returns False.
''' </summary>
Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
    Try
        ProcessCmdKey = False
        Select Case keyData
            Case Keys.Escape
                'Escape
                If clsMessagebox.aafShowMessage("Czy chcesz anulować zmiany i zamknąć okno ?", "", "", ctrMessageBox.enuPrzyciski.TakNie, MessageBoxIcon.Question, modNarzedzia.enuPriorytet.BRAK) = Windows.Forms.DialogResult.Yes Then
                    aafToolbarButtonClick(clsToolbarObiektBase.enuID.Anuluj, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                End If
                ProcessCmdKey = True
            Case Keys.Enter
                'Enter
                If txtOpis.Focused = False Then
                    aafToolbarButtonClick(clsToolbarObiektBase.enuID.Ok, PelbeTor.ctrToolbar.enuButtonClickObszar.Klawisz)
                    ProcessCmdKey = True
                End If
        End Select
    Catch exPowiekszenie As Exception
        aapAplikacja.aapDiagnostyka.aafBlad(exPowiekszenie, 0, Me.Name, "ProcessCmdKey")
    End Try
End Function


Private Sub cmbFunkcja_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFunkcja.SelectedValueChanged
    Dim objOpis As clsEdytorTekstowFunkcjaDodatkowaOpisy
    Try
        objOpis = New clsEdytorTekstowFunkcjaDodatkowaOpisy
        ' For an ID with no description, aapItemByID returns Nothing, so reading .Nazwa throws.
        ' The catch below logs that and leaves the previous text in place.
        txtOpis.Text = objOpis.aapItemByID(cmbFunkcja.aapSelectedItemID).Nazwa.Trim
        objOpis = Nothing
    Catch exPowiekszenie As Exception
        aapAplikacja.aapDiagnostyka.aafBlad(exPowiekszenie, 0, Me.Name, "cmbFunkcja_SelectedValueChanged")
    End Try
End Sub


End Class


''' <summary>
''' An immutable pair of function type and description text. Its ReadOnly fields can be set only
''' here in the constructor, so a changed choice means a new instance.
''' </summary>
Public Class clsEdytorTekstowFunkcjaDodatkowa

    Friend ReadOnly Typ As clsEdytorTekstowFunkcjaDodatkowaTyp.enuUslugaEdytorFunkcjeTyp = clsEdytorTekstowFunkcjaDodatkowaTyp.enuUslugaEdytorFunkcjeTyp.Lacz_Spojniki
    Friend ReadOnly Opis As String = ""

    Friend Sub New(ByVal enuTyp As clsEdytorTekstowFunkcjaDodatkowaTyp.enuUslugaEdytorFunkcjeTyp, ByVal strOpis As String)
        Typ = enuTyp
        Opis = strOpis
    End Sub
End Class

''' <summary>
''' A fixed list of the five function types with IDs 0 to 4, in the order they appear in the combo.
''' </summary>
Public Class clsEdytorTekstowFunkcjaDodatkowaTypy
    Inherits CollectionBase

    Friend Sub New()
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaTyp(0, "Łącz spójniki"))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaTyp(1, "Aktualizuj paragrafy"))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaTyp(2, "Usuń spacje"))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaTyp(3, "Formatuj do standardu"))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaTyp(4, "Wyślij dokument przez internet do firmy RenneNex"))
    End Sub
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowFunkcjaDodatkowaTyp) As Integer
        Return List.Add(Item)
    End Function
    ''' <summary>
    ''' Positional access. An index outside 0 to Count-1 makes the underlying list throw.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowFunkcjaDodatkowaTyp
        Get
            Return CType(List.Item(Index), clsEdytorTekstowFunkcjaDodatkowaTyp)
        End Get
    End Property
    ''' <summary>
    ''' A linear scan that returns the first entry with the given ID, or Nothing when no entry has
    ''' it. For example, 2 yields the third entry and 7 yields Nothing.
    ''' </summary>
    Friend ReadOnly Property aapItemByID(ByVal intID As Integer) As clsEdytorTekstowFunkcjaDodatkowaTyp
        Get
            aapItemByID = Nothing
            Dim intCount As Integer = 0
            For intCount = 0 To List.Count - 1
                If aapItem(intCount).ID = intID Then
                    aapItemByID = aapItem(intCount)
                    Exit For
                End If
            Next intCount
        End Get
    End Property
End Class

Public Class clsEdytorTekstowFunkcjaDodatkowaTyp

    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' The numeric values are kept equal to the IDs in clsEdytorTekstowFunkcjaDodatkowaTypy, which
    ''' is what lets a combo ID stand in for an enum value.
    ''' </summary>
    Friend Enum enuUslugaEdytorFunkcjeTyp As Integer
        Lacz_Spojniki = 0
        Aktualizuj_Paragrafy = 1
        Usun_Spacje = 2
        FormatujDoStandardu = 3
        WyslijDokDoRenneNex = 4
    End Enum

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub
End Class

''' <summary>
''' Description texts keyed by the same IDs 0 to 4 as clsEdytorTekstowFunkcjaDodatkowaTypy. Adding a
''' type without a description here makes selecting it fail in cmbFunkcja_SelectedValueChanged.
''' </summary>
Public Class clsEdytorTekstowFunkcjaDodatkowaOpisy
    Inherits CollectionBase

    Friend Sub New()
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaOpis(0, "Użycie tej funkcji spowoduje przeniesienie wszystkich spójników (i, a, o, z, w, itp.) z końca linijki do następnego wiersza."))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaOpis(1, "Ta funkcja wykonuje przenumerowanie paragrafów (w kolejności od numeru 1) w całym akcie notarialnym."))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaOpis(2, "Ta funkcja likwiduje niepotrzebne znaki spacji znajdujące się na końcach paragrafów."))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaOpis(3, "Ta funkcja formatuje cały akt notarialny według domyślnych ustawień programu MS Word. Jest ona szczególnie przydatna, przy konwertowaniu obcych tekstów (np. umowa spółki dostarczona przez radcę prawnego), które są napisane niestarannie, lub posiadają wiele niepotrzebnych znaków formatujących tekst."))
        Call aafAdd(New clsEdytorTekstowFunkcjaDodatkowaOpis(4, "Ta funkcja umożliwia wysłanie aktualnie otwartego dokumentu do firmy RenneNex (przez internet)."))
    End Sub
    Friend Function aafAdd(ByVal Item As clsEdytorTekstowFunkcjaDodatkowaOpis) As Integer
        Return List.Add(Item)
    End Function
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsEdytorTekstowFunkcjaDodatkowaOpis
        Get
            Return CType(List.Item(Index), clsEdytorTekstowFunkcjaDodatkowaOpis)
        End Get
    End Property
    ''' <summary>
    ''' Same first-match lookup as in the types collection, returning Nothing for an unknown ID.
    ''' </summary>
    Friend ReadOnly Property aapItemByID(ByVal intID As Integer) As clsEdytorTekstowFunkcjaDodatkowaOpis
        Get
            aapItemByID = Nothing
            Dim intCount As Integer = 0
            For intCount = 0 To List.Count - 1
                If aapItem(intCount).ID = intID Then
                    aapItemByID = aapItem(intCount)
                    Exit For
                End If
            Next intCount
        End Get
    End Property
End Class

''' <summary>
''' One description entry. Its ID links it to the type with the same ID.
''' </summary>
Public Class clsEdytorTekstowFunkcjaDodatkowaOpis

    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub

End Class
