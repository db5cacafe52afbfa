''' <summary>
''' Moduł operacji na strukturach numeru rachunku bankowego
''' </summary>
Friend Class clsBankKonta

#Region "Funkcje prywatne"
  ''' <summary>
  '''   Funkcja sprawdza poprawność przekazanego numeru rachunku bankowego.
  ''' </summary>
  ''' <param name="strNumer">Para string: podany numer</param>
  ''' <param name="ShowMessageValid">Czy pokazywać komunikat o poprawności numeru</param>
  ''' <param name="ShowMessageInvalid">Czy pokazywać komunikat o niepoprawności numeru</param>
  ''' <remarks>
  '''   Zwraca parę boolean: czy podany numer jest poprawny
  ''' </remarks>
  Friend Shared Function aafIsValidNumber(ByVal strNumer As String, ByVal ShowMessageValid As Boolean, ByVal ShowMessageInvalid As Boolean) As Boolean

    '---------- Przekazywanie parametrów ----------
    Dim blnOK As Boolean = False
    Dim strKomunikat As String

    ' The 26-character minimum is checked on the raw text, before spaces and hyphens are removed.
    ' Nothing or shorter input returns False without further checks.
    If (Not (IsNothing(strNumer))) AndAlso (strNumer.Length >= 26) Then

      '---------- Zmiana łańcucha ----------
      Dim strNumerZmiana As String = strNumer.Trim
      strNumerZmiana = strNumerZmiana.Replace(" ", "")
      strNumerZmiana = strNumerZmiana.Replace("-", "")
      ' A leading two-character prefix that is not numeric is dropped, so the same 26 digits
      ' remain whether or not a prefix was typed.
      If Not (IsNumeric(strNumerZmiana.Substring(0, 2))) Then strNumerZmiana = strNumerZmiana.Substring(2)

      '---------- Czy długość numeru się zgadza? ----------
      If strNumerZmiana.Trim.Length = 26 AndAlso System.Text.RegularExpressions.Regex.IsMatch(strNumerZmiana.Trim, "\A[0-9]{26}\z") Then

        '---------- Tabela wag do kontroli liczby ----------
        Dim intWagi() As Integer
        ' ReDim with 33 gives 34 weights. A 26-digit number plus the four appended digits uses
        ' only the first 30.
        ReDim intWagi(33)
        intWagi(0) = 1 : intWagi(1) = 10 : intWagi(2) = 3 : intWagi(3) = 30
        intWagi(4) = 9 : intWagi(5) = 90 : intWagi(6) = 27 : intWagi(7) = 76
        intWagi(8) = 81 : intWagi(9) = 34 : intWagi(10) = 49 : intWagi(11) = 5
        intWagi(12) = 50 : intWagi(13) = 15 : intWagi(14) = 53 : intWagi(15) = 45
        intWagi(16) = 62 : intWagi(17) = 38 : intWagi(18) = 89 : intWagi(19) = 17
        intWagi(20) = 73 : intWagi(21) = 51 : intWagi(22) = 25 : intWagi(23) = 56
        intWagi(24) = 75 : intWagi(25) = 71 : intWagi(26) = 31 : intWagi(27) = 19
        intWagi(28) = 93 : intWagi(29) = 57 : intWagi(30) = 85 : intWagi(31) = 74
        intWagi(32) = 61 : intWagi(33) = 28

        '---------- Numer kontrolny ----------
        '***************************************************
        'Weryfikacja numeru kontrolnego rachunku bankowego.
        'Na podstawie najnowszej wersji 'Standardu zarządzania rachunkami bankowymi'
        '(Załącznik nr 7 do Uchwały Nr 3/2005 Zarządu Krajowej Izby Rozliczeniowej
        'Spółki Akcyjnej z dnia 28 stycznia 2005 r.)
        'Ostatnia zmiana: 30 czerwca 2005.
        '***************************************************

        '---------- Zmienne ----------
        Dim strNRB As String = ""
        Dim i As Integer = 0
        Dim SUM As Integer
        Dim strNRBOdwrocony As String = ""
        SUM = 0

        '---------- Sumowanie liczb ----------
        strNRB = strNumerZmiana.Trim
        ' Example: 26 digits plus "2521" gives 30 characters. The first two are then moved to the
        ' end, and the string is reversed before weighting.
        strNRB = strNRB & "2521"

        strNRB = Microsoft.VisualBasic.Right(strNRB, Microsoft.VisualBasic.Len(strNRB) - 2) & Microsoft.VisualBasic.Left(strNRB, 2)
        i = Microsoft.VisualBasic.Len(strNRB)
        Do While i >= 1
            strNRBOdwrocony = strNRBOdwrocony & Microsoft.VisualBasic.Mid(strNRB, i, 1)
            i -= 1
        Loop
        For i = 1 To Microsoft.VisualBasic.Len(strNRBOdwrocony)
            ' The highest possible sum is 30 × 9 × 93 = 25110, well inside Integer.
            SUM = SUM + CInt(Microsoft.VisualBasic.Mid(strNRBOdwrocony, i, 1)) * intWagi(i - 1)
        Next i

        SUM = SUM Mod (97)
        ' Only a remainder of 1 after division by 97 counts as valid.
        If SUM = 1 Then blnOK = True

      End If
    End If

    '---------- Wyświetlanie informacji ----------
    strKomunikat = "Podany numer konta bankowego jest " & IIf(blnOK, "POPRAWNY", "NIEPOPRAWNY") & " !!!"
    If blnOK Then
      ' The message is shown only when asked for; the return value is the same either way.
      If ShowMessageValid Then clsMessagebox.aafShowMessage(strKomunikat, "", "", ctrMessageBox.enuPrzyciski.[Ok], MessageBoxIcon.Information, enuPriorytet.BRAK)
    Else
      If ShowMessageInvalid Then clsMessagebox.aafShowMessage(strKomunikat, "", "", ctrMessageBox.enuPrzyciski.[Ok], MessageBoxIcon.Warning, enuPriorytet.BRAK)
    End If

    '---------- Porządki ----------
    strKomunikat = Nothing

    '---------- Zwrot parametrów ----------
    Return blnOK

  End Function

#End Region
#Region "Funkcje publiczne"
#End Region

End Class 'clsBankKonta
