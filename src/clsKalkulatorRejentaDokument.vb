' Reads or writes one value of this document object by a dotted field path, using reflection to
' find the property whose name matches the first path segment. A one-segment path is handled here:
' attribute wrappers are read or written through their atrWartosc value, and plain String, Int32,
' Decimal and Boolean properties are read or written directly. A longer path is passed on to the
' matched property's own aafCzytajZapiszDane, or for a collection property to its item at
' intRowIndex, so nested objects need a method with the same signature. blnEndOfData travels ByRef
' through every level and tells the caller when a collection has no row at that index.
Option Explicit On

Imports System.Reflection

Friend Class clsKalkulatorRejentaDokument

#Region "Propertis"

#Region ""

    ''' <summary>
    ''' Name given to the constructor; as a plain String property it can also be read or replaced
    ''' through aafCzytajZapiszDane with the path "aapNazwa".
    ''' </summary>
    Friend Property aapNazwa() As String = ""
#End Region

#End Region    '  Propertis


#Region "Constructors"

    Friend Sub New(ByVal strNazwa As String)
        aapNazwa = strNazwa
    End Sub

#End Region ' Constructors

#Region "Methods - Czytaj wartości do kolekcji xml'a"

    ''' <summary>
    ''' Returns the read value as text. On a write it returns "" unless a wrapper's setter threw, in
    ''' which case the exception message is returned instead. strNowaWartosc is used only when
    ''' blnWrite is True.
    ''' </summary>
    Public Function aafCzytajZapiszDane(ByVal strNazwaPola As String, ByVal intRowIndex As Int32, ByRef blnEndOfData As Boolean, ByVal blnWrite As Boolean, ByVal strNowaWartosc As String) As String

        Dim strReturn As String = ""

        ' Zamien wszystkie separatory na kropki
        strNazwaPola = strNazwaPola.Replace("::", ".")

        Dim strTMP As String = strNazwaPola
        ' "::" and "." both separate segments, so "Lista::Pole.Kod" yields Lista, Pole and Kod,
        ' and only the first segment is matched at this level.
        Dim strNazwaPolaCzesci() As String = strTMP.Split(CChar("."))
        Dim objWlasciwosc As PropertyInfo

        Dim strTypNameAtrybut As String = ""
        Dim strPrzygotowanaWartosci As String = ""
        Dim strTypPropertis As String = ""

        strTypNameAtrybut = Me.GetType.Name

        ' Znajdz właściwość w kolekcji
        For Each objWlasciwosc In GetType(clsKalkulatorRejentaDokument).GetProperties(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)

            ' Matching ignores case and surrounding spaces. Properties come from
            ' clsKalkulatorRejentaDokument itself, non-public ones included, rather than from the
            ' runtime type.
            If objWlasciwosc.Name.ToUpper.Trim = strNazwaPolaCzesci(0).ToUpper.Trim Then

                If strNazwaPolaCzesci.Length = 1 Then

                    If Not blnWrite Then

                        ' The wrapper kind is decided by the short type name of the current value,
                        ' not of the declared property type, so the property has to hold an
                        ' instance when it is read or written.
                        strTypPropertis = objWlasciwosc.GetValue(Me, Nothing).GetType.Name
                        If strTypPropertis = GetType(clsAtrybutString).Name Or _
                            strTypPropertis = GetType(clsAtrybutInt16).Name Or _
                            strTypPropertis = GetType(clsAtrybutInt32).Name Or _
                            strTypPropertis = GetType(clsAtrybutInt64).Name Or _
                            strTypPropertis = GetType(clsAtrybutDecimal).Name Or _
                            strTypPropertis = GetType(clsAtrybutDateTime).Name Then
                            ' atrwartosc is reached by late binding, so each listed wrapper type
                            ' must expose that member, and CStr formats it with the current
                            ' culture.
                            strPrzygotowanaWartosci = CStr(objWlasciwosc.GetValue(Me, Nothing).atrwartosc)

                        Else
                            strPrzygotowanaWartosci = CStr(objWlasciwosc.GetValue(Me, Nothing))
                        End If

                    Else

                        strTypPropertis = objWlasciwosc.GetValue(Me, Nothing).GetType.Name
                        If strTypPropertis = GetType(clsAtrybutString).Name Then

                            Dim clsAtrybutString As clsAtrybutString = CType(objWlasciwosc.GetValue(Me, Nothing), clsAtrybutString)

                            If Not IsNothing(clsAtrybutString) Then
                                Try
                                    clsAtrybutString.atrWartosc = strNowaWartosc
                                Catch ex As Exception
                                    strPrzygotowanaWartosci = ex.Message
                                    blnEndOfData = True
                                End Try
                            End If

                        ElseIf strTypPropertis = GetType(clsAtrybutInt16).Name Then

                            Dim clsAtrybutInt16 As clsAtrybutInt16 = CType(objWlasciwosc.GetValue(Me, Nothing), clsAtrybutInt16)

                            If Not IsNothing(clsAtrybutInt16) Then
                                Try
                                    ' Text that IsNumeric rejects is stored as 0, so "abc" writes
                                    ' 0 rather than failing. A value that the conversion or the
                                    ' setter cannot accept throws and is reported through the
                                    ' Catch.
                                    clsAtrybutInt16.atrWartosc = CInt(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                Catch ex As Exception
                                    strPrzygotowanaWartosci = ex.Message
                                    blnEndOfData = True
                                End Try
                            End If

                        ElseIf strTypPropertis = GetType(clsAtrybutInt32).Name Then

                            Dim clsAtrybutInt32 As clsAtrybutInt32 = CType(objWlasciwosc.GetValue(Me, Nothing), clsAtrybutInt32)

                            If Not IsNothing(clsAtrybutInt32) Then
                                Try
                                    clsAtrybutInt32.atrWartosc = CInt(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                Catch ex As Exception
                                    strPrzygotowanaWartosci = ex.Message
                                    blnEndOfData = True
                                End Try
                            End If

                        ElseIf strTypPropertis = GetType(clsAtrybutInt64).Name Then

                            Dim clsAtrybutInt64 As clsAtrybutInt64 = CType(objWlasciwosc.GetValue(Me, Nothing), clsAtrybutInt64)
                            If Not IsNothing(clsAtrybutInt64) Then
                                Try
                                    clsAtrybutInt64.atrWartosc = CLng(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                Catch ex As Exception
                                    strPrzygotowanaWartosci = ex.Message
                                    blnEndOfData = True
                                End Try
                            End If

                        ElseIf strTypPropertis = GetType(clsAtrybutDecimal).Name Then

                            Dim clsAtrybutDecimal As clsAtrybutDecimal = CType(objWlasciwosc.GetValue(Me, Nothing), clsAtrybutDecimal)
                            If Not IsNothing(clsAtrybutDecimal) Then
                                Try
                                    clsAtrybutDecimal.atrWartosc = CDec(IIf(IsNumeric(strNowaWartosc), strNowaWartosc, 0))
                                Catch ex As Exception
                                    strPrzygotowanaWartosci = ex.Message
                                    blnEndOfData = True
                                End Try
                            End If

                        ElseIf strTypPropertis = GetType(clsAtrybutDateTime).Name Then

                            Dim clsAtrybutDateTime As clsAtrybutDateTime = CType(objWlasciwosc.GetValue(Me, Nothing), clsAtrybutDateTime)
                            ' Unlike the numeric wrappers, text that is not a date leaves the
                            ' stored date unchanged instead of resetting it.
                            If Not IsNothing(clsAtrybutDateTime) AndAlso _
                                IsDate(strNowaWartosc) Then
                                Try
                                    clsAtrybutDateTime.atrWartosc = CDate(strNowaWartosc)
                                Catch ex As Exception
                                    strPrzygotowanaWartosci = ex.Message
                                    blnEndOfData = True
                                End Try
                            End If

                        ElseIf strTypPropertis = GetType(String).Name Then
                            objWlasciwosc.SetValue(Me, strNowaWartosc, Nothing)

                        ElseIf strTypPropertis = GetType(Int32).Name Then
                            If IsNumeric(strNowaWartosc) Then
                                objWlasciwosc.SetValue(Me, CInt(strNowaWartosc), Nothing)
                            Else
                                objWlasciwosc.SetValue(Me, 0, Nothing)
                            End If

                        ElseIf strTypPropertis = GetType(Decimal).Name OrElse _
                            strTypPropertis = GetType(Double).Name Then
                            If IsNumeric(strNowaWartosc) Then
                                objWlasciwosc.SetValue(Me, CDec(strNowaWartosc), Nothing)
                            Else
                                objWlasciwosc.SetValue(Me, 0D, Nothing)
                            End If

                        ElseIf strTypPropertis = GetType(Boolean).Name Then
                            objWlasciwosc.SetValue(Me, CBool(strNowaWartosc), Nothing)

                        End If
                    End If

                    ' On every one-segment match the prepared text becomes the result and
                    ' blnEndOfData is set to False. An error caught above is therefore returned as
                    ' its message, while the True set in that Catch does not reach the caller.
                    strReturn = strPrzygotowanaWartosci
                    blnEndOfData = False

                Else

                    ' A property type with no base type cannot be a collection and goes straight
                    ' to the nested-object call.
                    If Not IsNothing(objWlasciwosc.PropertyType.BaseType) Then

                        ' Collections are recognised only by the base type's name, either
                        ' CollectionBase or clsAtrybutSubklasaKolekcja; count and aapItem are then
                        ' resolved at run time.
                        If objWlasciwosc.PropertyType.BaseType.Name.ToUpper.Trim = "COLLECTIONBASE" OrElse _
                            objWlasciwosc.PropertyType.BaseType.Name.ToUpper.Trim = GetType(clsAtrybutSubklasaKolekcja).Name.ToUpper.Trim Then

                            ' KOLEKCJA !

                            If objWlasciwosc.GetValue(Me, Nothing).count > intRowIndex Then
                                ' The same intRowIndex is handed down, so every collection level
                                ' along one path uses the same row. With 3 items, index 2 reaches
                                ' the third item, while index 3 sets blnEndOfData to True and
                                ' leaves the result unchanged.
                                strReturn = objWlasciwosc.GetValue(Me, Nothing).aapItem(intRowIndex).aafCzytajZapiszDane(String.Join(".", strNazwaPolaCzesci, 1, strNazwaPolaCzesci.Length - 1), intRowIndex, blnEndOfData, blnWrite, strNowaWartosc)
                            Else
                                blnEndOfData = True
                            End If
                            ' Skips the nested-object call below, so a collection property is
                            ' never also treated as a single subobject.
                            Continue For
                        End If
                    End If

                    ' Subklasa
                    strReturn = objWlasciwosc.GetValue(Me, Nothing).aafCzytajZapiszDane(String.Join(".", strNazwaPolaCzesci, 1, strNazwaPolaCzesci.Length - 1), intRowIndex, blnEndOfData, blnWrite, strNowaWartosc)

                End If

            End If

        Next

        ' When no property matches the first segment, the result is "" and blnEndOfData keeps the
        ' value the caller passed in.
        Return strReturn

    End Function

#End Region '  Methods - Czytaj wartości do kolekcji xml'a

End Class
