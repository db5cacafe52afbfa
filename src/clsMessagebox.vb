' Shows a standard Windows Forms message box: the program's own button choice is translated into
' MessageBoxButtons, and the non-empty text parts are joined into one message. The dialog result
' goes back to the caller unchanged.
Option Strict On
Option Explicit On

Public Class ctrMessageBox
    ' Ekstrakcja enumerata z klasy wyświetlającej komunikaty
    Public Enum enuPrzyciski
        ''' <summary>
        ''' Brak has no matching case in aafShowMessage, so it shows an OK button.
        ''' </summary>
        Brak = -1
        Ok = 0
        OkAnuluj = 1
        PrzerwijPonowprobeIgnoruj = 2
        TakNieAnuluj = 3
        TakNie = 4
        PonowprobeAnuluj = 5
    End Enum


End Class

Friend Class clsMessagebox

#Region "Methods"

    Public Shared Function aafShowMessage(ByVal strNaglowek As String, ByVal strTresc As String, ByVal strUwagi As String, ByVal Button As ctrMessageBox.enuPrzyciski, ByVal Icon As MessageBoxIcon, Optional ByVal Priorytet As enuPriorytet = enuPriorytet.BRAK) As System.Windows.Forms.DialogResult

        Dim dtrResult As DialogResult = DialogResult.None

        Try

            ' OK is the default and covers Brak and any value the Select Case does not list.
            Dim MessageBoxButtons As System.Windows.Forms.MessageBoxButtons = MessageBoxButtons.OK

            Select Case Button
                Case ctrMessageBox.enuPrzyciski.Ok
                    MessageBoxButtons = MessageBoxButtons.OK
                Case ctrMessageBox.enuPrzyciski.OkAnuluj
                    MessageBoxButtons = MessageBoxButtons.OKCancel
                Case ctrMessageBox.enuPrzyciski.PonowprobeAnuluj
                    MessageBoxButtons = MessageBoxButtons.RetryCancel
                Case ctrMessageBox.enuPrzyciski.PrzerwijPonowprobeIgnoruj
                    MessageBoxButtons = MessageBoxButtons.AbortRetryIgnore
                Case ctrMessageBox.enuPrzyciski.TakNie
                    MessageBoxButtons = MessageBoxButtons.YesNo
                Case ctrMessageBox.enuPrzyciski.TakNieAnuluj
                    MessageBoxButtons = MessageBoxButtons.YesNoCancel
            End Select

            ' The header, the body and the remarks that are given are shown one under another.
            Dim strKomunikat As String = String.Join(vbNewLine & vbNewLine, New String() {strNaglowek, strTresc, strUwagi}.Where(Function(s) s <> ""))
            ' Empty parts are skipped, so a body with remarks and no header shows two paragraphs;
            ' the caption is the same fixed text on every call.
            dtrResult = System.Windows.Forms.MessageBox.Show(strKomunikat, "QuaviRel", MessageBoxButtons, Icon)

            Return dtrResult

        Catch ex As Exception
            ' A failure is rethrown with the same message, and the original exception is kept as
            ' InnerException.
            Throw New Exception(ex.Message, ex)
        End Try


    End Function

#End Region '  Methods

End Class
