Imports PelbeTor.clsAtrybutBase

''' <summary>
''' Obiekt atrybutu klasy (tabeli/obiektu)
''' </summary>
<Serializable()> Friend Class clsAtrybutFile
    Inherits clsAtrybutBase

#Region "Zmienne/Stałe"
    '------------------------------ Propertisy ------------------------------
    ''' <summary>
    '''   Domyślna wartość
    ''' </summary>
    Private _atrWarttoscDomyslna As Long = 0
    ''' <summary>
    '''   Wartość
    ''' </summary>
    Private _atrWartosc As Long = _atrWarttoscDomyslna

    '------------------------------ Zdarzenia ------------------------------
    ''' <summary>
    '''  Zdarzenie: zmiana właściwości
    ''' </summary>
    Event aaeBeforeChange(ByRef intNowaWartosc As Long, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)
#End Region

#Region "Właściwości"
    ''' <summary>
    '''   Domyślna wartość
    ''' </summary>
    Public Property atrWartoscDomyslna() As Long
        Get
            Return _atrWarttoscDomyslna
        End Get
        Set(ByVal value As Long)
            ' Setting the default does not change atrWartosc until aafClear runs.
            _atrWarttoscDomyslna = value
        End Set
    End Property

    ''' <summary>
    '''   Wartość
    ''' </summary>
    Public Property atrWartosc() As Long
        Get
            Return _atrWartosc
        End Get
        Set(ByVal value As Long)
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"
            ' Handlers get the number by reference and may replace or veto it. With no handlers
            ' attached, blnOK stays True and any value is accepted.
            RaiseEvent aaeBeforeChange(value, blnOK, strKomunikatBlad)
            If blnOK Then
                _atrWartosc = value
                atrDaneWczytane = True
            Else
                ' A veto leaves the old value and atrDaneWczytane unchanged. The handler's
                ' message, or the default one, becomes the exception text.
                Throw New Exception(strKomunikatBlad)
            End If
        End Set
    End Property
#End Region

#Region "Konstruktory"
    '''<summary>
    '''  Konstruktor obiektu atrybutu
    '''</summary>
    '''<param name="intSqlLevel">Para enuSqlLevel: poziom użycia atrybutu w SQL</param>
    '''<param name="strPoleNazwa">Nazwa pola w bazie - do rejestrowania różnic zapisu i odczytu</param>
    '''<param name="intWartoscDomyslna">Domyślna wartość atrybutu</param>
    '''<param name="intDlugosc">Długość łańcucha</param>
    '''<param name="blnWymagane">Czy atrybut jest wymagany</param>
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, _
                   ByVal strPoleNazwa As String, _
                   ByVal intWartoscDomyslna As Long, _
                   ByVal intDlugosc As Integer, _
                   ByVal blnWymagane As Boolean, _
                   ByVal strRegex As String)

        '---------- Przekazywanie parametrów ----------
        MyBase.New(intSqlLevel, strPoleNazwa, intDlugosc, blnWymagane, strRegex, clsAtrybutBase.enuKlucz.Brak, False)

        '---------- Domyślna wartość ----------
        atrWartoscDomyslna = intWartoscDomyslna

        '---------- Przyporządkowanie a nie przez sygnał ----------
        atrWartosc = _atrWarttoscDomyslna

    End Sub
#End Region

#Region "Operacje"
    ''' <summary>
    ''' 	Przypisuje wartość domyślną.
    ''' </summary>
    ''' <remarks>
    ''' 	Używane przy NEW.
    ''' </remarks>
    Public Sub aafClear()

        '---------- Porządki ----------
        _atrWartosc = atrWartoscDomyslna
        ' The constructor passes the default through the setter, so a new attribute has
        ' atrDaneWczytane True. Clearing instead sets it False and raises no event.
        atrBlad = ""
        atrDaneWczytane = False

    End Sub
#End Region

End Class 'clsAtrybutFile
