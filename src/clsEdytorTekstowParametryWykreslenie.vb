' Holds two Int16 parameters, Czcionka and RightMarginOffset, and stores them through clsXml under
' the fixed element name WYKRESLENIE. Unlike the Rozwiniecia parameters, the constructor assigns
' no values or defaults itself. What aafGetParametr reports and aafClear works on is therefore
' whatever the attribute constructors set up.
Option Explicit On

Friend Class clsEdytorTekstowParametryWykreslenie
    ''' <summary>
    ''' A constant rather than a field set per instance, so every instance reads and writes the same
    ''' XML element.
    ''' </summary>
    Friend Const _mstrXMLElement As String = "WYKRESLENIE"

    Friend Property aapInitOK As Boolean = True

    Friend WithEvents _aapCzcionka As clsAtrybutInt16
    Friend ReadOnly Property aapCzcionka As clsAtrybutInt16
        Get
            Return (_aapCzcionka)
        End Get
    End Property
    Private Sub aafCzcionkaBeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapCzcionka.aaeBeforeChange
    End Sub

    Friend WithEvents _aapRightMarginOffset As clsAtrybutInt16
    Friend ReadOnly Property aapRightMarginOffset As clsAtrybutInt16
        Get
            Return (_aapRightMarginOffset)
        End Get
    End Property
    Private Sub aafRightMarginOffsetBeforeChange(ByRef intNowaWartosc As Short, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapRightMarginOffset.aaeBeforeChange
    End Sub

    ''' <summary>
    ''' Both attributes get identical arguments. No default copying follows, unlike the Rozwiniecia
    ''' constructor.
    ''' </summary>
    Public Sub New()
        _aapCzcionka = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "CZCIONKA", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)
        _aapRightMarginOffset = New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.CALOSC, "RIGHT_MARGIN_OFFSET", _
            0, 4, True, "", clsAtrybutBase.enuKlucz.Brak)
    End Sub
    ''' <summary>
    ''' Index 0 is Czcionka and 1 is RightMarginOffset. Any other index returns the empty string set
    ''' first. IIf evaluates both values before CType converts the chosen one.
    ''' </summary>
    Friend Function aafGetParametr(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        aafGetParametr = ""

        Select Case intParamIndex
            Case 0
                aafGetParametr = CType(IIf(blnDomyslne = False, aapCzcionka.atrWartosc, aapCzcionka.atrWartoscDomyslna), String)
            Case 1
                aafGetParametr = CType(IIf(blnDomyslne = False, aapRightMarginOffset.atrWartosc, aapRightMarginOffset.atrWartoscDomyslna), String)
        End Select
    End Function

    ''' <summary>
    ''' Clears both attributes and returns True once both calls return.
    ''' </summary>
    Friend Function aafClear() As Boolean
        'Wyczyszczenie atrybutow obiektu
        aafClear = False

        aapCzcionka.aafClear()
        aapRightMarginOffset.aafClear()

        aafClear = True
    End Function

    ''' <summary>
    ''' Passes index on to clsXml.aafXmlRead together with this object and the fixed element name.
    ''' It returns True once the read returns.
    ''' </summary>
    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As System.Xml.XmlNode, _
                                ByVal index As Integer) As Boolean
        x.aafXmlRead(xmlParent, Me, Me._mstrXMLElement, index)
        aafXMLLoad = True
    End Function
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As System.Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, Me._mstrXMLElement)

        aafXMLSave = True
    End Function


End Class
