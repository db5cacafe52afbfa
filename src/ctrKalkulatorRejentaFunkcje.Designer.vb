<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorRejentaFunkcje
    Inherits ctrToolbarPanelBase

    'Component overrides dispose to clean up the component list.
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
        Me.cmbSkladnik = New PelbeTor.ctrComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmbSkladnik
        '
        Me.cmbSkladnik.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSkladnik.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSkladnik.DropDownHeight = 300
        Me.cmbSkladnik.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSkladnik.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbSkladnik.FormattingEnabled = True
        Me.cmbSkladnik.IntegralHeight = False
        Me.cmbSkladnik.Location = New System.Drawing.Point(3, 32)
        Me.cmbSkladnik.Name = "cmbSkladnik"
        Me.cmbSkladnik.Size = New System.Drawing.Size(154, 21)
        Me.cmbSkladnik.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "WYBIERZ SKŁADNIK:"
        '
        'ctrKalkulatorRejentaFunkcje
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbSkladnik)
        Me.Name = "ctrKalkulatorRejentaFunkcje"
        Me.Size = New System.Drawing.Size(160, 69)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbSkladnik As PelbeTor.ctrComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
