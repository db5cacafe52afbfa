''' <summary>
''' Holds the state of one left-button drag over a column edge, from button down to button up.
''' </summary>
Friend Class clsGridTabelaMouseDown
    'aalKolumna
    Friend blnMouseLButtonDown As Boolean = False
    Friend intMouseLButtonDownKolumna As Integer = 0
    'MAD(kursor bliżej put1, kursor bliżej put2) ; dla ustalenia zmiany kolumna
    Friend intMouseLButtonDownXOldPocz As Integer = 0
    Friend intMouseLButtonDownXOld As Integer = 0
    Friend intMouseLButtonDownX As Integer = 0

    'MBD_L1
    Friend Sub aafMouseButtonDown(ByVal intKolumna As Integer _
                                  , ByVal intKolumnaWidth As Integer, ByVal intX As Integer)
        'Ustalenie pocz kolumny lewej i prawej (rozpoczecie przesunięcia put1)
        intMouseLButtonDownKolumna = intKolumna
        blnMouseLButtonDown = True

        'MAD(kursor bliżej put1, kursor bliżej put2) ; dla ustalenia zmiany kolumna
        intMouseLButtonDownXOldPocz = intX 'prawa krawędź put1 (nie ruszana podczas przesuwania)
        'prawa krawędź put2 (przesuwana pzsunięciem put1)
        intMouseLButtonDownXOld = intX + intKolumnaWidth
        intMouseLButtonDownX = intX + intKolumnaWidth
    End Sub

    'MBU_L1
    Friend Sub aafMouseButtonUp()
        ' Only the flag is cleared. The column and X values from the last drag stay until the next
        ' button down.
        blnMouseLButtonDown = False
    End Sub

    'MM_L1
    Friend Sub aafMouseMove(ByVal intX As Integer)
        ' This is stored whatever the button state, so callers read blnMouseLButtonDown to tell a
        ' drag from a plain move.
        intMouseLButtonDownX = intX
    End Sub
End Class
