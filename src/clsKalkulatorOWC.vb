''' <summary>
''' Holds fixed lookup tables for a calculator: three tax groups, each with a free amount and three
''' ascending bands; two relief types; nine age groups with multipliers; and seven notary fee bands.
''' Each table is a CollectionBase subclass filled in its own constructor, so a new instance is
''' complete without further setup. Band lookups scan the list in insertion order and return the
''' first entry whose lower bound is strictly below the amount and whose upper bound is at least the
''' amount, or Nothing. Band order and shared boundaries therefore decide where an exact boundary
''' value lands. Group and type lookups match an Integer ID in the same first-match way.
''' </summary>
Friend Class clsSidGrupyPodatkoweDane
    Inherits CollectionBase

    Friend Sub New()
        ' -1 is the "not added" marker that is checked after each aafAdd below.
        Dim intIndex As Integer = -1

        ' Group I: 9637 becomes the group's aapKwotaWolna. Its bands are added only after the
        ' group is in the list, through the reference that aapItem returns.
        intIndex = Me.aafAdd(New clsSidGrupaPodatkowaDane(clsDecPodatno.enuSiDGrupaPodatkowa.I, 9637))


        ' List.Add reports the new position, so -1 means the group was not stored and its bands
        ' are skipped.
        If intIndex <> -1 Then
            With Me.aapItem(intIndex)
                ' Arguments are lower bound, upper bound, base tax and percentage as a fraction.
                ' Bands must be added in ascending order, with each upper bound equal to the next
                ' lower bound, because the band lookup takes the first band where lower < amount
                ' <= upper. For example, exactly 10278 falls in this band and 10278.01 in the
                ' next.
                .aapStawki.aafAdd(New clsSidStawkaSid(0, 10278, 0, 0.03)) 'w przedziale 0-10 278 zł 3%, 0 złotych podatku
                .aapStawki.aafAdd(New clsSidStawkaSid(10278, 20556, 308.3, 0.05)) 'w przedziale 10 278-20 556 zł 5%, 308.3 złotych podatku
                ' Decimal.MaxValue as the upper bound makes the last band catch every amount above
                ' 20556.
                .aapStawki.aafAdd(New clsSidStawkaSid(20556, Decimal.MaxValue, 822.2, 0.07)) 'powyżej 20 556 zł 7%, 822.2 złotych podatku

            End With
        End If

        ' Group II reuses the same three boundaries with a smaller free amount and higher
        ' percentages. intIndex is reassigned, so the guard reads this Add's result.
        intIndex = Me.aafAdd(New clsSidGrupaPodatkowaDane(clsDecPodatno.enuSiDGrupaPodatkowa.II, 7276))
        If intIndex <> -1 Then
            With Me.aapItem(intIndex)
                .aapStawki.aafAdd(New clsSidStawkaSid(0, 10278, 0, 0.07)) 'w przedziale 0-10 278 zł 7%, 0 złotych podatku
                .aapStawki.aafAdd(New clsSidStawkaSid(10278, 20556, 719.5, 0.09)) 'w przedziale 10 278-20 556 zł 9%, 719.5 złotych podatku
                .aapStawki.aafAdd(New clsSidStawkaSid(20556, Decimal.MaxValue, 1644.5, 0.12)) 'powyżej 20 556 zł 12%, 1644.5 złotych podatku 
            End With
        End If

        ' Group III follows the same pattern. These three groups are the only entries
        ' aapItemByGrupa can find.
        intIndex = Me.aafAdd(New clsSidGrupaPodatkowaDane(clsDecPodatno.enuSiDGrupaPodatkowa.III, 4902))
        If intIndex <> -1 Then
            With Me.aapItem(intIndex)
                .aapStawki.aafAdd(New clsSidStawkaSid(0, 10278, 0, 0.12)) 'w przedziale 0-10 278 zł 12%, 0 złotych podatku
                .aapStawki.aafAdd(New clsSidStawkaSid(10278, 20556, 1233.4, 0.16)) 'w przedziale 10 278-20 556 zł 16%, 1233.4 złotych podatku
                .aapStawki.aafAdd(New clsSidStawkaSid(20556, Decimal.MaxValue, 2877.9, 0.2)) 'powyżej 20 556 zł 20%, 2877.9 złotych podatku
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns the index that List.Add assigns; the constructor uses it to reach the group it has
    ''' just added.
    ''' </summary>
    Friend Function aafAdd(ByVal Item As clsSidGrupaPodatkowaDane) As Integer
        aafAdd = Me.List.Add(Item)
    End Function

    ''' <summary>
    ''' Positional access only. An index outside 0 to Count-1 throws from the underlying list rather
    ''' than returning Nothing.
    ''' </summary>
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsSidGrupaPodatkowaDane
        Get
            aapItem = Me.List.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Linear scan that compares each stored group code with the argument. With duplicate codes the
    ''' earliest added wins, and an unknown code returns Nothing, which callers must check before
    ''' use.
    ''' </summary>
    Friend ReadOnly Property [aapItemByGrupa](ByVal intGrupaPodatkowa As Integer) As clsSidGrupaPodatkowaDane
        Get
            aapItemByGrupa = Nothing
            Dim intIndex As Integer = 0
            Dim intFoundIndex As Integer = -1
            ' The second condition ends the loop at the first match instead of scanning the rest
            ' of the list.
            While intIndex < Me.List.Count AndAlso intFoundIndex = -1
                If Me.aapItem(intIndex).aapGrupaPodatkowa = intGrupaPodatkowa Then
                    intFoundIndex = intIndex
                End If
                intIndex += 1
            End While
            If intFoundIndex <> -1 Then
                aapItemByGrupa = Me.aapItem(intFoundIndex)
            End If
        End Get
    End Property

