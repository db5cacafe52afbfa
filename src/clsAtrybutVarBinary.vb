Imports PelbeTor.clsAtrybutBase

''' <summary>
''' Obiekt atrybutu klasy (tabeli/obiektu)
''' </summary>
<Serializable()> Friend Class clsAtrybutVarBinary
    Inherits clsAtrybutBase

#Region "Zmienne/Stałe"
    '------------------------------ Propertisy ------------------------------
    ''' <summary>
    '''   Domyślna wartość
    ''' </summary>
    Private _atrWartoscDomyslna As Byte() = New Byte() {}
    ''' <summary>
    '''   Wartość
    ''' </summary>
    Private _atrWartosc As Byte() = _atrWartoscDomyslna

    '------------------------------ Zdarzenia ------------------------------
    ''' <summary>
    '''  Zdarzenie: zmiana właściwości
    ''' </summary>
    Event aaeBeforeChange(ByRef strNowaWartosc() As Byte, ByRef blnOK As Boolean, ByRef strKomunikatBlad As String)
#End Region

#Region "Właściwości"
    ''' <summary>
    '''   Domyślna wartość
    ''' </summary>
    Public Property atrWartoscDomyslna() As Byte()
        Get
            Return _atrWartoscDomyslna
        End Get
        Set(ByVal value As Byte())
            ' A new default is used only from the next aafClear on; the current value is left
            ' alone.
            _atrWartoscDomyslna = value
        End Set
    End Property

    ''' <summary>
    '''   Wartość
    ''' </summary>
    Public Property atrWartosc() As Byte()
        Get
            Return _atrWartosc
        End Get
        Set(ByVal value As Byte())
            Dim blnOK As Boolean = True
            Dim strKomunikatBlad As String = "Niepoprawna wartość !"
            ' Handlers receive the array by reference and may swap it or veto it. A later handler
            ' can undo an earlier handler's blnOK.
            RaiseEvent aaeBeforeChange(value, blnOK, strKomunikatBlad)
            If blnOK Then
                ' The caller's array itself is stored, not a copy, so later changes to its bytes
                ' show in atrWartosc.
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
                   ByVal strWartoscDomyslna() As Byte, _
                   ByVal blnWymagane As Boolean)

        '---------- Przekazywanie parametrów ----------
        MyBase.New(intSqlLevel, strPoleNazwa, 0, blnWymagane, "", clsAtrybutBase.enuKlucz.Brak, False)

        '---------- Domyślna wartość ----------
        _atrWartoscDomyslna = strWartoscDomyslna
        ' Value and default now point to the same array, and aafClear shares it again. Changing
        ' bytes in the current value therefore also changes the default.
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
        ' atrDaneWczytane False marks the attribute as not loaded. The setter is skipped, so no
        ' handler runs and nothing can be thrown.
        atrBlad = ""
        atrDaneWczytane = False

    End Sub
#End Region

End Class 'clsAtrybutVarBinary
