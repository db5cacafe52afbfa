''' <summary>
''' Provides the VAT rates offered for selection, each entry holding a numeric ID and its display
''' text. The constructor used picks one of three fixed sets: the current rates, the rates in force
''' before the change date, or both combined. Every set runs from the highest rate to the lowest,
''' with "zw" and "np" last. Entries are found by position or by ID. A shared helper turns rate text
''' into its ID, and aafGetMaxStawka reports the highest numeric rate in the loaded set.
''' </summary>
Public Class clsStawkiVat
    Inherits CollectionBase

    Private Enum enuTyp
        BIEZACE = 0
        HISTORYCZNE = 1
        WSZYSTKIE = 2
    End Enum
    ''' <summary>
    ''' Only the year of this constant is used when choosing a set.
    ''' </summary>
    Private Const IDS_DataZmStawek As Date = #1/1/2011#

    Public Sub New()
        Me.aafSetCollection(enuTyp.BIEZACE)
    End Sub
    Public Sub New(ByVal dtData As DateTime)
        ' Compares years only, so any day in the year before the constant's year gives the older
        ' set, and any day from that year onward gives the current one.
        If dtData.Year >= IDS_DataZmStawek.Year Then
            Me.aafSetCollection(enuTyp.BIEZACE)
        Else
            Me.aafSetCollection(enuTyp.HISTORYCZNE)
        End If
    End Sub
    Public Sub New(ByVal blnWszystkieStawki As Boolean)
        If blnWszystkieStawki = True Then
            Me.aafSetCollection(enuTyp.WSZYSTKIE)
        Else
            Me.aafSetCollection(enuTyp.BIEZACE)
        End If
    End Sub
    Private Sub aafSetCollection(ByVal StawkiTyp As enuTyp)
        Select Case StawkiTyp
            Case enuTyp.BIEZACE
                Me.Add(New clsStawkaVat(23, "23"))
                Me.Add(New clsStawkaVat(8, "8"))
                Me.Add(New clsStawkaVat(5, "5"))
                Me.Add(New clsStawkaVat(0, "0"))
                ' The non-numeric rates get negative IDs, so they never clash with a percentage
                ' and never win in aafGetMaxStawka.
                Me.Add(New clsStawkaVat(-1, "zw"))
                Me.Add(New clsStawkaVat(-2, "np"))
            Case enuTyp.HISTORYCZNE
                Me.Add(New clsStawkaVat(22, "22"))
                Me.Add(New clsStawkaVat(7, "7"))
                Me.Add(New clsStawkaVat(0, "0"))
                Me.Add(New clsStawkaVat(-1, "zw"))
                Me.Add(New clsStawkaVat(-2, "np"))
            Case enuTyp.WSZYSTKIE
                Me.Add(New clsStawkaVat(23, "23"))
                Me.Add(New clsStawkaVat(22, "22"))
                Me.Add(New clsStawkaVat(8, "8"))
                Me.Add(New clsStawkaVat(7, "7"))
                Me.Add(New clsStawkaVat(5, "5"))
                Me.Add(New clsStawkaVat(0, "0"))
                Me.Add(New clsStawkaVat(-1, "zw"))
                Me.Add(New clsStawkaVat(-2, "np"))
        End Select
    End Sub
    Friend Function Add(ByVal Item As clsStawkaVat) As Integer
        Return List.Add(Item)
    End Function
    Default Friend ReadOnly Property Items(ByVal Index As Integer) As clsStawkaVat
        Get
            Return DirectCast(Me.List(Index), clsStawkaVat)
        End Get
    End Property
    Friend ReadOnly Property ItemByID(ByVal intID As Integer) As clsStawkaVat
        Get
            Dim intCount As Integer = 0
            Dim objPozycja As clsStawkaVat = Nothing
            For intCount = 0 To Me.List.Count - 1
                If Me.Items(intCount).ID = intID Then
                    objPozycja = Me.Items(intCount)
                    Exit For
                End If
            Next intCount
            Return objPozycja
        End Get
    End Property
    Friend Shared Function aafFromNazwa(ByVal strNazwa As String) As Integer
        Dim intReturn As Integer = 0

        ' Matches without regard to case after trimming, so " zw " gives -1 and "8" gives 8, while
        ' text such as "23%" throws. Rates from both sets are accepted whichever set this
        ' collection holds.
        Select Case strNazwa.Trim.ToUpper.Trim
            Case "23", "22", "8", "7", "5", "0"
                intReturn = CInt(strNazwa.Trim)
            Case "ZW"
                intReturn = -1
            Case "NP"
                intReturn = -2
            Case Else
                Throw New Exception("Niepoprawna stawka VAT !!!")
        End Select

        Return intReturn
    End Function
    ''' <summary>
    ''' Starts at 0 and keeps the larger value at each ID, so negative IDs never win and an empty
    ''' list returns 0; the current set gives 23 and the older set gives 22.
    ''' </summary>
    Friend Function aafGetMaxStawka() As Integer
        Dim intReturn As Integer = 0

        Dim intCount As Integer = 0
        Dim intValue As Integer = 0
        For intCount = 0 To Me.List.Count - 1
            intValue = Math.Max(intValue, Me.Items(intCount).ID)
        Next intCount
        intReturn = Math.Max(0, intValue)

        Return intReturn
    End Function

End Class
Friend Class clsStawkaVat
    Friend ReadOnly ID As Integer = 0
    Friend ReadOnly Nazwa As String = ""

    Friend Sub New(ByVal intID As Integer, ByVal strNazwa As String)
        Me.ID = intID
        Me.Nazwa = strNazwa
    End Sub
End Class
