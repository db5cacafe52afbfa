''' <summary>
''' Checks clsONP with no form: the taksa for 100 000, rounding that leaves amounts exact to the
''' grosz unchanged, and MAX given three arguments, which yields an empty result and sets Blad.
''' </summary>
Public Class KalkulatorTests

    <Fact>
    Public Sub TaksaOdStuTysiecyTo1170()
        Assert.Equal(1170D, New clsONP().aafTaksa(100000D, 1D, False))
    End Sub

    <Fact>
    Public Sub ZaokraglenieWGoreIWDolZostawiaKwoteDokladnaDoGroszy()
        Dim objONP As New clsONP()
        Assert.Equal(1.1D, objONP.aafZaokraglenie(1.1D, 2, clsONP.enuTypZaokr.Gora))
        Assert.Equal(0.29D, objONP.aafZaokraglenie(0.29D, 2, clsONP.enuTypZaokr.Dol))
    End Sub

    <Fact>
    Public Sub FunkcjaZeZlaLiczbaArgumentowDajeBlad()
        Dim objONP As New clsONP()
        Assert.Equal("", objONP.aafObliczWyrazenie("MAX[1;2;3]"))
        Assert.NotEqual("", objONP.Blad)
    End Sub

End Class
