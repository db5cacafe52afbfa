''' <summary>
''' One feed item. Its data is read-only after construction.
''' </summary>
Public Class clsRssWiadomosc
    ''' <summary>
    ''' The table name has the same text as _mIDS_XmlKlasa, but the two are separate constants, so
    ''' editing one leaves the other unchanged.
    ''' </summary>
    Friend Const _mIDS_TabelaNazwa As String = "RSS_WIADOMOSC"
    ''' <summary>
    ''' Used as a numeric format, ID 42 gives "RSSW 000042".
    ''' </summary>
    Friend Const IDFormat As String = "RSSW 000000"


    Friend Const _mIDS_XmlKlasa As String = "RSS_WIADOMOSC"
    Friend Const _mIDS_XmlKategoria As String = "DANE"
    ''' <summary>
    ''' Only this XML name is Public; the other constants in the class are Friend.
    ''' </summary>
    Public Const _mIDS_XmlElement As String = "ELEMENT"


    Private _ID As Long
    Private _aapRssZrodlo As clsRssZrodlo
    Private _aapTytul As String
    ''' <summary>
    ''' Stored as Integer and exposed as Integer, not enuPriorytet. Both parsers always pass
    ''' Normalny.
    ''' </summary>
    Private _aapPriorytet As Integer
    Private _aapOpis As String
    Private _aapUrl As String
    Private _aapData As Date
    Private _aapDzial As String

    ''' <summary>
    ''' These are empty rectangles until assigned, and the only members of this class that can
    ''' change after construction.
    ''' </summary>
    Private _aapTytulRect As System.Drawing.Rectangle
    Private _aapWiadomoscRect As System.Drawing.Rectangle


    ''' <summary>
    ''' The enum's base type is Integer, so Normalny gives 0 and Wysoki gives 1 when stored in
    ''' _aapPriorytet.
    ''' </summary>
    Friend Enum enuPriorytet As Integer
        Normalny = 0
        Wysoki = 1
    End Enum

    ''' <summary>
    ''' Each argument is copied into its field unchanged, with no checks, so Nothing passed for a
    ''' string or for objRssZrodlo is returned as is by the matching property; the two rectangles
    ''' keep their default values.
    ''' </summary>
    Friend Sub New(ByVal lngID As Long, ByVal objRssZrodlo As clsRssZrodlo, ByVal dtData As Date, ByVal strTytul As String, _
                   ByVal strOpis As String, ByVal strUrl As String, ByVal strDzial As String, ByVal intPriorytet As enuPriorytet)
        _ID = lngID
        _aapRssZrodlo = objRssZrodlo
        _aapData = dtData
        _aapTytul = strTytul
        _aapOpis = strOpis
        _aapUrl = strUrl
        _aapDzial = strDzial
        ' This is an implicit widening conversion from enuPriorytet to Integer, so it needs no
        ' cast even under Option Strict.
        _aapPriorytet = intPriorytet
    End Sub

    ''' <summary>
    ''' These getters assign to the property name, VB's implicit return variable, which has the same
    ''' effect as Return.
    ''' </summary>
    Friend ReadOnly Property ID() As Long
        Get
            ID = _ID
        End Get
    End Property
    Friend ReadOnly Property aapRssZrodlo() As clsRssZrodlo
        Get
            aapRssZrodlo = _aapRssZrodlo
        End Get
    End Property
    Friend ReadOnly Property aapTytul() As String
        Get
            aapTytul = _aapTytul
        End Get
    End Property
    Friend ReadOnly Property aapPriorytet() As Integer
        Get
            aapPriorytet = _aapPriorytet
        End Get
    End Property
    Friend ReadOnly Property aapOpis() As String
        Get
            aapOpis = _aapOpis
        End Get
    End Property
    Friend ReadOnly Property aapUrl() As String
        Get
            aapUrl = _aapUrl
        End Get
    End Property
    Friend ReadOnly Property aapData() As Date
        Get
            aapData = _aapData
        End Get
    End Property
    Friend ReadOnly Property aapDzial() As String
        Get
            aapDzial = _aapDzial
        End Get
    End Property


    ''' <summary>
    ''' Rectangle is a structure, so Get returns a copy; changing one field such as Width on that
    ''' copy never reaches the stored value, so assign a whole new Rectangle instead.
    ''' </summary>
    Friend Property aapTytulRect() As System.Drawing.Rectangle
        Get
            Return _aapTytulRect
        End Get
        Set(ByVal value As System.Drawing.Rectangle)
            _aapTytulRect = value
        End Set
    End Property
    Friend Property aapWiadomoscRect() As System.Drawing.Rectangle
        Get
            Return _aapWiadomoscRect
        End Get
        Set(ByVal value As System.Drawing.Rectangle)
            _aapWiadomoscRect = value
        End Set
    End Property
End Class
