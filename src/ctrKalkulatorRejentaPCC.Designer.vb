<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorRejentaPCC
    Inherits ctrKalkulatorRejentaBase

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
        Me.pnlNaglowek = New System.Windows.Forms.Panel
        Me.grpPCC = New PelbeTor.ctrGroupBox2
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.rbProcent2 = New System.Windows.Forms.RadioButton
        Me.chk19zl = New System.Windows.Forms.CheckBox
        Me.rbProcent0 = New System.Windows.Forms.RadioButton
        Me.rbKwota = New System.Windows.Forms.RadioButton
        Me.rbProcent1 = New System.Windows.Forms.RadioButton
        Me.rbSpolka = New System.Windows.Forms.RadioButton
        Me.rbProcentDziesietna = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtPodstawa = New System.Windows.Forms.TextBox
        Me.txtNetto = New System.Windows.Forms.TextBox
        Me.pnlNaglowek.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNaglowek
        '
        Me.pnlNaglowek.Controls.Add(Me.grpPCC)
        Me.pnlNaglowek.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowek.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowek.Name = "pnlNaglowek"
        Me.pnlNaglowek.Size = New System.Drawing.Size(818, 22)
        Me.pnlNaglowek.TabIndex = 0
        '
        'grpPCC
        '
        Me.grpPCC.aapLiniaGrubosc = 1.0!
        Me.grpPCC.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpPCC.aapTekst = "PCC"
        Me.grpPCC.BackColor = System.Drawing.Color.Transparent
        Me.grpPCC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpPCC.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpPCC.Location = New System.Drawing.Point(3, 3)
        Me.grpPCC.Name = "grpPCC"
        Me.grpPCC.Size = New System.Drawing.Size(812, 15)
        Me.grpPCC.TabIndex = 0
        Me.grpPCC.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.rbProcent2)
        Me.pnlMain.Controls.Add(Me.chk19zl)
        Me.pnlMain.Controls.Add(Me.rbProcent0)
        Me.pnlMain.Controls.Add(Me.rbKwota)
        Me.pnlMain.Controls.Add(Me.rbProcent1)
        Me.pnlMain.Controls.Add(Me.rbSpolka)
        Me.pnlMain.Controls.Add(Me.rbProcentDziesietna)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(105, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(414, 72)
        Me.pnlMain.TabIndex = 1
        '
        'rbProcent2
        '
        Me.rbProcent2.AutoSize = True
        Me.rbProcent2.Location = New System.Drawing.Point(61, 15)
        Me.rbProcent2.Name = "rbProcent2"
        Me.rbProcent2.Size = New System.Drawing.Size(39, 17)
        Me.rbProcent2.TabIndex = 1
        Me.rbProcent2.TabStop = True
        Me.rbProcent2.Text = "2%"
        Me.rbProcent2.UseVisualStyleBackColor = True
        '
        'chk19zl
        '
        Me.chk19zl.AutoSize = True
        Me.chk19zl.Location = New System.Drawing.Point(16, 42)
        Me.chk19zl.Name = "chk19zl"
        Me.chk19zl.Size = New System.Drawing.Size(50, 17)
        Me.chk19zl.TabIndex = 6
        Me.chk19zl.Text = "19 zł"
        Me.chk19zl.UseVisualStyleBackColor = True
        '
        'rbProcent0
        '
        Me.rbProcent0.AutoSize = True
        Me.rbProcent0.Location = New System.Drawing.Point(16, 15)
        Me.rbProcent0.Name = "rbProcent0"
        Me.rbProcent0.Size = New System.Drawing.Size(39, 17)
        Me.rbProcent0.TabIndex = 0
        Me.rbProcent0.TabStop = True
        Me.rbProcent0.Text = "0%"
        Me.rbProcent0.UseVisualStyleBackColor = True
        '
        'rbKwota
        '
        Me.rbKwota.AutoSize = True
        Me.rbKwota.Location = New System.Drawing.Point(269, 15)
        Me.rbKwota.Name = "rbKwota"
        Me.rbKwota.Size = New System.Drawing.Size(54, 17)
        Me.rbKwota.TabIndex = 5
        Me.rbKwota.TabStop = True
        Me.rbKwota.Text = "kwota"
        Me.rbKwota.UseVisualStyleBackColor = True
        '
        'rbProcent1
        '
        Me.rbProcent1.AutoSize = True
        Me.rbProcent1.Location = New System.Drawing.Point(106, 15)
        Me.rbProcent1.Name = "rbProcent1"
        Me.rbProcent1.Size = New System.Drawing.Size(39, 17)
        Me.rbProcent1.TabIndex = 2
        Me.rbProcent1.TabStop = True
        Me.rbProcent1.Text = "1%"
        Me.rbProcent1.UseVisualStyleBackColor = True
        '
        'rbSpolka
        '
        Me.rbSpolka.AutoSize = True
        Me.rbSpolka.Location = New System.Drawing.Point(205, 15)
        Me.rbSpolka.Name = "rbSpolka"
        Me.rbSpolka.Size = New System.Drawing.Size(58, 17)
        Me.rbSpolka.TabIndex = 4
        Me.rbSpolka.TabStop = True
        Me.rbSpolka.Text = "spółka"
        Me.rbSpolka.UseVisualStyleBackColor = True
        '
        'rbProcentDziesietna
        '
        Me.rbProcentDziesietna.AutoSize = True
        Me.rbProcentDziesietna.Location = New System.Drawing.Point(151, 15)
        Me.rbProcentDziesietna.Name = "rbProcentDziesietna"
        Me.rbProcentDziesietna.Size = New System.Drawing.Size(48, 17)
        Me.rbProcentDziesietna.TabIndex = 3
        Me.rbProcentDziesietna.TabStop = True
        Me.rbProcentDziesietna.Text = "0.1%"
        Me.rbProcentDziesietna.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 420.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtPodstawa, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlMain, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNetto, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 22)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(818, 80)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtPodstawa
        '
        Me.txtPodstawa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPodstawa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPodstawa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPodstawa.Location = New System.Drawing.Point(4, 4)
        Me.txtPodstawa.Multiline = True
        Me.txtPodstawa.Name = "txtPodstawa"
        Me.txtPodstawa.Size = New System.Drawing.Size(94, 72)
        Me.txtPodstawa.TabIndex = 0
        Me.txtPodstawa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNetto
        '
        Me.txtNetto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNetto.Enabled = False
        Me.txtNetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtNetto.Location = New System.Drawing.Point(526, 4)
        Me.txtNetto.Multiline = True
        Me.txtNetto.Name = "txtNetto"
        Me.txtNetto.Size = New System.Drawing.Size(94, 72)
        Me.txtNetto.TabIndex = 2
        Me.txtNetto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrKalkulatorRejentaPCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlNaglowek)
        Me.Name = "ctrKalkulatorRejentaPCC"
        Me.Size = New System.Drawing.Size(818, 102)
        Me.pnlNaglowek.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNaglowek As System.Windows.Forms.Panel
    Friend WithEvents grpPCC As ctrGroupBox2
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents rbProcent2 As System.Windows.Forms.RadioButton
    Friend WithEvents chk19zl As System.Windows.Forms.CheckBox
    Friend WithEvents rbProcent0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbKwota As System.Windows.Forms.RadioButton
    Friend WithEvents rbProcent1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSpolka As System.Windows.Forms.RadioButton
    Friend WithEvents rbProcentDziesietna As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPodstawa As System.Windows.Forms.TextBox
    Friend WithEvents txtNetto As System.Windows.Forms.TextBox
End Class
