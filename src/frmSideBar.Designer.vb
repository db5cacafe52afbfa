<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSideBar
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
        Me.picZwinRozwin = New System.Windows.Forms.PictureBox
        Me.picKrn = New System.Windows.Forms.PictureBox
        Me.picZamknij = New System.Windows.Forms.PictureBox
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.picRinWarszawa = New System.Windows.Forms.PictureBox
        Me.picKalkulatorRejenta = New System.Windows.Forms.PictureBox
        Me.picEdytorAktow = New System.Windows.Forms.PictureBox
        CType(Me.picZwinRozwin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKrn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZamknij, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRinWarszawa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKalkulatorRejenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEdytorAktow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picZwinRozwin
        '
        Me.picZwinRozwin.Location = New System.Drawing.Point(4, 5)
        Me.picZwinRozwin.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.picZwinRozwin.Name = "picZwinRozwin"
        Me.picZwinRozwin.Size = New System.Drawing.Size(22, 106)
        Me.picZwinRozwin.TabIndex = 0
        Me.picZwinRozwin.TabStop = False
        '
        'picKrn
        '
        Me.picKrn.Location = New System.Drawing.Point(4, 112)
        Me.picKrn.Name = "picKrn"
        Me.picKrn.Size = New System.Drawing.Size(22, 56)
        Me.picKrn.TabIndex = 1
        Me.picKrn.TabStop = False
        '
        'picZamknij
        '
        Me.picZamknij.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picZamknij.Location = New System.Drawing.Point(4, 695)
        Me.picZamknij.Name = "picZamknij"
        Me.picZamknij.Size = New System.Drawing.Size(22, 21)
        Me.picZamknij.TabIndex = 2
        Me.picZamknij.TabStop = False
        '
        'picLogo
        '
        Me.picLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Location = New System.Drawing.Point(1, 567)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(25, 106)
        Me.picLogo.TabIndex = 4
        Me.picLogo.TabStop = False
        '
        'picRinWarszawa
        '
        Me.picRinWarszawa.Location = New System.Drawing.Point(4, 169)
        Me.picRinWarszawa.Name = "picRinWarszawa"
        Me.picRinWarszawa.Size = New System.Drawing.Size(22, 111)
        Me.picRinWarszawa.TabIndex = 5
        Me.picRinWarszawa.TabStop = False
        '
        'picKalkulatorRejenta
        '
        Me.picKalkulatorRejenta.Location = New System.Drawing.Point(4, 281)
        Me.picKalkulatorRejenta.Name = "picKalkulatorRejenta"
        Me.picKalkulatorRejenta.Size = New System.Drawing.Size(22, 124)
        Me.picKalkulatorRejenta.TabIndex = 6
        Me.picKalkulatorRejenta.TabStop = False
        '
        'picEdytorAktow
        '
        Me.picEdytorAktow.Location = New System.Drawing.Point(4, 406)
        Me.picEdytorAktow.Name = "picEdytorAktow"
        Me.picEdytorAktow.Size = New System.Drawing.Size(22, 100)
        Me.picEdytorAktow.TabIndex = 7
        Me.picEdytorAktow.TabStop = False
        '
        'frmSideBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.sidebar_tekstura
        Me.ClientSize = New System.Drawing.Size(25, 738)
        Me.ControlBox = False
        Me.Controls.Add(Me.picEdytorAktow)
        Me.Controls.Add(Me.picKalkulatorRejenta)
        Me.Controls.Add(Me.picRinWarszawa)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.picZamknij)
        Me.Controls.Add(Me.picKrn)
        Me.Controls.Add(Me.picZwinRozwin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSideBar"
        CType(Me.picZwinRozwin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKrn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZamknij, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRinWarszawa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKalkulatorRejenta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEdytorAktow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picZwinRozwin As System.Windows.Forms.PictureBox
    Friend WithEvents picKrn As System.Windows.Forms.PictureBox
    Friend WithEvents picZamknij As System.Windows.Forms.PictureBox
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picRinWarszawa As System.Windows.Forms.PictureBox
    Friend WithEvents picKalkulatorRejenta As System.Windows.Forms.PictureBox
    Friend WithEvents picEdytorAktow As System.Windows.Forms.PictureBox
End Class
