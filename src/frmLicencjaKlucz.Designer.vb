<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicencjaKlucz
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
        Me.components = New System.ComponentModel.Container
        Me.lblKluczLicencyjny = New System.Windows.Forms.Label
        Me.txtKlucz1 = New System.Windows.Forms.TextBox
        Me.txtKlucz2 = New System.Windows.Forms.TextBox
        Me.txtKlucz3 = New System.Windows.Forms.TextBox
        Me.txtKlucz4 = New System.Windows.Forms.TextBox
        Me.lblKluczMyslnik1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ctrToolbar = New PelbeTor.ctrToolbar
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.SuspendLayout()
        '
        'lblKluczLicencyjny
        '
        Me.lblKluczLicencyjny.AutoSize = True
        Me.lblKluczLicencyjny.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKluczLicencyjny.Location = New System.Drawing.Point(12, 93)
        Me.lblKluczLicencyjny.Name = "lblKluczLicencyjny"
        Me.lblKluczLicencyjny.Size = New System.Drawing.Size(165, 16)
        Me.lblKluczLicencyjny.TabIndex = 1
        Me.lblKluczLicencyjny.Text = "Podaj klucz licencyjny:"
        '
        'txtKlucz1
        '
        Me.txtKlucz1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKlucz1.Location = New System.Drawing.Point(12, 135)
        Me.txtKlucz1.MaxLength = 5
        Me.txtKlucz1.Name = "txtKlucz1"
        Me.txtKlucz1.Size = New System.Drawing.Size(83, 22)
        Me.txtKlucz1.TabIndex = 2
        '
        'txtKlucz2
        '
        Me.txtKlucz2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKlucz2.Location = New System.Drawing.Point(117, 135)
        Me.txtKlucz2.MaxLength = 5
        Me.txtKlucz2.Name = "txtKlucz2"
        Me.txtKlucz2.Size = New System.Drawing.Size(83, 22)
        Me.txtKlucz2.TabIndex = 4
        '
        'txtKlucz3
        '
        Me.txtKlucz3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKlucz3.Location = New System.Drawing.Point(222, 135)
        Me.txtKlucz3.MaxLength = 5
        Me.txtKlucz3.Name = "txtKlucz3"
        Me.txtKlucz3.Size = New System.Drawing.Size(83, 22)
        Me.txtKlucz3.TabIndex = 6
        '
        'txtKlucz4
        '
        Me.txtKlucz4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKlucz4.Location = New System.Drawing.Point(327, 135)
        Me.txtKlucz4.MaxLength = 5
        Me.txtKlucz4.Name = "txtKlucz4"
        Me.txtKlucz4.Size = New System.Drawing.Size(83, 22)
        Me.txtKlucz4.TabIndex = 8
        '
        'lblKluczMyslnik1
        '
        Me.lblKluczMyslnik1.AutoSize = True
        Me.lblKluczMyslnik1.Location = New System.Drawing.Point(101, 140)
        Me.lblKluczMyslnik1.Name = "lblKluczMyslnik1"
        Me.lblKluczMyslnik1.Size = New System.Drawing.Size(10, 13)
        Me.lblKluczMyslnik1.TabIndex = 3
        Me.lblKluczMyslnik1.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(206, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(311, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(10, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "-"
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(424, 70)
        Me.ctrToolbar.TabIndex = 0
        '
        'frmLicencjaKlucz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(424, 184)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblKluczMyslnik1)
        Me.Controls.Add(Me.txtKlucz4)
        Me.Controls.Add(Me.txtKlucz3)
        Me.Controls.Add(Me.txtKlucz2)
        Me.Controls.Add(Me.txtKlucz1)
        Me.Controls.Add(Me.lblKluczLicencyjny)
        Me.Controls.Add(Me.ctrToolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicencjaKlucz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLicencjaKlucz"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctrToolbar As PelbeTor.ctrToolbar
    Friend WithEvents lblKluczLicencyjny As System.Windows.Forms.Label
    Friend WithEvents ctrToolTipNew As PelbeTor.ctrToolTipNew
    Friend WithEvents txtKlucz1 As System.Windows.Forms.TextBox
    Friend WithEvents txtKlucz2 As System.Windows.Forms.TextBox
    Friend WithEvents txtKlucz3 As System.Windows.Forms.TextBox
    Friend WithEvents txtKlucz4 As System.Windows.Forms.TextBox
    Friend WithEvents lblKluczMyslnik1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
