''' <summary>
''' Holds a name and a decimal amount, and offers a reflection-driven reader and writer that
''' resolves a dotted field path against this object's properties. A one-segment path reads or
''' writes the matching property, converting the string input according to the value's runtime type.
''' A longer path descends into the named property; for collection-typed properties it descends into
''' the item at the given row index and passes it the rest of the path. The by-reference end-of-data
''' flag tells the caller when a row index has run past a collection.
''' </summary>
Class clsKalkulatorRejentaWydrukKwota
    Private _aapNazwa As String = ""
    Private _aapKwota As Decimal = 0
    Friend Property aapNazwa() As String
        Get
            Return _aapNazwa
        End Get
        Set(ByVal Value As String)
            _aapNazwa = Value
        End Set
    End Property
    Friend Property aapKwota() As Decimal
        Get
            Return _aapKwota
        End Get
        Set(ByVal Value As Decimal)
            _aapKwota = Value
        End Set
    End Property


    ''' <summary>
    ''' Both values are stored as given, with no validation, so passing Nothing leaves the name
    ''' Nothing instead of the empty default.
    ''' </summary>
    Friend Sub New(ByVal strNazwa As String, ByVal decKwota As Decimal)
        _aapNazwa = strNazwa
        _aapKwota = decKwota
    End Sub

    ''' <summary>
    ''' Returns the value read as text. In write mode it returns an exception message if a wrapper
    ''' assignment fails, and otherwise an empty string.
    ''' </summary>
    Public Function aafCzytajZapiszDane(ByVal strNazwaPola As String, ByVal intRowIndex As Integer, ByRef blnEndOfData As Boolean, ByVal blnWrite As Boolean, ByVal strNowaWartosc As String) As String
        Dim strReturn As String = ""
        ' "::" is treated like "." so either separator works; "Pozycje::aapKwota" splits into the
        ' segments "Pozycje" and "aapKwota".
        strNazwaPola = strNazwaPola.Replace("::", ".")

        Dim strNazwy() As String = strNazwaPola.Split(CChar("."))
        Dim strWartosc As String = ""

        Dim oInfo As Reflection.PropertyInfo
        Dim t As Type = Me.GetType

        ' Non-public properties are included so Friend members such as aapNazwa and aapKwota can
        ' be matched. The name match ignores case and surrounding spaces, and the loop does not
        ' stop at the first match.
        For Each oInfo In t.GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
            If oInfo.Name.ToUpper.Trim = strNazwy(0).ToUpper.Trim Then

                If strNazwy.Length = 1 Then
                    If Not blnWrite Then

                        ' Dispatch is on the runtime type name of the current value. Attribute
                        ' wrapper types expose their content through a late-bound atrWartosc,
                        ' while any other value is converted to text directly, so an aapKwota of
                        ' 12.5 reads back as its culture-formatted string.
                        Select Case oInfo.GetValue(Me, Nothing).GetType.Name
                            Case GetType(clsAtrybutString).Name
                                strWartosc = oInfo.GetValue(Me, Nothing).atrwartosc
                            Case GetType(clsAtrybutInt16).Name
                                strWartosc = oInfo.GetValue(Me, Nothing).atrwartosc
                            Case GetType(clsAtrybutInt32).Name
                                strWartosc = oInfo.GetValue(Me, Nothing).atrwartosc
                            Case GetType(clsAtrybutInt64).Name
                                strWartosc = oInfo.GetValue(Me, Nothing).atrwartosc
                            Case GetType(clsAtrybutDecimal).Name
                                strWartosc = oInfo.GetValue(Me, Nothing).atrwartosc
                            Case GetType(clsAtrybutDateTime).Name
                                strWartosc = oInfo.GetValue(Me, Nothing).atrwartosc
                            Case Else
                                strWartosc = oInfo.GetValue(Me, Nothing)
                        End Select
                    Else
                        ' Wrapper objects are changed in place through atrWartosc rather than
                        ' replaced, so other holders of the same wrapper see the new value.
                        Select Case oInfo.GetValue(Me, Nothing).GetType.Name
                            Case GetType(clsAtrybutString).Name
                                Dim oNowa As clsAtrybutString = DirectCast(oInfo.GetValue(Me, Nothing), clsAtrybutString)
                                If Not IsNothing(oNowa) Then
                                    Try
                                        oNowa.atrWartosc = strNowaWartosc
                                    Catch Ex As Exception
                                        strWartosc = Ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutInt16).Name
                                Dim oNowa As clsAtrybutInt16 = DirectCast(oInfo.GetValue(Me, Nothing), clsAtrybutInt16)
                                If Not IsNothing(oNowa) Then
                                    Try
                                        ' Non-numeric input is written as 0 instead of raising an
                                        ' error; "42" writes 42 and "abc" writes 0.
                                        oNowa.atrWartosc = CInt(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch Ex As Exception
                                        strWartosc = Ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutInt32).Name
                                Dim oNowa As clsAtrybutInt32 = DirectCast(oInfo.GetValue(Me, Nothing), clsAtrybutInt32)
                                If Not IsNothing(oNowa) Then
                                    Try
                                        oNowa.atrWartosc = CInt(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch Ex As Exception
                                        strWartosc = Ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutInt64).Name
                                Dim oNowa As clsAtrybutInt64 = DirectCast(oInfo.GetValue(Me, Nothing), clsAtrybutInt64)
                                If Not IsNothing(oNowa) Then
                                    Try
                                        oNowa.atrWartosc = CLng(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch Ex As Exception
                                        strWartosc = Ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutDecimal).Name
                                Dim oNowa As clsAtrybutDecimal = DirectCast(oInfo.GetValue(Me, Nothing), clsAtrybutDecimal)
                                If Not IsNothing(oNowa) Then
                                    Try
                                        oNowa.atrWartosc = CDec(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch Ex As Exception
                                        strWartosc = Ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutDateTime).Name
                                Dim oNowa As clsAtrybutDateTime = DirectCast(oInfo.GetValue(Me, Nothing), clsAtrybutDateTime)
                                ' A date is written only when IsDate accepts the text; otherwise
                                ' the old value stays, unlike the numeric cases, which fall back
                                ' to 0.
                                If Not IsNothing(oNowa) AndAlso IsDate(strNowaWartosc) Then
                                    Try
                                        oNowa.atrWartosc = CDate(strNowaWartosc)
                                    Catch Ex As Exception
                                        strWartosc = Ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If


                            ' Plain property types are assigned through reflection, which is how
                            ' the aapNazwa setter is reached.
                            Case GetType(String).Name
                                oInfo.SetValue(Me, strNowaWartosc, Nothing)

                            Case GetType(Integer).Name
                                If IsNumeric(strNowaWartosc) Then
                                    oInfo.SetValue(Me, CInt(strNowaWartosc), Nothing)
                                Else
                                    oInfo.SetValue(Me, 0, Nothing)
                                End If
                            ' Decimal and Double share this branch and both receive a Decimal, so
                            ' aapKwota set to "abc" becomes 0D.
                            Case GetType(Decimal).Name, GetType(Double).Name
                                If IsNumeric(strNowaWartosc) Then
                                    oInfo.SetValue(Me, CDec(strNowaWartosc), Nothing)
                                Else
                                    oInfo.SetValue(Me, 0D, Nothing)
                                End If
                            ' The text is converted with CBool as is; there is no numeric-style
                            ' fallback for Boolean.
                            Case GetType(Boolean).Name
                                oInfo.SetValue(Me, CBool(strNowaWartosc), Nothing)

                        End Select
                    End If
                    ' A direct match on a single segment leaves the flag False whichever branch
                    ' ran above.
                    blnEndOfData = False
                Else
                    If Not IsNothing(oInfo.PropertyType.BaseType) Then
                        ' The base type is compared by name, so only properties whose type
                        ' directly inherits CollectionBase or clsAtrybutSubklasaKolekcja are
                        ' treated as row collections.
                        If oInfo.PropertyType.BaseType.Name.ToUpper.Trim = "COLLECTIONBASE" OrElse oInfo.PropertyType.BaseType.Name.ToUpper.Trim = GetType(clsAtrybutSubklasaKolekcja).Name.ToUpper.Trim Then
                            ' The row must exist; with 3 items, row indexes 0 to 2 descend, while
                            ' row 3 sets end-of-data and leaves the result empty.
                            If oInfo.GetValue(Me, Nothing).count > intRowIndex Then
                                ' The path loses its first segment, so "Pozycje.aapKwota" becomes
                                ' "aapKwota" for the chosen item. The same row index and flag are
                                ' passed down.
                                strWartosc = oInfo.GetValue(Me, Nothing).aapItem(intRowIndex).aafCzytajZapiszDane(String.Join(".", strNazwy, 1, strNazwy.Length - 1), intRowIndex, blnEndOfData, blnWrite, strNowaWartosc)
                            Else
                                blnEndOfData = True
                            End If
                            ' Skips the single-object descent below, which would otherwise call
                            ' the method on the collection itself.
                            Continue For
                        End If
                    End If
                    ' A non-collection property is treated as a nested object and asked, through a
                    ' late-bound call, to resolve the rest of the path.
                    strWartosc = oInfo.GetValue(Me, Nothing).aafCzytajZapiszDane(String.Join(".", strNazwy, 1, strNazwy.Length - 1), intRowIndex, blnEndOfData, blnWrite, strNowaWartosc)
                End If
            End If
        Next

        ' When no property matched, the result is an empty string and the flag keeps whatever
        ' value the caller passed in.
        strReturn = strWartosc

        Return strReturn
    End Function

End Class
