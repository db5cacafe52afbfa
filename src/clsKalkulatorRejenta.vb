' Keeps a few preformatted texts (declared amount, agreement date, agreement kind) and two
' collections, and lets generic code read or write any of them by a dotted field path. The
' constructor fixes the texts and collections once. aafCzytajZapiszDane then resolves a path by
' reflection. It either handles the named property itself or passes the rest of the path to a
' nested object, or to the row of a collection picked by intRowIndex. blnEndOfData comes back True
' when that row lies past the end of a collection.
Imports System.Collections

Friend Class clsKalkulatorRejenta

    ''' <summary>
    ''' The constructor replaces both New instances with its arguments, so these defaults matter
    ''' only before it runs.
    ''' </summary>
    Friend ReadOnly Property aapKwoty As New clsKalkulatorRejentaWydrukKwoty
    Friend ReadOnly Property aapDokumenty As New clsKalkulatorRejentaDokumenty
    ''' <summary>
    ''' These three texts stay empty whenever the constructor's checks reject the matching input.
    ''' </summary>
    Friend ReadOnly Property aapPodstawa As String = ""
    Friend ReadOnly Property aapDataUmowy As String = ""
    Friend ReadOnly Property aapRodzajUmowy As String = ""

    Friend Sub New(ByVal decPodstawa As Decimal, ByVal colKwoty As clsKalkulatorRejentaWydrukKwoty, ByVal colDokumenty As clsKalkulatorRejentaDokumenty, ByVal dtData As DateTime, ByVal strRodzajUmowy As String)
        ' Digits are grouped in threes with spaces, and Trim removes the leading spaces left by
        ' unused # placeholders; for example 1234.5 becomes "1 234.50", using the current
        ' culture's decimal separator; zero or negative amounts leave the text empty.
        If decPodstawa > 0 Then Me.aapPodstawa = "Zadeklarowana wartość przedmiotu umowy: " & Format(decPodstawa, "# ### ### ### ### ##0.00").Trim

        Me.aapKwoty = colKwoty
        Me.aapDokumenty = colDokumenty
        ' Dates on or before 1 January 1900 leave the text empty; this includes an unset DateTime.
        If dtData > #1/1/1900# Then Me.aapDataUmowy = Format(dtData, "yyyy-MM-dd")
        Me.aapRodzajUmowy = strRodzajUmowy
    End Sub


    ''' <summary>
    ''' Resolves strNazwaPola against this object's properties; when blnWrite is False it returns
    ''' the value as text, otherwise it stores strNowaWartosc; intRowIndex selects the row in any
    ''' collection met along the path.
    ''' </summary>
    Function aafCzytajZapiszDane(ByVal strNazwaPola As String, ByVal intRowIndex As Integer, ByRef blnEndOfData As Boolean, ByVal blnWrite As Boolean, ByVal strNowaWartosc As String) As String
        Dim strResult As String = ""

        ' Accepts "::" as well as "." as the path separator.
        strNazwaPola = strNazwaPola.Replace("::", ".")

        Dim strWsk() As String = strNazwaPola.Split(".")
        Dim strWartosc As String = ""

        ' Matches the first path segment case-insensitively after trimming, against public and
        ' non-public instance properties alike; the loop keeps scanning after a match.
        For Each Item As System.Reflection.PropertyInfo In [GetType]().GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If Item.Name.ToUpper.Trim = strWsk(0).ToUpper.Trim Then

                If strWsk.Length = 1 Then

                    'PROPERTY
                    If Not blnWrite Then
                        ' Attribute wrapper classes are read through their atrWartosc member; any
                        ' other value is converted to String by late binding.
                        Select Case Item.GetValue(Me, Nothing).GetType.Name
                            Case GetType(clsAtrybutString).Name, GetType(clsAtrybutInt16).Name, GetType(clsAtrybutInt32).Name, GetType(clsAtrybutInt64).Name, GetType(clsAtrybutDecimal).Name, GetType(clsAtrybutDateTime).Name
                                strWartosc = Item.GetValue(Me, Nothing).atrWartosc
                            Case Else
                                strWartosc = Item.GetValue(Me, Nothing)
                        End Select
                    Else

                        ' The conversion used for writing is chosen by the runtime type name of
                        ' the current value.
                        Select Case Item.GetValue(Me, Nothing).GetType.Name
                            Case GetType(clsAtrybutString).Name
                                Dim clsPole As clsAtrybutString = Item.GetValue(Me, Nothing)
                                If Not IsNothing(clsPole) Then
                                    Try
                                        clsPole.atrWartosc = strNowaWartosc
                                    Catch ex As Exception
                                        strWartosc = ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutInt16).Name
                                Dim clsPole As clsAtrybutInt16 = Item.GetValue(Me, Nothing)
                                If Not IsNothing(clsPole) Then
                                    Try
                                        ' Non-numeric text stores 0, so "abc" becomes 0; a
                                        ' conversion error is caught, its message is returned and
                                        ' blnEndOfData is set.
                                        clsPole.atrWartosc = CInt(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch ex As Exception
                                        strWartosc = ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutInt32).Name
                                Dim clsPole As clsAtrybutInt32 = Item.GetValue(Me, Nothing)
                                If Not IsNothing(clsPole) Then
                                    Try
                                        clsPole.atrWartosc = CInt(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch ex As Exception
                                        strWartosc = ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutInt64).Name
                                Dim clsPole As clsAtrybutInt64 = Item.GetValue(Me, Nothing)
                                If Not IsNothing(clsPole) Then
                                    Try
                                        clsPole.atrWartosc = CLng(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch ex As Exception
                                        strWartosc = ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutDecimal).Name
                                Dim clsPole As clsAtrybutDecimal = Item.GetValue(Me, Nothing)
                                If Not IsNothing(clsPole) Then
                                    Try
                                        clsPole.atrWartosc = CDec(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                    Catch ex As Exception
                                        strWartosc = ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If
                            Case GetType(clsAtrybutDateTime).Name
                                Dim clsPole As clsAtrybutDateTime = Item.GetValue(Me, Nothing)
                                ' Text that is not a date is skipped silently, keeping the
                                ' previous value.
                                If Not IsNothing(clsPole) AndAlso IsDate(strNowaWartosc) Then
                                    Try
                                        clsPole.atrWartosc = strNowaWartosc
                                    Catch ex As Exception
                                        strWartosc = ex.Message
                                        blnEndOfData = True
                                    End Try
                                End If

                            ' Plain-typed properties are written directly through reflection.
                            Case GetType(String).Name
                                Try
                                    Item.SetValue(Me, strNowaWartosc, Nothing)
                                Catch ex As Exception
                                    strWartosc = ex.Message
                                    blnEndOfData = True
                                End Try
                            Case GetType(Int32).Name
                                If IsNumeric(strNowaWartosc) Then
                                    Item.SetValue(Me, CInt(strNowaWartosc), Nothing)
                                Else
                                    Item.SetValue(Me, 0, Nothing)
                                End If
                            Case GetType(Decimal).Name, GetType(Double).Name
                                If IsNumeric(strNowaWartosc) Then
                                    Item.SetValue(Me, CDec(strNowaWartosc), Nothing)
                                Else
                                    Item.SetValue(Me, 0D, Nothing)
                                End If
                            Case GetType(Boolean).Name
                                ' CBool accepts "True"/"False" or numeric text, where any nonzero
                                ' number gives True.
                                Item.SetValue(Me, CBool(strNowaWartosc), Nothing)
                        End Select
                    End If
                    ' A matched single-segment field always returns with blnEndOfData False, so an
                    ' error caught above shows only through the returned message.
                    blnEndOfData = False
                Else

                    ' A property counts as a collection when its type derives directly from
                    ' CollectionBase or from clsAtrybutSubklasaKolekcja, checked by base type
                    ' name.
                    If Not IsNothing(Item.PropertyType.BaseType) AndAlso ((Item.PropertyType.BaseType.Name.ToUpper.Trim = "COLLECTIONBASE") OrElse (Item.PropertyType.BaseType.Name.ToUpper.Trim = GetType(clsAtrybutSubklasaKolekcja).Name.ToUpper.Trim)) Then
                        'KOLEKCJA PROPERTY SUBKLASA
                        If Item.GetValue(Me, Nothing).count > intRowIndex Then
                            ' For "aapKwoty::Kwota" with row 2 and three items, item 2 receives
                            ' "Kwota"; String.Join rebuilds deeper remainders such as "b.c", and
                            ' intRowIndex is passed on unchanged.
                            strWartosc = Item.GetValue(Me, Nothing).aapItem(intRowIndex).aafCzytajZapiszDane(String.Join(".", strWsk, 1, strWsk.Length - 1), intRowIndex, blnEndOfData, blnWrite, strNowaWartosc)
                        Else
                            ' A row past the end flags end of data and returns empty text.
                            blnEndOfData = True
                        End If
                    Else
                        ' A non-collection property must expose its own aafCzytajZapiszDane,
                        ' reached by late binding.
                        strWartosc = Item.GetValue(Me, Nothing).aafCzytajZapiszDane(String.Join(".", strWsk, 1, strWsk.Length - 1), intRowIndex, blnEndOfData, blnWrite, strNowaWartosc)
                    End If
                End If
            End If
        Next


        ' When no property matches, the result is empty and blnEndOfData keeps its incoming value.
        strResult = strWartosc


        Return strResult
    End Function

End Class