End Class

''' <summary>
''' Klasa zawiera dane grupy podatkowej
''' </summary>
''' <remarks></remarks>
Friend Class clsSidGrupaPodatkowaDane

    ''' <summary>
    ''' Stores the clsDecPodatno.enuSiDGrupaPodatkowa value as a plain Integer, which is what
    ''' aapItemByGrupa compares against.
    ''' </summary>
    Private _intGrupaPodatkowa As Integer = 0
    ''' <summary>
    ''' Grupa podatkowa
    ''' </summary>
    ''' <value>clsDecPodatno.enuSiDGrupaPodatkowa</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapGrupaPodatkowa() As Integer
        Get
            Return Me._intGrupaPodatkowa
        End Get
    End Property

    Private _decKwotaWolna As Decimal = 0
    ''' <summary>
    ''' Kwota wolna od podatku dla danej grupy
    ''' </summary>
    ''' <value></value>
    ''' <returns>Decimal</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapKwotaWolna() As Decimal
        Get
            Return Me._decKwotaWolna
        End Get
    End Property

    ''' <summary>
    ''' Created with the object and never replaced, so bands added through aapStawki are seen by
    ''' every holder of this group.
    ''' </summary>
    Private _Stawki As New clsSidStawkiSid()
    ''' <summary>
    ''' Przedziały i stawki podatku od nadwyżki
    ''' </summary>
    ''' <value></value>
    ''' <returns>clsSidStawkiSid</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapStawki() As clsSidStawkiSid
        Get
            Return Me._Stawki
        End Get
    End Property

    ''' <summary>
    ''' Default property, so indexing a group by an excess amount returns its band. The lower bound
    ''' is exclusive and the upper inclusive: in group I, 15000 gives the 10278-20556 band and 10278
    ''' gives the first band. An amount of 0 or below matches no band and returns Nothing.
    ''' </summary>
    Default Friend ReadOnly Property [aapStawkaByKwotaNadwyzki]( _
    ByVal decKwotaNadwyzki As Decimal) As clsSidStawkaSid
        Get
            aapStawkaByKwotaNadwyzki = Nothing

            Dim intIndex As Integer = 0
            Dim intFoundIndex As Integer = -1
            While intIndex < Me._Stawki.Count AndAlso intFoundIndex = -1
                If decKwotaNadwyzki > _
                    Me._Stawki.aapItem(intIndex).aapDolnaGranica AndAlso _
                   decKwotaNadwyzki <= Me._Stawki.aapItem(intIndex).aapGornaGranica Then
                    intFoundIndex = intIndex
                End If
                intIndex += 1
            End While
            If intFoundIndex <> -1 Then
                ' The default indexer of clsSidStawkiSid already returns clsSidStawkaSid, so the
                ' CType only restates the type.
                aapStawkaByKwotaNadwyzki = CType(Me._Stawki(intFoundIndex), clsSidStawkaSid)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Group code and free amount are set only here; the class exposes no setters for them.
    ''' </summary>
    Friend Sub New(ByVal intGrupaPodatkowa As Integer, ByVal decKwotaWolna As Decimal)
        Me._intGrupaPodatkowa = intGrupaPodatkowa
        Me._decKwotaWolna = decKwotaWolna
    End Sub
    ''' <summary>
    ''' The parameterless form leaves the code at 0, the free amount at 0 and the band list empty,
    ''' so every band lookup on it returns Nothing.
    ''' </summary>
    Friend Sub New()

    End Sub
