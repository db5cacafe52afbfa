<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGridTabela
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.scr1Wiersz = New System.Windows.Forms.VScrollBar
        Me.scr1Kolumna = New System.Windows.Forms.HScrollBar
        Me.ctrDataGridFiltr = New PelbeTor.ctrGridTabelaFiltr
        Me.SuspendLayout()
        '
        'scr1Wiersz
        '
        Me.scr1Wiersz.LargeChange = 1
        Me.scr1Wiersz.Location = New System.Drawing.Point(545, 0)
        Me.scr1Wiersz.Name = "scr1Wiersz"
        Me.scr1Wiersz.Size = New System.Drawing.Size(17, 150)
        Me.scr1Wiersz.TabIndex = 0
        Me.scr1Wiersz.Visible = False
        '
        'scr1Kolumna
        '
        Me.scr1Kolumna.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.scr1Kolumna.LargeChange = 1
        Me.scr1Kolumna.Location = New System.Drawing.Point(0, 133)
        Me.scr1Kolumna.Name = "scr1Kolumna"
        Me.scr1Kolumna.Size = New System.Drawing.Size(562, 17)
        Me.scr1Kolumna.TabIndex = 1
        Me.scr1Kolumna.Visible = False
        '
        'ctrDataGridFiltr
        '
        Me.ctrDataGridFiltr.BackColor = System.Drawing.Color.Transparent
        Me.ctrDataGridFiltr.Location = New System.Drawing.Point(3, 4)
        Me.ctrDataGridFiltr.Name = "ctrDataGridFiltr"
        Me.ctrDataGridFiltr.Size = New System.Drawing.Size(96, 16)
        Me.ctrDataGridFiltr.TabIndex = 10
        '
        'ctrGridTabela
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.Controls.Add(Me.ctrDataGridFiltr)
        Me.Controls.Add(Me.scr1Kolumna)
        Me.Controls.Add(Me.scr1Wiersz)
        Me.DoubleBuffered = True
        Me.Name = "ctrGridTabela"
        Me.Size = New System.Drawing.Size(562, 150)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scr1Wiersz As System.Windows.Forms.VScrollBar
    Friend WithEvents scr1Kolumna As System.Windows.Forms.HScrollBar
    Friend WithEvents ctrDataGridFiltr As ctrGridTabelaFiltr

End Class
