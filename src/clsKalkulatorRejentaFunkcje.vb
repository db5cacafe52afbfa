''' <summary>
''' Holds which calculator component is selected, defaulting to Taksa; ctrKalkulatorRejentaFunkcje
''' shows this value on load and writes it back on save.
''' </summary>
Public Class clsKalkulatorRejentaFunkcje

#Region "Deklaracje typu"
   Public Enum enuSkladniki
      Taksa = 0
      Wypisy = 1
      Inne = 2
      PCC = 3
      SiD = 4
      OplSad = 5
   End Enum
#End Region


#Region "Deklaracje pól"
   Public aapSkladnik As enuSkladniki = enuSkladniki.Taksa
#End Region


#Region "Procedura inicjująca klasę"
   Public Sub New()
   End Sub
#End Region

End Class
