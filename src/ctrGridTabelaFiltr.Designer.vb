<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGridTabelaFiltr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGridTabelaFiltr))
        Me.cbtFiltrClear = New System.Windows.Forms.Button
        Me.chkFiltr = New System.Windows.Forms.CheckBox
        Me.cbtOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cbtFiltrClear
        '
        Me.cbtFiltrClear.BackColor = System.Drawing.Color.Transparent
        Me.cbtFiltrClear.FlatAppearance.BorderSize = 0
        Me.cbtFiltrClear.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.cbtFiltrClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.cbtFiltrClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbtFiltrClear.Image = CType(resources.GetObject("cbtFiltrClear.Image"), System.Drawing.Image)
        Me.cbtFiltrClear.Location = New System.Drawing.Point(53, 0)
        Me.cbtFiltrClear.Margin = New System.Windows.Forms.Padding(0)
        Me.cbtFiltrClear.Name = "cbtFiltrClear"
        Me.cbtFiltrClear.Size = New System.Drawing.Size(16, 16)
        Me.cbtFiltrClear.TabIndex = 5
        Me.cbtFiltrClear.UseVisualStyleBackColor = False
        '
        'chkFiltr
        '
        Me.chkFiltr.AutoSize = True
        Me.chkFiltr.BackColor = System.Drawing.Color.Transparent
        Me.chkFiltr.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFiltr.Location = New System.Drawing.Point(0, 0)
        Me.chkFiltr.Name = "chkFiltr"
        Me.chkFiltr.Size = New System.Drawing.Size(45, 17)
        Me.chkFiltr.TabIndex = 4
        Me.chkFiltr.Text = "Filtr:"
        Me.chkFiltr.UseVisualStyleBackColor = False
        '
        'cbtOK
        '
        Me.cbtOK.BackColor = System.Drawing.Color.Transparent
        Me.cbtOK.FlatAppearance.BorderSize = 0
        Me.cbtOK.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.cbtOK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.cbtOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbtOK.Image = CType(resources.GetObject("cbtOK.Image"), System.Drawing.Image)
        Me.cbtOK.Location = New System.Drawing.Point(72, 0)
        Me.cbtOK.Margin = New System.Windows.Forms.Padding(0)
        Me.cbtOK.Name = "cbtOK"
        Me.cbtOK.Size = New System.Drawing.Size(16, 16)
        Me.cbtOK.TabIndex = 6
        Me.cbtOK.UseVisualStyleBackColor = False
        '
        'ctrDataGridFiltr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cbtOK)
        Me.Controls.Add(Me.cbtFiltrClear)
        Me.Controls.Add(Me.chkFiltr)
        Me.Name = "ctrDataGridFiltr"
        Me.Size = New System.Drawing.Size(96, 16)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cbtFiltrClear As System.Windows.Forms.Button
    Private WithEvents chkFiltr As System.Windows.Forms.CheckBox
    Private WithEvents cbtOK As System.Windows.Forms.Button

End Class
