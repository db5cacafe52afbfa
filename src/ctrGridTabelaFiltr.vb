''' <summary>
''' Small transparent bar, always forced back to 96 by 16 pixels, that passes its controls on to the
''' filter object in aapDane: the clear button clears the filter, OK runs it, and the checkbox sets
''' its visibility. aapDane must be assigned before any of these controls is used, because the
''' handlers call it without a check.
''' </summary>
Public Class ctrGridTabelaFiltr

    Sub New()
        InitializeComponent()
    End Sub

    Friend Property aapDane As clsGridTabelaFiltr
        Get
            Return _aapDane
        End Get
        Set(ByVal value As clsGridTabelaFiltr)
            _aapDane = value
        End Set
    End Property

    Private WithEvents _aapDane As clsGridTabelaFiltr = Nothing

    Private Sub ctrDataGridFiltr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Standardowe.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.FixedWidth, True)
        Me.SetStyle(ControlStyles.FixedHeight, True)
        Me.BackColor = Color.Transparent

    End Sub

    Private Sub ctrDataGridFiltr_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Me.Width = 96
        Me.Height = 16
    End Sub

    Private Sub cbtFiltrClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtFiltrClear.Click
        aapDane.aafClear()
    End Sub

    Private Sub cbtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtOK.Click
        aapDane.aafWykonaj()
    End Sub

    Private Sub chkFiltr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFiltr.CheckedChanged
        aapDane.aapVisible = chkFiltr.Checked
    End Sub

End Class
