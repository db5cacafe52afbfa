<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRss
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
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher
        Me.pnlKomunikatBlad = New System.Windows.Forms.Panel
        Me.picObrazekBlad = New System.Windows.Forms.PictureBox
        Me.lblKomunikat = New System.Windows.Forms.Label
        Me.lblNaglowek = New System.Windows.Forms.Label
        Me.cbtNext = New System.Windows.Forms.Button
        Me.cbtPrev = New System.Windows.Forms.Button
        Me.pnlKomunikatBlad.SuspendLayout()
        CType(Me.picObrazekBlad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'pnlKomunikatBlad
        '
        Me.pnlKomunikatBlad.BackColor = System.Drawing.Color.LightCoral
        Me.pnlKomunikatBlad.Controls.Add(Me.picObrazekBlad)
        Me.pnlKomunikatBlad.Controls.Add(Me.lblKomunikat)
        Me.pnlKomunikatBlad.Controls.Add(Me.lblNaglowek)
        Me.pnlKomunikatBlad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlKomunikatBlad.Location = New System.Drawing.Point(0, 0)
        Me.pnlKomunikatBlad.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlKomunikatBlad.Name = "pnlKomunikatBlad"
        Me.pnlKomunikatBlad.Size = New System.Drawing.Size(300, 620)
        Me.pnlKomunikatBlad.TabIndex = 0
        Me.pnlKomunikatBlad.Visible = False
        '
        'picObrazekBlad
        '
        Me.picObrazekBlad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picObrazekBlad.Location = New System.Drawing.Point(58, 104)
        Me.picObrazekBlad.Name = "picObrazekBlad"
        Me.picObrazekBlad.Size = New System.Drawing.Size(199, 160)
        Me.picObrazekBlad.TabIndex = 2
        Me.picObrazekBlad.TabStop = False
        '
        'lblKomunikat
        '
        Me.lblKomunikat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKomunikat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKomunikat.Location = New System.Drawing.Point(38, 279)
        Me.lblKomunikat.Name = "lblKomunikat"
        Me.lblKomunikat.Size = New System.Drawing.Size(228, 112)
        Me.lblKomunikat.TabIndex = 1
        Me.lblKomunikat.Text = "Próba nawiązania połączenia z serwerem wiadomości nie powiodła się. Upewnij się, ż" & _
            "e masz połączenie z siecią Internet, oraz sprawdź ustawienia zapory sieciowej."
        Me.lblKomunikat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNaglowek
        '
        Me.lblNaglowek.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNaglowek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNaglowek.Location = New System.Drawing.Point(54, 24)
        Me.lblNaglowek.Name = "lblNaglowek"
        Me.lblNaglowek.Size = New System.Drawing.Size(203, 58)
        Me.lblNaglowek.TabIndex = 0
        Me.lblNaglowek.Text = "BŁĄD PODCZAS PRÓBY POŁĄCZENIA Z SERWEREM"
        Me.lblNaglowek.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbtNext
        '
        Me.cbtNext.BackColor = System.Drawing.Color.Transparent
        Me.cbtNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbtNext.Enabled = False
        Me.cbtNext.FlatAppearance.BorderSize = 0
        Me.cbtNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbtNext.Image = Global.PelbeTor.My.Resources.Resources.Rss_32_StrzalkaD
        Me.cbtNext.Location = New System.Drawing.Point(203, 30)
        Me.cbtNext.Name = "cbtNext"
        Me.cbtNext.Size = New System.Drawing.Size(38, 38)
        Me.cbtNext.TabIndex = 1
        Me.cbtNext.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cbtNext.UseVisualStyleBackColor = False
        '
        'cbtPrev
        '
        Me.cbtPrev.BackColor = System.Drawing.Color.Transparent
        Me.cbtPrev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbtPrev.Enabled = False
        Me.cbtPrev.FlatAppearance.BorderSize = 0
        Me.cbtPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbtPrev.Image = Global.PelbeTor.My.Resources.Resources.Rss_32_StrzalkaG
        Me.cbtPrev.Location = New System.Drawing.Point(193, 70)
        Me.cbtPrev.Name = "cbtPrev"
        Me.cbtPrev.Size = New System.Drawing.Size(38, 38)
        Me.cbtPrev.TabIndex = 2
        Me.cbtPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cbtPrev.UseVisualStyleBackColor = False
        '
        'ctrRss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cbtPrev)
        Me.Controls.Add(Me.cbtNext)
        Me.Controls.Add(Me.pnlKomunikatBlad)
        Me.Name = "ctrRss"
        Me.Size = New System.Drawing.Size(300, 620)
        Me.pnlKomunikatBlad.ResumeLayout(False)
        CType(Me.picObrazekBlad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DirectorySearcher1 As System.DirectoryServices.DirectorySearcher
    Friend WithEvents pnlKomunikatBlad As System.Windows.Forms.Panel
    Friend WithEvents picObrazekBlad As System.Windows.Forms.PictureBox
    Friend WithEvents lblKomunikat As System.Windows.Forms.Label
    Friend WithEvents lblNaglowek As System.Windows.Forms.Label
    Friend WithEvents cbtNext As System.Windows.Forms.Button
    Friend WithEvents cbtPrev As System.Windows.Forms.Button

End Class
