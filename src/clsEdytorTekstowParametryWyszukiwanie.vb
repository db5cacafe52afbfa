' Holds a single string parameter, Znak, and stores it through clsXml under the fixed element name
' WYSZUKIWANIE. It uses the same load, save, clear and indexed-get pattern as the other editor
' parameter classes, with a one-entry index.
Option Explicit On

Friend Class clsEdytorTekstowParametryWyszukiwanie
    Friend Const _mstrXMLElement As String = "WYSZUKIWANIE"

    Friend Property aapInitOK As Boolean = True

    Friend WithEvents _aapZnak As clsAtrybutString
    Friend ReadOnly Property aapZnak As clsAtrybutString
        Get
            Return (_aapZnak)
        End Get
    End Property
    Private Sub aafZnakBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZnak.aaeBeforeChange
    End Sub

    ''' <summary>
    ''' The fifth constructor argument is "?" here, where the string attributes of the Rozwiniecia
    ''' parameters pass an empty string.
    ''' </summary>
    Public Sub New()
        _aapZnak = New clsAtrybutString(clsAtrybutBase.enuSqlLevel.CALOSC, "ZNAK", clsAtrybutString.enuTyp.VarChar, 100, _
            "?", True, "", clsAtrybutBase.enuKlucz.Brak)
    End Sub
    ''' <summary>
    ''' Only index 0 exists, and any other index returns "". IIf evaluates both the current and the
    ''' default value before CType converts the chosen one.
    ''' </summary>
    Friend Function aafGetParametr(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
        aafGetParametr = ""

        Select Case intParamIndex
            Case 0
                aafGetParametr = CType(IIf(blnDomyslne = False, aapZnak.atrWartosc, aapZnak.atrWartoscDomyslna), String)
        End Select
    End Function

    Friend Function aafClear() As Boolean
        'Wyczyszczenie atrybutow obiektu
        aafClear = False

        aapZnak.aafClear()

        aafClear = True
    End Function

    Friend Function aafXMLLoad(ByVal x As clsXml, ByVal xmlParent As System.Xml.XmlNode, _
                                ByVal index As Integer) As Boolean
        ' Passes index on to clsXml.aafXmlRead with this object and the fixed element name. It
        ' returns True once that call returns.
        x.aafXmlRead(xmlParent, Me, Me._mstrXMLElement, index)
        aafXMLLoad = True
    End Function
    Friend Function aafXMLSave(ByRef x As clsXml, ByRef xmlParent As System.Xml.XmlNode) As Boolean
        aafXMLSave = False

        x.aafXmlWrite(xmlParent, Me, Me._mstrXMLElement)

        aafXMLSave = True
    End Function


End Class
