Partial Class frmEdytorTekstowParametry
    Inherits System.Windows.Forms.Form

End Class
