''' <summary>
''' Holds a number string and its type, set once in the constructor and passed to or from the
''' calculator control through its property.
''' </summary>
Public Class clsKalkulatorPeselNipRegonIban
#Region "Inicjalizacja klasy"
    Friend ReadOnly Numer As String = ""
    Friend ReadOnly Typ As ctrKalkulatorPeselNipRegonIban.enuTyp = ctrKalkulatorPeselNipRegonIban.enuTyp.PESEL
    Friend Sub New(ByVal strNumer As String, ByVal enuTyp As ctrKalkulatorPeselNipRegonIban.enuTyp)
        Me.Numer = strNumer
        Me.Typ = enuTyp
    End Sub
#End Region
End Class
