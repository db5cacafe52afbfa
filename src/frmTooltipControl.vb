''' <summary>
''' Borderless, captionless form kept off the taskbar and used as a tooltip surface. Its pink
''' background doubles as the transparency key, so any area painted in that color shows through.
''' Constructor errors are logged by message only.
''' </summary>
Friend Class frmTooltipControl
   Inherits Form

#Region "Procedura inicjująca moduły"
   Public Sub New()
      Try
         Me.DoubleBuffered = True
         Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
         Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
         Me.SetStyle(ControlStyles.Selectable, False)

         Me.BackColor = Color.Pink
         ' Any pixel drawn in exactly this color becomes transparent.
         Me.TransparencyKey = Me.BackColor
         FormBorderStyle = FormBorderStyle.None
         ControlBox = False
         Text = ""
         ShowInTaskbar = False
      Catch exError As Exception
         aapAplikacja.aapDiagnostyka.aafBlad(exError.Message, 0, Me.GetType.Name, "New")
      End Try
   End Sub
#End Region


   '=== Properties =================================================================
   Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
      Get
         ' Returning True lets the form be shown without taking focus from the active window.
         Return True
      End Get
   End Property
End Class
