Public Class KalkulatorTests

    <Fact>
    Public Sub TaksaOdStuTysiecyTo1170()
        Assert.Equal(1170D, New clsONP().aafTaksa(100000D, 1D, False))
    End Sub

End Class
