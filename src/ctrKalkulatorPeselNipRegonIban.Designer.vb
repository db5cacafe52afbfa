<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorPeselNipRegonIban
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
        Me.components = New System.ComponentModel.Container()
        Me.lblNumer = New System.Windows.Forms.Label()
        Me.gbTypy = New System.Windows.Forms.GroupBox()
        Me.rbIBAN = New System.Windows.Forms.RadioButton()
        Me.rbPESEL = New System.Windows.Forms.RadioButton()
        Me.rbREGON = New System.Windows.Forms.RadioButton()
        Me.rbNIP = New System.Windows.Forms.RadioButton()
        Me.txtNumer = New System.Windows.Forms.TextBox()
        Me.pnlPanel1 = New System.Windows.Forms.Panel()
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.gbTypy.SuspendLayout()
        Me.pnlPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNumer
        '
        Me.lblNumer.AutoSize = True
        Me.lblNumer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNumer.Location = New System.Drawing.Point(3, 53)
        Me.lblNumer.Name = "lblNumer"
        Me.lblNumer.Size = New System.Drawing.Size(79, 24)
        Me.lblNumer.TabIndex = 6
        Me.lblNumer.Text = "Numer:"
        '
        'gbTypy
        '
        Me.gbTypy.Controls.Add(Me.rbIBAN)
        Me.gbTypy.Controls.Add(Me.rbPESEL)
        Me.gbTypy.Controls.Add(Me.rbREGON)
        Me.gbTypy.Controls.Add(Me.rbNIP)
        Me.gbTypy.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbTypy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gbTypy.Location = New System.Drawing.Point(0, 0)
        Me.gbTypy.Name = "gbTypy"
        Me.gbTypy.Size = New System.Drawing.Size(523, 50)
        Me.gbTypy.TabIndex = 5
        Me.gbTypy.TabStop = False
        Me.gbTypy.Text = "Typ numeru"
        '
        'rbIBAN
        '
        Me.rbIBAN.AutoSize = True
        Me.rbIBAN.Location = New System.Drawing.Point(354, 20)
        Me.rbIBAN.Name = "rbIBAN"
        Me.rbIBAN.Size = New System.Drawing.Size(61, 20)
        Me.rbIBAN.TabIndex = 5
        Me.rbIBAN.TabStop = True
        Me.rbIBAN.Text = "IBAN"
        Me.rbIBAN.UseVisualStyleBackColor = True
        '
        'rbPESEL
        '
        Me.rbPESEL.AutoSize = True
        Me.rbPESEL.Location = New System.Drawing.Point(113, 20)
        Me.rbPESEL.Name = "rbPESEL"
        Me.rbPESEL.Size = New System.Drawing.Size(74, 20)
        Me.rbPESEL.TabIndex = 2
        Me.rbPESEL.TabStop = True
        Me.rbPESEL.Text = "PESEL"
        Me.rbPESEL.UseVisualStyleBackColor = True
        '
        'rbREGON
        '
        Me.rbREGON.AutoSize = True
        Me.rbREGON.Location = New System.Drawing.Point(260, 20)
        Me.rbREGON.Name = "rbREGON"
        Me.rbREGON.Size = New System.Drawing.Size(80, 20)
        Me.rbREGON.TabIndex = 4
        Me.rbREGON.TabStop = True
        Me.rbREGON.Text = "REGON"
        Me.rbREGON.UseVisualStyleBackColor = True
        '
        'rbNIP
        '
        Me.rbNIP.AutoSize = True
        Me.rbNIP.Location = New System.Drawing.Point(197, 20)
        Me.rbNIP.Name = "rbNIP"
        Me.rbNIP.Size = New System.Drawing.Size(51, 20)
        Me.rbNIP.TabIndex = 3
        Me.rbNIP.TabStop = True
        Me.rbNIP.Text = "NIP"
        Me.rbNIP.UseVisualStyleBackColor = True
        '
        'txtNumer
        '
        Me.txtNumer.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtNumer.Location = New System.Drawing.Point(16, 80)
        Me.txtNumer.MaxLength = 40
        Me.txtNumer.Name = "txtNumer"
        Me.txtNumer.ShortcutsEnabled = False
        Me.txtNumer.Size = New System.Drawing.Size(495, 44)
        Me.txtNumer.TabIndex = 0
        Me.txtNumer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlPanel1
        '
        Me.pnlPanel1.Controls.Add(Me.txtNumer)
        Me.pnlPanel1.Controls.Add(Me.lblNumer)
        Me.pnlPanel1.Controls.Add(Me.gbTypy)
        Me.pnlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.pnlPanel1.Name = "pnlPanel1"
        Me.pnlPanel1.Size = New System.Drawing.Size(523, 137)
        Me.pnlPanel1.TabIndex = 3
        '
        'ctrKalkulatorPeselNipRegonIban
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlPanel1)
        Me.Name = "ctrKalkulatorPeselNipRegonIban"
        Me.Size = New System.Drawing.Size(523, 137)
        Me.gbTypy.ResumeLayout(False)
        Me.gbTypy.PerformLayout()
        Me.pnlPanel1.ResumeLayout(False)
        Me.pnlPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblNumer As System.Windows.Forms.Label
    Private WithEvents gbTypy As System.Windows.Forms.GroupBox
    Private WithEvents rbIBAN As System.Windows.Forms.RadioButton
    Private WithEvents rbPESEL As System.Windows.Forms.RadioButton
    Private WithEvents rbREGON As System.Windows.Forms.RadioButton
    Private WithEvents rbNIP As System.Windows.Forms.RadioButton
    Private WithEvents txtNumer As System.Windows.Forms.TextBox
    Private WithEvents pnlPanel1 As System.Windows.Forms.Panel
    Friend WithEvents ctrToolTipNew As PelbeTor.ctrToolTipNew
End Class
