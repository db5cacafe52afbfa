Imports PelbeTor.clsAtrybutBase

''' <summary>
''' Obiekt atrybutu klasy (tabeli/obiektu)
''' </summary>
<Serializable()> Friend Class clsAtrybutImageBase64
    Inherits clsAtrybutBase

#Region "Zmienne/Stałe"
    '------------------------------ Propertisy ------------------------------
    ''' <summary>
    '''   Domyślna wartość
    ''' </summary>
    Private _atrWartoscDomyslna As String = ""
    ''' <summary>
    '''   Wartość
    ''' </summary>
    Private _atrWartosc As String = _atrWartoscDomyslna

    '------------------------------ Zdarzenia ------------------------------
    ''' <summary>
    '''  Zdarzenie: zmiana właściwości
    ''' </summary>
    Event aaeBeforeChange(ByRef strNowaWartosc As String, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)
#End Region

#Region "Właściwości"
    ''' <summary>
    '''   Domyślna wartość
    ''' </summary>
    Public Property atrWartoscDomyslna() As String
        Get
            Return _atrWartoscDomyslna
        End Get
        Set(ByVal value As String)
            ' Changing the default does not touch the current value; it takes effect only at the
            ' next aafClear.
            _atrWartoscDomyslna = value
        End Set
    End Property

    ''' <summary>
    '''   Wartość
    ''' </summary>
    Public Property atrWartosc() As String
        Get
            Return _atrWartosc
        End Get
        Set(ByVal value As String)
            ' Handlers of aaeBeforeChange get the value, blnOK and the message by reference, so
            ' they may rewrite the value or veto it. All handlers share these variables, so a
            ' later handler can overwrite an earlier one's verdict.
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"
            RaiseEvent aaeBeforeChange(value, blnOK, strKomunikatBlad)
            ' On a veto the stored value and atrDaneWczytane stay as they were, and the message
            ' (by default "Niepoprawna wartość !") is thrown as a plain Exception.
            If blnOK Then
                _atrWartosc = value
                atrDaneWczytane = True
            Else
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
    '''<param name="strWartoscDomyslna">Domyślna wartość atrybutu</param>
    '''<param name="blnWymagane">Czy atrybut jest wymagany</param>
    '''<remarks>
    '''  By elegancko zarejestrować atrybut - ustaw nazwę  pola z 
    '''  obiektu repozytorium - i miej temat z głowy
    '''</remarks>
    Public Sub New(ByVal intSqlLevel As enuSqlLevel, _
                   ByVal strPoleNazwa As String, _
                   ByVal strWartoscDomyslna As String, _
                   ByVal blnWymagane As Boolean)

        '---------- Przekazywanie parametrów ----------
        MyBase.New(intSqlLevel, strPoleNazwa, 0, blnWymagane, "", clsAtrybutBase.enuKlucz.Brak, False)

        '---------- Domyślna wartość ----------
        _atrWartoscDomyslna = strWartoscDomyslna
        ' Field initializers ran before this body with the "" default, so both fields are set
        ' again from the parameter. No event is raised here, and atrDaneWczytane keeps what the
        ' base constructor gave it.
        _atrWartosc = _atrWartoscDomyslna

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
        ' The reset goes around the setter, so no aaeBeforeChange handler can reject the default.
        atrBlad = ""
        atrDaneWczytane = False

    End Sub
#End Region

End Class 'clsAtrybutImageBase64
