' Describes one toolbar button and fixes its settings at construction. The constructor passes the
' ID, tooltip, enabled and visible flags, and width to the base with the object type Klawisz. It
' then sets text with a black brush, a pressed image that falls back to the released image when
' none is given, and a two-pixel image margin on every side. Only the Panel and ZwyklyPlusPanel
' types get an arrow of 10 by 5 pixels with a three-pixel margin; other types keep zero sizes and
' the default Padding. The panel and its panel type are stored as given, and the ReadOnly fields
' can be set only here.
Partial Friend Class clsToolbarObiektKlawisz
    Inherits clsToolbarObiektBase

    Friend Enum enuKlawiszTyp
        Zwykly = 0
        OnOff = 1
        Panel = 2
        ZwyklyPlusPanel = 3
    End Enum
    Friend Enum enuPanelTyp
        Widoczny = 0
        StrzalkaPrawo = 1
        StrzalkaDol = 2
    End Enum

    Friend ReadOnly aapKlawiszTyp As enuKlawiszTyp
    Friend aapTekst As String
    ''' <summary>Kol czcionki</summary>
    Friend ReadOnly aapTekstBrush As Brush

    Friend aapObrazekUp As Image
    ''' <summary>Null - bez zmian</summary>
    Friend aapObrazekDown As Image

    ''' <summary>Margines mowi o tym, gdzie w obszarze wyzn. przez aapX,aapY,aapWidth,aapHeight powinien pojawic sie obrazek. Obrazek sie -w razie potrzeby- skaluje tak, aby sie zmiescil w obszarze po pomniejszeniu o margines.</summary>
    Friend ReadOnly aapObrazekMargines As System.Windows.Forms.Padding
    ''' <summary>Domyslnie 0</summary>
    Friend ReadOnly aapStrzalkaWidth As Integer
    ''' <summary>Domyslnie 0</summary>
    Friend ReadOnly aapStrzalkaHeight As Integer
    ''' <summary>Domyslnie nic</summary>
    Friend ReadOnly aapStrzalkaMargines As System.Windows.Forms.Padding

    Friend ReadOnly aapPanel As ctrToolbarPanelBase
    Friend ReadOnly aapPanelTyp As enuPanelTyp

    ''' <summary>Domyslnie false</summary>
    Friend aapWcisniety As Boolean

    Friend Sub New(ByVal intID As Integer, ByVal strTekst As String, ByVal strToolTip As String, _
                   ByVal imgObrazekUp As Image, ByVal imgObrazekDown As Image, ByVal intKlawiszTyp As enuKlawiszTyp, _
                   ByVal blnEnabled As Boolean, ByVal blnVisible As Boolean, _
                   ByVal objPanel As ctrToolbarPanelBase, ByVal intPanelTyp As enuPanelTyp, ByVal intWidth As Integer)
        MyBase.New(intID, enuObiektTyp.Klawisz, strToolTip, blnEnabled, blnVisible, intWidth)
        aapTekst = strTekst
        aapTekstBrush = Brushes.Black
        aapObrazekUp = imgObrazekUp
        aapObrazekDown = IIf(IsNothing(imgObrazekDown), imgObrazekUp, imgObrazekDown)
        aapObrazekMargines = New System.Windows.Forms.Padding(2)
        aapKlawiszTyp = intKlawiszTyp
        If intKlawiszTyp = enuKlawiszTyp.Panel OrElse intKlawiszTyp = enuKlawiszTyp.ZwyklyPlusPanel Then
            aapStrzalkaWidth = 10
            aapStrzalkaHeight = 5
            aapStrzalkaMargines = New System.Windows.Forms.Padding(3)
        End If
        aapPanel = objPanel
        aapPanelTyp = intPanelTyp
    End Sub

End Class