End Class

''' <summary>
''' Typed wrapper over CollectionBase for tax bands. The order of aafAdd calls is the order in which
''' the band lookup scans.
''' </summary>
Friend Class clsSidStawkiSid
    Inherits CollectionBase

    Public Sub New()

    End Sub

    Friend Function aafAdd(ByVal Item As clsSidStawkaSid) As Integer
        aafAdd = Me.List.Add(Item)
    End Function
    Default Friend ReadOnly Property aapItem(ByVal Index As Integer) As clsSidStawkaSid
        Get
            ' List.Item returns Object, and the assignment converts it implicitly, which compiles
            ' only with Option Strict off.
            aapItem = Me.List.Item(Index)
        End Get
    End Property
End Class

''' <summary>
''' A single tax band. All four values are fixed by the constructor and exposed read-only.
''' </summary>
Friend Class clsSidStawkaSid

    Private _decDolnaGranica As Decimal = 0
    ''' <summary>
    ''' Dolna wartość granicy nadwyżki
    ''' </summary>
    ''' <value>Decimal</value>
    ''' <returns>Decimal</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapDolnaGranica() As Decimal
        Get
            Return Me._decDolnaGranica
        End Get
    End Property

    Private _decGornaGranica As Decimal = 0
    ''' <summary>
    ''' Górna wartość granicy nadwyżki
    ''' </summary>
    ''' <value>Decimal</value>
    ''' <returns>Decimal</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapGornaGranica() As Decimal
        Get
            Return Me._decGornaGranica
        End Get
    End Property

    Private _decKwotaPodatku As Decimal = 0
    ''' <summary>
    ''' Kwota podatku należna od dolnej granicy nadwyżki
    ''' </summary>
    ''' <value>Decimal</value>
    ''' <returns>Decimal</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapKwotaPodatku() As Decimal
        Get
            Return Me._decKwotaPodatku
        End Get
    End Property

    ''' <summary>
    ''' Held as a fraction, for example 0.05 for the 5% named in the constructor comments, not as a
    ''' whole percent.
    ''' </summary>
    Private _decProdentNadwyzki As Decimal = 0
    ''' <summary>
    ''' Procent, który wskazuje jaka jest wysokość należnego podatku od nadwyżki 
    ''' ponad kwotę dolnej granicy nadwyżki, z uwzględnieniem kwoty 
    ''' wolnej od podatku
    ''' </summary>
    ''' <value>Decimal</value>
    ''' <returns>Decimal</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property aapProcentNadwyzki() As Decimal
        Get
            Return Me._decProdentNadwyzki
        End Get
    End Property

    Friend Sub New(ByVal decDolnaGranica As Decimal, ByVal decGornaGranica As Decimal, _
    ByVal decKwotaPodatku As Decimal, ByVal decProcentNadwyzki As Decimal)
        Me._decDolnaGranica = decDolnaGranica
        Me._decGornaGranica = decGornaGranica
        Me._decKwotaPodatku = decKwotaPodatku
        Me._decProdentNadwyzki = decProcentNadwyzki
    End Sub
    ''' <summary>
    ''' A band built this way has both bounds at 0, so no amount can be &gt; 0 and &lt;= 0 at once,
    ''' and the band never matches.
    ''' </summary>
    Friend Sub New()

    End Sub

End Class

''' <summary>
''' Zawiera dane typu służekności/uzytkowania
''' </summary>
''' <remarks></remarks>
Friend Class clsKalkulatorSiDUlgaTypy
    Inherits CollectionBase

    ''' <summary>
    ''' Both relief types are created at construction. Their IDs come from enuSiDUlgaTyp, so
    ''' ItemByID with 1 or 2 finds them.
    ''' </summary>
    Public Sub New()
        Me.Add(New clsKalkulatorSiDUlgaTyp(clsKalkulatorSiDUlgaTyp.enuSiDUlgaTyp.SLUZEBNOSC, "służebność"))
        Me.Add(New clsKalkulatorSiDUlgaTyp(clsKalkulatorSiDUlgaTyp.enuSiDUlgaTyp.UZYTKOWANIE, "użytkowanie"))
    End Sub

    Friend Function Add(ByVal Item As clsKalkulatorSiDUlgaTyp) As Integer
        Add = Me.List.Add(Item)
    End Function

    Default Friend ReadOnly Property Items(ByVal Index As Integer) As clsKalkulatorSiDUlgaTyp
        Get
            Items = Me.List.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Zwraca element tablicy, który ma zadany ID
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>clsKalkulatorSiDUlgaTyp</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property [ItemByID](ByVal intID As Integer) As clsKalkulatorSiDUlgaTyp
        Get
            ' Any ID not stored leaves the result Nothing. Exit For keeps the first match if IDs
            ' repeat.
            ItemByID = Nothing

            Dim i As Integer = 0
            For i = 0 To Me.List.Count - 1
                If Me.Items(i).ID = intID Then
                    ItemByID = Items(i)
                    Exit For
                End If
            Next

        End Get
    End Property

End Class


''' <summary>
''' Element tablicy typ służekności/użytkowania
''' </summary>
''' <remarks></remarks>
Friend Class clsKalkulatorSiDUlgaTyp

    ''' <summary>
    ''' These values serve as the ID stored in each element and looked up by ItemByID.
    ''' </summary>
    Friend Enum enuSiDUlgaTyp As Integer
        SLUZEBNOSC = 1
        UZYTKOWANIE = 2
    End Enum

    ''' <summary>
    ''' ReadOnly fields, assignable only in the constructor.
    ''' </summary>
    Friend ReadOnly ID As Integer = 0

    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' Tworzy nowy element tablicy ulga/typ
    ''' </summary>
    ''' <param name="intID"></param>
    ''' <param name="strNazwa"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        Me.ID = intID
        Me.Nazwa = strNazwa
    End Sub

