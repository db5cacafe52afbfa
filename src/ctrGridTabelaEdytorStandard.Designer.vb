Partial Class ctrGridTabelaEdytorStandard
    Inherits ctrGridTabelaEdytorBase

    Private WithEvents txtPole As System.Windows.Forms.TextBox

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        Me.txtPole = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtPole
        '
        Me.txtPole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPole.Location = New System.Drawing.Point(9, 9)
        Me.txtPole.Margin = New System.Windows.Forms.Padding(0)
        Me.txtPole.Multiline = True
        Me.txtPole.Name = "txtPole"
        Me.txtPole.Size = New System.Drawing.Size(426, 20)
        Me.txtPole.TabIndex = 1
        '
        'ctrGridTabelaEdytorStandard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(482, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPole)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ctrGridTabelaEdytorStandard"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
