''' <summary>
''' Moduł funkcji diagnostycznych
''' </summary>
Friend Class clsDiagnostyka

  ''' <summary>
  '''   Poziom zgłaszanego błędu (numer błędu w aafBlad)
  ''' </summary>
  Friend Enum enuPoziom As Integer
    Blad = 3
  End Enum

  ''' <summary>
  '''   Konstruktor klasy
  ''' </summary>
  Friend Sub New()
  End Sub

  ''' <summary>
  ''' Funkcja zgłaszania błędów aplikacji.
  ''' </summary>
  ''' <param name="strBladOpis">Para string: numer komunikatu deklarowanego aplikacyjnie</param>
  ''' <param name="strModule">Para string: nazwa modułu</param>
  ''' <param name="strProc">Para string: nazwa funkcji w ramach modułu</param>
  ''' <remarks>
  ''' Domyślnie w tym miejscu jest wywoływane MessageBox z opisem błędu aplikacji.
  ''' </remarks>
  ''' <history>
  ''' 	 17.02.2004	Created
  ''' </history>
  Friend Sub aafBlad(ByVal strBladOpis As String, ByVal intNumer As Integer, ByVal strModule As String, ByVal strProc As String)

    '---------- Opis błędu ----------
    Beep()

    '---------- Komunikat o błędzie ----------
    MessageBox.Show(strBladOpis, "Wystąpił błąd aplikacji", MessageBoxButtons.OK, MessageBoxIcon.Error)

  End Sub

  ''' <summary>
  ''' Funkcja zgłaszania błędów aplikacji - dla wyjątków.
  ''' </summary>
  ''' <param name="exBlad">Para Exception: błąd wyjątku</param>
  ''' <param name="strModule">Para string: nazwa modułu</param>
  ''' <param name="strProc">Para string: nazwa funkcji w ramach modułu</param>
  ''' <remarks>
  ''' Domyślnie w tym miejscu jest wywoływane MessageBox z opisem błędu aplikacji.
  ''' </remarks>
  ''' <history>
  ''' 	 17.02.2004	Created
  ''' </history>
  Friend Sub aafBlad(ByVal exBlad As Exception, Optional ByVal intNumer As Integer = 0, Optional ByVal strModule As String = "", Optional ByVal strProc As String = "")

    '---------- Opis błędu ----------
    Beep()

    '---------- Komunikat o błędzie ----------
    MessageBox.Show(exBlad.Message, "Wystąpił błąd aplikacji", MessageBoxButtons.OK, MessageBoxIcon.Error)

  End Sub

End Class

''' <summary>
'''   Typ błędu (numer błędu w aafBlad)
''' </summary>
Friend Enum enuDiagnostykaBladTyp As Integer
  Undefined = 0
End Enum

''' <summary>
'''   Poziom błędu (numer błędu w aafBlad)
''' </summary>
Friend Enum enuBladPoziom As Integer
  Bd_Aplikacji = 3
End Enum
