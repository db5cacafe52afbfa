''' <summary>
''' Edits a clsKalkulatorRejentaFunkcje by filling a combo box with the six components, selecting
''' the object's current one, and copying the chosen ID back on save. The data object comes only
''' from the parameterized constructor. If it is Nothing, Load, aafLoad and aafSave throw inside
''' their Try blocks, report the error to diagnostics and return without result. Each method logs
''' exceptions with its own name.
''' </summary>
Public Class ctrKalkulatorRejentaFunkcje
#Region "Deklaracje zmiennych"
   Friend ReadOnly Property aapDane() As clsKalkulatorRejentaFunkcje
      Get
         Return _aapDane
      End Get
   End Property
   ''' <summary>
   ''' This stays Nothing when the parameterless constructor is used.
   ''' </summary>
   Private _aapDane As clsKalkulatorRejentaFunkcje = Nothing
#End Region


#Region "Procedura inicjująca moduły"
   Public Sub New()
      Me.InitializeComponent()
   End Sub
   Public Sub New(ByVal intTryb As enuTryb, ByVal intWidok As enuWidok, ByVal objDane As clsKalkulatorRejentaFunkcje)
      Me.InitializeComponent()
      ' The size left by InitializeComponent is recorded as both the hidden and shown width and as
      ' the normal height, so it serves as the baseline for those values.
      Me.aapWidthUkryj = Me.Width
      Me.aapWidthPokaz = Me.Width
      Me.aapHeightNormal = Me.Height

      Me.aapTryb = intTryb
      Me.aapWidok = intWidok
      _aapDane = objDane
   End Sub
#End Region


#Region "Procedury obsługi zdarzeń"
   Private Sub ctr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
      Try
         ' Registers an informational tooltip on the combo box, with no tab control given.
         Me.ctrToolTipNew.aapItems.aafAdd(New clsTooltipItem(cmbSkladnik, Nothing, clsTooltipItem.enuTyp.Informacja, "SKŁADNIKI KALKULARORA", "Ta lista umożliwia wybór składnika kalkulatora rejenta ..."))
         ' Each item's ID is the enuSkladniki value, so aapSelectedItemID maps directly to and
         ' from aapSkladnik. Items are added in enum order, from 0 to 5.
         cmbSkladnik.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsKalkulatorRejentaFunkcje.enuSkladniki.Taksa, "TAKSA NOTARIALNA", Nothing, Nothing, Nothing))
         cmbSkladnik.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsKalkulatorRejentaFunkcje.enuSkladniki.Wypisy, "WYPISY", Nothing, Nothing, Nothing))
         cmbSkladnik.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsKalkulatorRejentaFunkcje.enuSkladniki.Inne, "INNE", Nothing, Nothing, Nothing))
         cmbSkladnik.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsKalkulatorRejentaFunkcje.enuSkladniki.PCC, "PCC", Nothing, Nothing, Nothing))
         cmbSkladnik.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsKalkulatorRejentaFunkcje.enuSkladniki.SiD, "SiD", Nothing, Nothing, Nothing))
         cmbSkladnik.Items.Add(New clsComboBoxItem(CheckState.Unchecked, clsKalkulatorRejentaFunkcje.enuSkladniki.OplSad, "OPŁ. SĄDOWA", Nothing, Nothing, Nothing))
         ' The selection is set only after all items exist, because it refers to the item IDs just
         ' added.
         cmbSkladnik.aapSelectedItemID = _aapDane.aapSkladnik
      Catch exError As Exception
         aapAplikacja.aapDiagnostyka.aafBlad(exError, 0, Me.Name, "ctr_Load")
      End Try
   End Sub
#End Region


#Region "Procedury ogólne"
   Friend Overrides Function aafLoad() As Boolean
      Dim blnValue As Boolean = False
      Try
         ' Re-applies the stored component to the combo box, so the display follows the data
         ' object after the control has loaded.
         cmbSkladnik.aapSelectedItemID = _aapDane.aapSkladnik
         blnValue = True
      Catch exError As Exception
         aapAplikacja.aapDiagnostyka.aafBlad(exError, 0, Me.Name, "aafLoad")
      End Try
      ' Returns False when the selection could not be applied.
      Return blnValue
   End Function
   Friend Overrides Function aafSave() As Boolean
      Dim blnValue As Boolean = False
      Try
         ' The value is written only after validation passes. Because aafKontrolaDanych returns
         ' True unless it throws, the selection is always saved here.
         If Me.aafKontrolaDanych() Then
            _aapDane.aapSkladnik = cmbSkladnik.aapSelectedItemID
            blnValue = True
         End If
      Catch exError As Exception
         aapAplikacja.aapDiagnostyka.aafBlad(exError, 0, Me.Name, "aafSave")
      End Try
      Return blnValue
   End Function
   ''' <summary>
   ''' Returns True unless an exception occurs, in which case it logs the error and returns False.
   ''' </summary>
   Friend Function aafKontrolaDanych() As Boolean
      Dim blnValue As Boolean = False
      Try

         blnValue = True
      Catch exError As Exception
         aapAplikacja.aapDiagnostyka.aafBlad(exError, 0, Me.Name, "aafKontrolaDanych")
      End Try
      Return blnValue
   End Function
#End Region


#Region "Procedury event-handlers"
   Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
      Try
         ' Painting errors are logged instead of propagated, so a failed paint does not stop the
         ' control.
         MyBase.OnPaint(e)
      Catch exError As Exception
         aapAplikacja.aapDiagnostyka.aafBlad(exError, 0, Me.Name, "OnPaint")
      End Try
   End Sub
#End Region

End Class
