' Base for the typed field attributes. It keeps the column metadata shared by each type (field
' name, maximum length, required and null flags, regex, key kind, uniqueness, SQL level), plus a
' loaded flag and error text. Derived classes pass the metadata through this constructor and add
' their own value and default. aafIsValid checks the text form of a value against the length limit
' first and the regex second.
Option Explicit On
Option Strict On

<Serializable()> _
Friend Class clsAtrybutBase

#Region "Metody warunkowe"
    ''' <summary>
    ''' This is the result of aafIsValid. BLAD is only its initial value; the shown code returns OK,
    ''' BLAD_REGEX or BLAD_DLUGOSC.
    ''' </summary>
    Public Enum enuIsValid
        OK = 0
        BLAD = 1
        BLAD_REGEX = 2
        BLAD_DLUGOSC = 3
    End Enum
#End Region

#Region "Właściwości - enumeratory"


    Public Enum enuKlucz
        Brak = 0   'Brak
        Primary = 1
        Secondaray = 2
    End Enum

    Public Enum enuSqlLevel  'Kolejność od najważniejszej do mniej ważnej (w obrębie jednej tabli)
        DOKUMENTY = 0
        CALOSC = 1
        REJESTR = 2
        SKROT = 3
        BRAK_DANYCH = 4
    End Enum
#End Region

#Region "Właściwości - wartości"

    Public Property atrPoleNazwa As String = "" 'Samo nazwa bez prefixu tabeli
    ''' <summary>
    ''' No string length can exceed Int32.MaxValue, and the constructor always overwrites it with
    ''' the caller's limit.
    ''' </summary>
    Public Property atrDlugosc As Int32 = Int32.MaxValue
    Public Property atrWymagane As Boolean = False
    Public Property atrRegex As String = "" 'Np Pattern = "^[0-9][0-9]{10}$" - dokładnie 11 cyfr
    Public Property atrSort As New clsSort 'Właściwe klasy startowe
    Public Property atrWarunki As New clsWarunki 'Klasa na propertach
    Public Property atrNull As Boolean = False
    Public Property atrTypOID As Boolean = False
    Public Property atrBlad As String = ""
    Public Property atrSQLWykluczenie As Boolean = False

    ''' <summary>
    ''' Key kind and uniqueness are ReadOnly fields, so only the constructor can assign them and
    ''' they stay fixed afterwards.
    ''' </summary>
    Public ReadOnly atrKlucz As enuKlucz = enuKlucz.Brak
    Public ReadOnly atrUnikalne As Boolean = False

    Private _SqlLevel As enuSqlLevel
    Public Property aapSqlLevel() As enuSqlLevel
        Get
            Return Me._SqlLevel
        End Get
        Set(ByVal Value As enuSqlLevel)
            Me._SqlLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Each derived value setter sets this to True on an accepted change, and the derived aafClear
    ''' methods set it back to False.
    ''' </summary>
    Private _atrDaneWczytane As Boolean = False 'Dane wczytane lub ustawione
    Public Property atrDaneWczytane() As Boolean
        Get
            Return Me._atrDaneWczytane
        End Get
        Set(ByVal Value As Boolean)
            _atrDaneWczytane = Value
        End Set
    End Property

#End Region

#Region "Metody konstruktora"
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, ByVal strPoleNazwa As String, ByVal intDlugosc As Integer, ByVal blnWymagane As Boolean, ByVal strRegex As String, ByVal intKlucz As enuKlucz, ByVal blnUnikalne As Boolean)
        aapSqlLevel = intSqlLevel
        atrPoleNazwa = strPoleNazwa
        atrDlugosc = intDlugosc
        atrWymagane = blnWymagane
        atrRegex = strRegex
        Me.atrKlucz = intKlucz
        Me.atrUnikalne = blnUnikalne
    End Sub
#End Region


#Region "Metody publiczne"

    ''' <summary>
    ''' Compares the length of objDana.ToString with atrDlugosc. Only when it fits is the regex
    ''' checked, through clsRegex.aafCheckRegex, which also receives the message. Example: with
    ''' atrDlugosc 11, the 12-character "123456789012" returns BLAD_DLUGOSC and skips the regex.
    ''' objDana must not be Nothing, because ToString is called on it.
    ''' </summary>
    Public Function aafIsValid(ByVal objDana As Object, ByVal strMessageIfBlad As String) As enuIsValid

        aafIsValid = enuIsValid.BLAD
        Dim enuWynik As enuIsValid = enuIsValid.OK
        Dim strDana As String = objDana.ToString
        If strDana.Length > Me.atrDlugosc Then
            enuWynik = enuIsValid.BLAD_DLUGOSC
            ' The box appears only for a non-blank message, so an empty string validates silently.
            If strMessageIfBlad.Trim.Length > 0 Then
                MessageBox.Show(strMessageIfBlad, "Wystąpił błąd aplikacji", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        ElseIf Not clsRegex.aafCheckRegex(strDana, atrRegex, strMessageIfBlad) Then
            enuWynik = enuIsValid.BLAD_REGEX
        End If

        aafIsValid = enuWynik

    End Function

#End Region


End Class
