''' <summary>
''' Turns on double buffering at load to reduce flicker when the control repaints.
''' </summary>
Public Class ctrGraphics

    Private Sub ctrGraphics_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoubleBuffered = True

    End Sub
End Class
