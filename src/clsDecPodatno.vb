''' <summary>
''' Grupy podatkowe podatku od spadków i darowizn.
''' </summary>
Friend Class clsDecPodatno
    Friend Enum enuSiDGrupaPodatkowa As Integer
        I = 1
        II = 2
        III = 3
    End Enum
End Class