End Class


''' <summary>
''' Zawiera dane grupy świadczeniobiorcy
''' </summary>
''' <remarks></remarks>
Friend Class clsKalkulatorSiDSwiadczeniaGrupy
    Inherits CollectionBase

    ''' <summary>
    ''' One entry per enuSiDGrupaWiekowa value, in ascending age order. The third argument is
    ''' decMnoznik, which falls from 22 to 0. The literal 7.5 is a Double and is converted to
    ''' Decimal when passed.
    ''' </summary>
    Public Sub New()
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.DO_LAT_15, "< 15", 22))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ15_DO25, "15-25", 21))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ25_DO35, "25-35", 20))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ35_DO45, "35-45", 18))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ45_DO55, "45-55", 15))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ55_DO65, "55-65", 11))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ65_DO75, "65-75", 7.5))
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ75_DO80, "75-80", 5))

        ' The oldest group has multiplier 0, so any product with it is 0.
        Me.Add(New clsKalkulatorSiDSwiadczeniaGrupa(clsKalkulatorSiDSwiadczeniaGrupa.enuSiDGrupaWiekowa.POWYZEJ80, ">80", 0))
    End Sub

    Friend Function Add(ByVal Item As clsKalkulatorSiDSwiadczeniaGrupa) As Integer
        Add = Me.List.Add(Item)
    End Function

    Default Friend ReadOnly Property Items(ByVal Index As Integer) As clsKalkulatorSiDSwiadczeniaGrupa
        Get
            Items = Me.List.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Zwraca element tablicy, który ma zadany ID
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>clsKalkulatorSiDSwiadczeniaGrupa</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property [ItemByID](ByVal intID As Integer) As clsKalkulatorSiDSwiadczeniaGrupa
        Get
            ' Same lookup as for relief types: first match by ID, or Nothing.
            ItemByID = Nothing

            Dim i As Integer = 0
            For i = 0 To Me.List.Count - 1
                If Me.Items(i).ID = intID Then
                    ItemByID = Items(i)
                    Exit For
                End If
            Next

        End Get
    End Property

End Class

''' <summary>
''' Element tablicy grupy świadczeniobiorcy
''' </summary>
''' <remarks></remarks>
Friend Class clsKalkulatorSiDSwiadczeniaGrupa

    ''' <summary>
    ''' IDs 1 to 9 follow the same order in which the constructor adds the groups.
    ''' </summary>
    Friend Enum enuSiDGrupaWiekowa As Integer
        DO_LAT_15 = 1
        POWYZEJ15_DO25 = 2
        POWYZEJ25_DO35 = 3
        POWYZEJ35_DO45 = 4
        POWYZEJ45_DO55 = 5
        POWYZEJ55_DO65 = 6
        POWYZEJ65_DO75 = 7
        POWYZEJ75_DO80 = 8
        POWYZEJ80 = 9
    End Enum

    Friend ReadOnly ID As Integer = 0

    Friend ReadOnly Nazwa As String = ""

    ''' <summary>
    ''' Multiplier fixed per group at construction.
    ''' </summary>
    Friend ReadOnly decMnoznik As Decimal = 0

    ''' <summary>
    ''' Tworzy nową grupę
    ''' </summary>
    ''' <param name="intID"></param>
    ''' <param name="strNazwa"></param>
    ''' <param name="decMnoznik"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String, ByVal decMnoznik As Decimal)
        Me.ID = intID
        Me.Nazwa = strNazwa
        Me.decMnoznik = decMnoznik
    End Sub

End Class

''' <summary>
''' Zawiera przedziały i stawki taksy notarialnej
''' </summary>
''' <remarks></remarks>
Friend Class clsStawkiTaksyNotarialnej
    Inherits CollectionBase

    ''' <summary>
    ''' Seven contiguous bands. The arguments are lower bound, upper bound, aapStawkaMax and
    ''' aapProcOdNadwyzki as a fraction. The first band has a percentage of 0.
    ''' </summary>
    Public Sub New()
        Me.Add(New clsStawkaTaksyNotarialnej(0, 3000, 100, 0))
        Me.Add(New clsStawkaTaksyNotarialnej(3000, 10000, 100, 0.03))
        Me.Add(New clsStawkaTaksyNotarialnej(10000, 30000, 310, 0.02))
        Me.Add(New clsStawkaTaksyNotarialnej(30000, 60000, 710, 0.01))
        Me.Add(New clsStawkaTaksyNotarialnej(60000, 1000000, 1010, 0.004))
        Me.Add(New clsStawkaTaksyNotarialnej(1000000, 2000000, 4770, 0.002))
        ' An amount above this band's upper bound matches no band, so aapItemByKwota returns
        ' Nothing for it.
        Me.Add(New clsStawkaTaksyNotarialnej(2000000, 79228162514264337593543950334D, 6770, 0.0025))
    End Sub
    Friend Function Add(ByVal Item As clsStawkaTaksyNotarialnej) As Integer
        Add = Me.List.Add(Item)
    End Function

    Default Friend ReadOnly Property [aapItem](ByVal Index As Integer) As clsStawkaTaksyNotarialnej
        Get
            [aapItem] = Me.List.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Same rule as the tax band lookup: lower bound exclusive, upper bound inclusive, first match
    ''' wins. 3000 falls in the first band, 3000.01 in the second, and 0 or less returns Nothing.
    ''' </summary>
    Friend ReadOnly Property [aapItemByKwota](ByVal decKwota As Decimal) As clsStawkaTaksyNotarialnej
        Get
            [aapItemByKwota] = Nothing

            Dim intIndex As Integer = 0
            Dim intFoundIndex As Integer = -1
            While intIndex < Me.List.Count AndAlso intFoundIndex = -1
                If decKwota > Me.aapItem(intIndex).aapDolnaGranica AndAlso decKwota <= Me.aapItem(intIndex).aapGornaGranica Then
                    intFoundIndex = intIndex
                End If
                intIndex += 1
            End While
            ' Equivalent to the <> -1 test used in the other lookups, since the index is either -1
            ' or a valid position.
            If intFoundIndex >= 0 Then
                [aapItemByKwota] = Me.aapItem(intFoundIndex)
            End If

        End Get
    End Property
End Class


''' <summary>
''' Element tablicy stawka taksy
''' </summary>
''' <remarks></remarks>
Friend Class clsStawkaTaksyNotarialnej

    ''' <summary>
    ''' Public mutable fields, so any holder of a band can change its bounds, and later lookups will
    ''' see the change.
    ''' </summary>
    Friend aapDolnaGranica As Decimal = 0
    Friend aapGornaGranica As Decimal = 0

    Friend aapStawkaMax As Decimal = 0
    Friend aapProcOdNadwyzki As Decimal = 0

    ''' <summary>
    ''' Tworzy grupę przedziału
    ''' </summary>
    ''' <param name="decDolnaGranica"></param>
    ''' <param name="decGornaGranica"></param>
    ''' <param name="decStawkaMax"></param>
    ''' <param name="decProcentOdNadwyzki"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal decDolnaGranica As Decimal, ByVal decGornaGranica As Decimal, ByVal decStawkaMax As Decimal, ByVal decProcentOdNadwyzki As Decimal)
        Me.aapDolnaGranica = decDolnaGranica
        Me.aapGornaGranica = decGornaGranica
        Me.aapStawkaMax = decStawkaMax
        Me.aapProcOdNadwyzki = decProcentOdNadwyzki
    End Sub
End Class
