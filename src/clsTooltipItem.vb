''' <summary>
''' Describes one tooltip entry attached to a control and an optional tab control, keeping a
''' separate header and body text for each message type. The current type chooses which slot
''' aapNaglowek and aapTresc read and write, so changing aapTyp switches the visible texts without
''' losing the others. Every setter raises aaeDaneChanged so listeners can refresh the tooltip.
''' </summary>
Friend Class clsTooltipItem

#Region "Deklaracja typów"
   Friend Enum enuTyp
      Brak = 0              ' Brak
      Informacja = 1          ' Zwykła wiadomość
      Ostrzezenie = 2         ' Ostrzeżenie
      Blad = 3                ' Komunikat błędu
   End Enum
   Friend Event aaeDaneChanged()
#End Region


#Region "Deklaracje pól"
   Friend ReadOnly Property aapKontrolka() As Control
      Get
         Return _Kontrolka
      End Get
   End Property
   Private ReadOnly _Kontrolka As Control = Nothing
   Friend ReadOnly Property aapZakladka() As Control
      Get
         Return _Zakladka
      End Get
   End Property
   Private ReadOnly _Zakladka As Control = Nothing
   Friend Property aapTyp() As enuTyp
      Get
         Return _Typ
      End Get
      Set(ByVal Value As enuTyp)
         _Typ = Value
         RaiseEvent aaeDaneChanged()
      End Set
   End Property
   Private _Typ As enuTyp = enuTyp.Blad
   ''' <summary>
   ''' The upper bound of the enum's value array sizes the array: four values give an upper bound of
   ''' 3, and a VB array declared with bound 3 has slots 0 to 3, one per enuTyp. This relies on the
   ''' enum values running from 0 without gaps.
   ''' </summary>
   Private _Naglowek(CInt(System.Enum.GetValues(GetType(enuTyp)).GetUpperBound(0))) As String
   Friend Property aapNaglowek() As String
      Get
         Return _Naglowek(CInt(_Typ))
      End Get
      Set(ByVal Value As String)
         _Naglowek(CInt(_Typ)) = Value
         RaiseEvent aaeDaneChanged()
      End Set
   End Property
   Private _Tresc(CInt(System.Enum.GetValues(GetType(enuTyp)).GetUpperBound(0))) As String
   Friend Property aapTresc() As String
      Get
         Return _Tresc(CInt(_Typ))
      End Get
      Set(ByVal Value As String)
         _Tresc(CInt(_Typ)) = Value
         RaiseEvent aaeDaneChanged()
      End Set
   End Property
#End Region


#Region "Procedura inicjująca moduły"
   Friend Sub New(ByVal objKontrolka As Control, ByVal objZakladka As Control, ByVal intTyp As enuTyp, ByVal strNaglowek As String, ByVal strTresc As String)
      Dim i As Integer = 0
      ' Every slot is filled with an empty string, so reading the texts after switching to a type
      ' that was never set returns an empty string rather than Nothing.
      For i = 0 To _Naglowek.GetUpperBound(0)
         Me._Naglowek(i) = ""
         Me._Tresc(i) = ""
      Next
      Me._Kontrolka = objKontrolka
      Me._Zakladka = objZakladka
      ' The type is written to the field, not the property, so no aaeDaneChanged event fires
      ' during construction, and the two texts below go into the slot for the initial type.
      Me._Typ = intTyp
      Me._Naglowek(CInt(Me._Typ)) = strNaglowek
      Me._Tresc(CInt(Me._Typ)) = strTresc

   End Sub
#End Region

End Class
