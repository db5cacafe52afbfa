''' <summary>
''' Holds one XML attribute: a fixed, non-blank name and a text value, where Decimal, Single and
''' Double values always use '.' as the decimal separator.
''' </summary>
Friend Class clsXmlAtrybut
    '''<summary>Nazwa atrybutu</summary>
    Friend ReadOnly Nazwa As String = ""
    '''<summary>Wartość atrybutu</summary>
    Friend Wartosc As String = ""

    '''<summary>Niepoprawna nazwa atrybutu !!!</summary>
    Private Const IDS_NazwaBlad As String = "Niepoprawna nazwa atrybutu !!!"

    '''<summary>dla typu neumeric do XLM zawsze z '.' jako separator dziesiętny</summary>
    Friend Sub New(ByVal strNazwa As String, ByVal objWartosc As Object)
        ' Whitespace-only names are refused, but the stored name keeps any spaces.
        If strNazwa.Trim.Length = 0 Then Throw New Exception(IDS_NazwaBlad)

        Nazwa = strNazwa

        Select Case objWartosc.GetType.Name
            Case GetType(Decimal).Name, GetType(Single).Name, GetType(Double).Name
                ' Group separators are removed before the decimal one is swapped, so with group
                ' ',' and decimal ',' absent, "1 234,5" becomes "1234.5".
                Wartosc = objWartosc.ToString.Trim. _
                                    Replace(clsGlobalization.aafGetSeparator( _
                                                    clsGlobalization.enuSeparator.LiczbaGrupy), "").Replace(clsGlobalization.aafGetSeparator( _
                                                    clsGlobalization.enuSeparator.LiczbaDziesietny), ".")
            Case Else
                ' Other types are converted implicitly to String unchanged.
                Wartosc = objWartosc
        End Select
    End Sub
End Class
