' Holds the settings of a notary fee calculator: two decimal amounts and six rounding-mode codes.
' Each setting sits in an attribute object that raises an event before accepting a new value. The
' rounding handlers check each proposed code against enuKalkulatorZaokrTyp, and the court-fee
' handler also requires one fixed value, but they check only while aapInitOK is True. aafClear and
' the XML load switch that flag off for their duration, so values they set go in unchecked. The
' two smaller classes give the seven rounding modes an ID and a label, and a list that can look a
' mode up by ID.
Option Explicit On
Friend Class clsParametryKalkulatorRej

    ''' <summary>
    ''' aafXMLLoad requires these class and category names in the document headers, and aafXMLSave
    ''' writes them. ELEMENT names the node that holds the attribute values.
    ''' </summary>
    Friend Const _mIDS_XmlKlasa As String = "PARAM_KALK_REJ"
    Friend Const _mIDS_XmlKategoria As String = "DANE"
    Public Const _mIDS_XmlElement As String = "ELEMENT"

    Private Const _mIDS_Modul As String = "FIRMA"
    Private Const _mIDS_Typ As String = "KALKULATOR_REJENTA"

    'komponent bazowy wykorzystywany przy obsłudze dużej ilości parametrów
    'określających ustawienia zachowania kalkulatora rejenta
    Private _aapParametryBase As New clsParametryBase

    ''' <summary>
    ''' Gate for every BeforeChange check below: while False, any proposed value is accepted without
    ''' range tests. It is set False only during aafClear and aafXMLLoad.
    ''' </summary>
    Friend Property aapInitOK() As Boolean = True

    Private WithEvents _aapWypisKwota As New clsAtrybutDecimal(clsAtrybutBase.enuSqlLevel.CALOSC, "decWypisKwota", 6D, 8, True, "", 20, 2)
    Friend ReadOnly Property aapWypisKwota() As clsAtrybutDecimal
        Get
            Return _aapWypisKwota
        End Get
    End Property
    Private Sub aafWypisKwotaBeforeChange(ByRef decNowaWartosc As Decimal, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapWypisKwota.aaeBeforeChanged
    End Sub

    Private WithEvents _aapMiesWynagrGUS As New clsAtrybutDecimal(clsAtrybutBase.enuSqlLevel.CALOSC, "decMiesWynagrGUS", 2289.57D, 8, True, "", 20, 2)
    Friend ReadOnly Property aapMiesWynagrGUS() As clsAtrybutDecimal
        Get
            Return _aapMiesWynagrGUS
        End Get
    End Property
    Private Sub aafMiesWynagrGUSBeforeChange(ByRef decNowaWartosc As Decimal, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapMiesWynagrGUS.aaeBeforeChanged
    End Sub
#Region "Zaokrąglanie kalkulatora rejenta"
    ''' <summary>
    ''' The rounding-mode attributes hold enuKalkulatorZaokrTyp codes as Int16, and their handlers
    ''' accept only codes defined in that enum, 1 to 7.
    ''' </summary>
    Private WithEvents _aapZaokrTaksa As New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.REJESTR, "intZaokrTaksa", 7, 3, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    Friend ReadOnly Property aapZaokrTaksa() As clsAtrybutInt16
        Get
            Return _aapZaokrTaksa
        End Get
    End Property
    ''' <summary>
    ''' blnOK and strKomunikatBlad are ByRef, so the verdict and the message go back to the
    ''' attribute that raised aaeBeforeChange. The same pattern repeats for each rounding field
    ''' below.
    ''' </summary>
    Private Sub aafZaokrTaksaBeforeChange(ByRef intNowaWartosc As Integer, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZaokrTaksa.aaeBeforeChange
        If aapInitOK = True Then
            ' CType does not range-check the integer, so IsDefined does the work. For example, 7
            ' maps to ZLOTE_DOL and passes, while 0 or 8 become undefined enum values, set blnOK
            ' False and get the message below.
            blnOK = System.Enum.IsDefined(GetType(clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp), CType(intNowaWartosc, clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp))
            If blnOK = False Then
                strKomunikatBlad = "Wartość w polu z typem zaokrąglenia taksy notarialnej wykracza poza dopuszczalny zakres."
            End If
        End If
    End Sub

    Private WithEvents _aapZaokrPcc As New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.REJESTR, "intZaokrPcc", 5, 3, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    Friend ReadOnly Property aapZaokrPcc() As clsAtrybutInt16
        Get
            Return _aapZaokrPcc
        End Get
    End Property
    Private Sub aafZaokrPccBeforeChange(ByRef intNowaWartosc As Integer, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZaokrPcc.aaeBeforeChange
        If aapInitOK = True Then
            blnOK = System.Enum.IsDefined(GetType(clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp), CType(intNowaWartosc, clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp))
            If blnOK = False Then
                strKomunikatBlad = "Wartość w polu z typem zaokrąglenia PCC wykracza poza dopuszczalny zakres."
            End If
        End If
    End Sub

    Private WithEvents _aapZaokrSiD As New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.REJESTR, "intZaokrSiD", 5, 3, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    Friend ReadOnly Property aapZaokrSiD() As clsAtrybutInt16
        Get
            Return _aapZaokrSiD
        End Get
    End Property
    Private Sub aafZaokrSiDBeforeChange(ByRef intNowaWartosc As Integer, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZaokrSiD.aaeBeforeChange
        If aapInitOK = True Then
            blnOK = System.Enum.IsDefined(GetType(clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp), CType(intNowaWartosc, clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp))
            If blnOK = False Then
                strKomunikatBlad = "Wartość w polu z typem zaokrąglenia SiD wykracza poza dopuszczalny zakres."
            End If
        End If
    End Sub

    Private WithEvents _aapZaokrSkarb As New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.REJESTR, "intZaokrSkarb", 4, 3, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    Friend ReadOnly Property aapZaokrSkarb() As clsAtrybutInt16
        Get
            Return _aapZaokrSkarb
        End Get
    End Property
    Private Sub aafZaokrSkarbBeforeChange(ByRef intNowaWartosc As Integer, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZaokrSkarb.aaeBeforeChange
        If aapInitOK = True Then
            blnOK = System.Enum.IsDefined(GetType(clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp), CType(intNowaWartosc, clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp))
            If blnOK = False Then
                strKomunikatBlad = "Wartość w polu z typem zaokrąglenia opłaty skarbowej wykracza poza dopuszczalny zakres."
            End If
        End If
    End Sub

    Private WithEvents _aapZaokrSad As New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.REJESTR, "intZaokrSad", 3, 3, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    Friend ReadOnly Property aapZaokrSad() As clsAtrybutInt16
        Get
            Return _aapZaokrSad
        End Get
    End Property
    Private Sub aafZaokrSadBeforeChange(ByRef intNowaWartosc As Integer, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZaokrSad.aaeBeforeChange
        If aapInitOK = True Then
            blnOK = System.Enum.IsDefined(GetType(clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp), CType(intNowaWartosc, clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp))
            If blnOK = False Then
                strKomunikatBlad = "Wartość w polu z typem zaokrąglenia opłaty sądowej wykracza poza dopuszczalny zakres."
            Else
                ' Court-fee rounding is restricted further: after the range test, only the value
                ' in atrWartoscDomyslna passes. The message names rounding up to tens of grosze,
                ' which is code 3, the value given to this attribute's constructor. So 5, for
                ' example, is in range but still rejected here.
                If intNowaWartosc <> _aapZaokrSad.atrWartoscDomyslna Then
                    strKomunikatBlad = "Niepoprawna wartość w polu z typem zaokrąglenia opłaty sądowej. Dopuszczalna wartość to zaokrąglenie do dziesiątek groszy (w górę)"
                    blnOK = False
                End If
            End If
        End If
    End Sub

    Private WithEvents _aapZaokrSluzUzytk As New clsAtrybutInt16(clsAtrybutBase.enuSqlLevel.REJESTR, "intZaokrSluzUzytk", 5, 3, False, "", clsAtrybutBase.enuKlucz.Brak, Nothing)
    Friend ReadOnly Property aapZaokrSluzUzytk() As clsAtrybutInt16
        Get
            Return _aapZaokrSluzUzytk
        End Get
    End Property
    Private Sub aafZaokrSluzUzytkBeforeChange(ByRef intNowaWartosc As Integer, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String) Handles _aapZaokrSluzUzytk.aaeBeforeChange
        If aapInitOK = True Then
            blnOK = System.Enum.IsDefined(GetType(clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp), CType(intNowaWartosc, clsParametryKalkulatorRejZaokrTyp.enuKalkulatorZaokrTyp))
            If blnOK = False Then
                strKomunikatBlad = "Wartość w polu z typem zaokrąglenia służebności i użytkowania wykracza poza dopuszczalny zakres."
            End If
        End If
    End Sub
#End Region

    Friend Function aafSqlLoad() As Boolean
        Dim blnOK As Boolean = False

        '==== nie używane ====

        Return blnOK
    End Function

    Friend Function aafSQLSave() As Boolean
        Dim blnOK As Boolean = False

        '==== nie używane ====

        Return blnOK
    End Function

    Friend Function aafClear() As Boolean
        Dim blnOK As Boolean = False

        ' Turning aapInitOK off first means that if clearing raises BeforeChange, the handlers
        ' accept whatever value each attribute resets to, including court-fee values other than
        ' its default. The flag is restored before returning.
        aapInitOK = False

        _aapWypisKwota.aafClear()
        _aapMiesWynagrGUS.aafClear()

        'zaokrąglanie kalkulatora rejenta
        _aapZaokrTaksa.aafClear()
        _aapZaokrPcc.aafClear()
        _aapZaokrSiD.aafClear()
        _aapZaokrSkarb.aafClear()
        _aapZaokrSad.aafClear()
        _aapZaokrSluzUzytk.aafClear()

        aapInitOK = True

        blnOK = True
        Return blnOK
    End Function

    ''' <summary>
    ''' Parses strXML and, only if its headers carry this class's name and category, reads the
    ''' ELEMENT values into this object's attributes through aafXmlRead. A document with other
    ''' headers leaves the current values as they were.
    ''' </summary>
    Private Function aafXMLLoad(ByVal strXML As String) As Boolean
        Dim blnOK As Boolean = False
        Dim xml As clsXml

        ' Validation is off during the read, so stored codes are loaded without passing through
        ' the BeforeChange range checks.
        aapInitOK = False

        'zczytywanie z XML
        xml = New clsXml(strXML, True)
        If xml.aafXMLSprawdzNaglowki(_mIDS_XmlKlasa, _mIDS_XmlKategoria) = True Then
            xml.aafXmlRead(xml.xmlRoot, Me, _mIDS_XmlElement, 0)
        End If


        '=== po zaczytaniu zainicjowanie
        aapInitOK = True

        blnOK = True
        Return blnOK
    End Function

    ''' <summary>
    ''' Builds a new XML document tagged with the application name and this class's headers, writes
    ''' the attribute values of Me into an ELEMENT node and returns the serialized text. It is the
    ''' write-side counterpart of aafXMLLoad.
    ''' </summary>
    Private Function aafXMLSave() As String
        Dim strTmp As String = ""
        Dim xml As New clsXml(modStart.aapAplikacja.aapNazwa, _mIDS_XmlKlasa, _mIDS_XmlKategoria, "200801")

        'zapis na XML
        Dim xmlNode As System.Xml.XmlNode = xml.CreateElement(_mIDS_XmlElement)
        xml.aafXmlWrite(xmlNode, Me, _mIDS_XmlElement)
        strTmp = xml.aafToXmlString(True, True)

        Return strTmp
    End Function
End Class

''' <summary>
''' Pairs a rounding-mode code with its display label. In clsParametryKalkulatorRejZaokrTypy the IDs
''' equal the enuKalkulatorZaokrTyp values.
''' </summary>
Friend Class clsParametryKalkulatorRejZaokrTyp
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' These are the codes the BeforeChange handlers validate against. Numbering starts at 1, so 0
    ''' is not a valid mode.
    ''' </summary>
    Friend Enum enuKalkulatorZaokrTyp
        BRAK = 1
        GROSZE_WALUTOWE = 2
        GROSZE_GORA = 3
        GROSZE_DOL = 4
        ZLOTE_WALUTOWE = 5
        ZLOTE_GORA = 6
        ZLOTE_DOL = 7
    End Enum

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        ID = intID
        Nazwa = strNazwa
    End Sub

    ''' <summary>
    ''' Produces the list text shown for a mode; for example, ID 3 gives "3 - do dziesiątek groszy
    ''' (w górę)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ID.ToString & " - " & Nazwa
    End Function

End Class

''' <summary>
''' Fixed list of the seven rounding modes, added in enum order, so right after construction an
''' item's index equals its ID minus 1.
''' </summary>
Friend Class clsParametryKalkulatorRejZaokrTypy
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
        Add(New clsParametryKalkulatorRejZaokrTyp(1, "brak"))
        Add(New clsParametryKalkulatorRejZaokrTyp(2, "do dziesiątek groszy (walutowe)"))
        Add(New clsParametryKalkulatorRejZaokrTyp(3, "do dziesiątek groszy (w górę)"))
        Add(New clsParametryKalkulatorRejZaokrTyp(4, "do dziesiątek groszy (w dół)"))
        Add(New clsParametryKalkulatorRejZaokrTyp(5, "do pełnych złotych (walutowe)"))
        Add(New clsParametryKalkulatorRejZaokrTyp(6, "do pełnych złotych (w górę)"))
        Add(New clsParametryKalkulatorRejZaokrTyp(7, "do pełnych złotych (w dół)"))
    End Sub


    ''' <summary>
    ''' Typed wrapper over the untyped CollectionBase list; returns the index at which the item was
    ''' placed.
    ''' </summary>
    Friend Function Add(ByVal Item As clsParametryKalkulatorRejZaokrTyp) As Integer
        Return MyBase.List.Add(Item)
    End Function

    ''' <summary>
    ''' Looks up by position, not by ID; an index outside 0 to Count - 1 makes the underlying list
    ''' throw.
    ''' </summary>
    Default Friend ReadOnly Property Items(ByVal Index As Integer) As clsParametryKalkulatorRejZaokrTyp
        Get
            Return CType(MyBase.List.Item(Index), clsParametryKalkulatorRejZaokrTyp)
        End Get
    End Property

    ''' <summary>
    ''' Scans the list in order and returns the first entry whose ID equals intID. It returns
    ''' Nothing when none does, for example for 0 or 8, so callers must handle Nothing.
    ''' </summary>
    Friend ReadOnly Property ItemByID(ByVal intID As Integer) As clsParametryKalkulatorRejZaokrTyp
        Get
            Dim er As clsParametryKalkulatorRejZaokrTyp = Nothing
            Dim w As Integer = 0

            For w = 0 To MyBase.List.Count - 1
                If Me.Items(w).ID = intID Then
                    er = Me.Items(w)
                    Exit For
                End If
            Next

            Return er
        End Get
    End Property
End Class
