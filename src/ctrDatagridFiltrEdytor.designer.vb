<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatagridFiltrEdytor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.txtFiltr = New System.Windows.Forms.TextBox()
        Me.cbtOK = New System.Windows.Forms.Button()
        Me.cbtClear = New System.Windows.Forms.Button()
        Me.cbtAnuluj = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtFiltr
        '
        Me.txtFiltr.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFiltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFiltr.Location = New System.Drawing.Point(5, 5)
        Me.txtFiltr.Name = "txtFiltr"
        Me.txtFiltr.Size = New System.Drawing.Size(300, 23)
        Me.txtFiltr.TabIndex = 0
        '
        'cbtOK
        '
        Me.cbtOK.Location = New System.Drawing.Point(234, 42)
        Me.cbtOK.Name = "cbtOK"
        Me.cbtOK.Size = New System.Drawing.Size(64, 23)
        Me.cbtOK.TabIndex = 1
        Me.cbtOK.Text = "OK"
        Me.cbtOK.UseVisualStyleBackColor = True
        '
        'cbtClear
        '
        Me.cbtClear.Location = New System.Drawing.Point(164, 42)
        Me.cbtClear.Name = "cbtClear"
        Me.cbtClear.Size = New System.Drawing.Size(64, 23)
        Me.cbtClear.TabIndex = 2
        Me.cbtClear.Text = "Wyczyść"
        Me.cbtClear.UseVisualStyleBackColor = True
        '
        'cbtAnuluj
        '
        Me.cbtAnuluj.Location = New System.Drawing.Point(78, 42)
        Me.cbtAnuluj.Name = "cbtAnuluj"
        Me.cbtAnuluj.Size = New System.Drawing.Size(64, 23)
        Me.cbtAnuluj.TabIndex = 3
        Me.cbtAnuluj.Text = "Anuluj"
        Me.cbtAnuluj.UseVisualStyleBackColor = True
        '
        'ctrDatagridFiltrEdytor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 71)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbtAnuluj)
        Me.Controls.Add(Me.cbtClear)
        Me.Controls.Add(Me.cbtOK)
        Me.Controls.Add(Me.txtFiltr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ctrDatagridFiltrEdytor"
        Me.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFiltr As System.Windows.Forms.TextBox
    Friend WithEvents cbtOK As System.Windows.Forms.Button
    Friend WithEvents cbtClear As System.Windows.Forms.Button
    Friend WithEvents cbtAnuluj As System.Windows.Forms.Button
End Class
