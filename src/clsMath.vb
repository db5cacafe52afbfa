Option Strict On
Option Explicit On

Imports System.Math

Public Class clsMath

#Region "Methods - IsNumeric"

    ' Sprawdza czy obiekt da się przekonwertować za integer.
    ' Zwraca True jeżeli udało się bez błędu, False w przypadku błędu.
    Friend Shared Function aafIsInteger(ByVal strDana As String) As Boolean

        aafIsInteger = False

        Try

            ' tutaj rzuci się błąd jeżeli nie da się przekonwertować
            Dim intI As Int32 = CInt(strDana)

            ' Conversion follows CInt, so a fractional text in the current culture's format
            ' also counts as an integer, while values beyond the Int32 range do not.
            aafIsInteger = True

        Catch obex As Exception
            ' nic
        End Try

    End Function

    ' Sprawdza czy obiekt da się przekonwertować za decimal.
    ' Zwraca True jeżeli udało się bez błędu, False w przypadku błędu.
    Friend Shared Function aafIsDecimal(ByVal strDana As String) As Boolean

        aafIsDecimal = False

        Try

            ' tutaj rzuci się błąd jeżeli nie da się przekonwertować
            Dim decD As Decimal = CDec(strDana)

            aafIsDecimal = True

        Catch obex As Exception
            ' nic
        End Try

    End Function

    Friend Shared Function aafIsLong(ByVal strDana As String) As Boolean

        Dim blnReturn As Boolean = False

        Try

            ' tutaj rzuci się błąd jeżeli nie da się przekonwertować
            Dim intI As Int64 = CLng(strDana)

            blnReturn = True

        Catch obex As Exception
            ' nic
        End Try

        Return blnReturn

    End Function

    Friend Shared Function aafIsBase64(ByVal strWartosc As String) As Boolean

        Dim blnReturn As Boolean = False
        Dim blnIsBase64 As Boolean = False

        Try

            Dim ba As Byte() = Convert.FromBase64String(strWartosc)
            blnIsBase64 = True
        Catch ex As Exception
            blnIsBase64 = False
        End Try

        blnReturn = blnIsBase64

        Return blnReturn

    End Function

#End Region

    ''' <summary>
    ''' Each operand is rounded to intIloscCyfrPoPrzecinku digits before multiplying, and the
    ''' product is rounded again. With 2 digits, 1.234 × 2.006 becomes 1.23 × 2.01 = 2.4723,
    ''' returned as 2.47, whereas the exact product would round to 2.48. Zero or fewer digits
    ''' round to whole numbers.
    ''' </summary>
    Friend Shared Function aafMulCurrency(ByVal decArg1 As Decimal, ByVal decArg2 As Decimal, ByVal intIloscCyfrPoPrzecinku As Int32) As Decimal

        Dim strFormat As String


        strFormat = CStr(IIf(intIloscCyfrPoPrzecinku > 0, "N" & CStr(intIloscCyfrPoPrzecinku), "#0"))


        aafMulCurrency = CDec(Format(Decimal.Multiply(CDec(Format(decArg1, strFormat)), CDec(Format(decArg2, strFormat))), strFormat))

        Return aafMulCurrency

    End Function

    ''' <summary>
    ''' The argument is converted with CInt. Negative minutes raise an exception from
    ''' clsMathCzas.
    ''' </summary>
    Friend Function aafMinuty2GodzinyMinuty(ByVal intMinuty As Object) As clsMathCzas

        Return New clsMathCzas(CInt(intMinuty))

    End Function

End Class

''' <summary>
''' Hours and minutes built either from a minute count, with hours unbounded, or from a clock
''' time limited to 0–23 and 0–59.
''' </summary>
Friend Class clsMathCzas

    Friend ReadOnly aapGodz As Int32 = 0
    Friend ReadOnly aapGodzMin As Int32 = 0

    Friend ReadOnly Property aapMin() As Int32
        Get
            Return aapGodz * 60 + aapGodzMin
        End Get
    End Property

    ' Konstruktor, Inputem jest ilość minut
    Friend Sub New(ByVal intMin As Int32)

        If intMin < 0 Then
            Throw New Exception("Niepoprawna liczba minut !!!")
        End If

        ' 135 minutes give 2 hours and 15 minutes. 1500 give 25 hours, since this constructor
        ' sets no upper limit.
        aapGodz = CInt(intMin \ 60)

        aapGodzMin = intMin - (aapGodz * 60)

    End Sub

    ' Konstruktor, Inputem jest ilość godzin i ilość minut
    Friend Sub New(ByVal intGodz As Int32, ByVal intGodzMin As Int32)

        If intGodz < 0 OrElse _
            intGodz > 23 Or _
            intGodzMin < 0 OrElse _
            intGodzMin > 59 Then

            Throw New Exception("Niepoprawny czas !!!")
        End If

        aapGodz = intGodz
        aapGodzMin = intGodzMin
    End Sub

    ''' <summary>
    ''' Minutes are padded to two digits but hours are not: 5 h 7 min gives "5:07", and 25 h
    ''' gives "25:00".
    ''' </summary>
    Friend Function aafToHHmmString() As String
        Return aapGodz.ToString & ":" & Format(aapGodzMin, "#00").Trim
    End Function

End Class
