' Holds the display settings of a grid's filter header: height, visibility, enabled state, colours
' and font. It raises aaeDataChanged when the height, visibility or enabled state actually
' changes, or whenever the font is assigned. aafClear and aafWykonaj perform no work themselves;
' they only raise events for subscribers. The colour fields are plain fields, so changing them
' raises nothing.
Imports System.Xml.Serialization
Class clsGridTabelaFiltr

    Friend Event aaeDataChanged()

    ''' <summary>
    ''' The header row height defaults to 17.
    ''' </summary>
    Private _maapHeight As Integer = 17
    Friend Property aapNaglowekKolumnHeight As Integer
        Get
            Return _maapHeight
        End Get
        Set(ByVal value As Integer)
            ' An equal value raises no event, which avoids needless redraws.
            If _maapHeight <> value Then
                _maapHeight = value
                RaiseEvent aaeDataChanged()
            End If
        End Set
    End Property

    Private _maapVisible As Boolean = True
    Friend Property aapVisible As Boolean
        Get
            Return _maapVisible
        End Get
        Set(ByVal value As Boolean)
            If _maapVisible <> value Then
                _maapVisible = value
                RaiseEvent aaeDataChanged()
            End If
        End Set
    End Property
    Private _maapEnabled As Boolean = False
    Friend Property aapEnabled As Boolean
        Get
            Return _maapEnabled
        End Get
        Set(ByVal value As Boolean)
            If _maapEnabled <> value Then
                _maapEnabled = value
                RaiseEvent aaeDataChanged()
            End If
        End Set
    End Property

    Friend Sub aafClear()
        RaiseEvent aaeClear()
    End Sub
    Friend Event aaeClear()

    Friend Sub aafWykonaj()
        RaiseEvent aaeWykonaj()
    End Sub
    Friend Event aaeWykonaj()

    Friend aapBackColor As Color = Drawing.Color.LightSlateGray
    Friend aapForeColor As Color = Drawing.Color.Wheat

    Private _aapFont As Font = New Font("ARIAL", 12, FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Friend Property aapFont As Font
        Get
            Return _aapFont
        End Get
        Set(value As Font)
            ' Unlike the other setters, this one raises aaeDataChanged even when the same font is
            ' assigned again.
            _aapFont = value
            RaiseEvent aaeDataChanged()
        End Set
    End Property
    Sub New()
    End Sub
End Class
