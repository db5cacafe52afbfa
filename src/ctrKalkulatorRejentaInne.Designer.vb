<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrKalkulatorRejentaInne
    Inherits ctrKalkulatorRejentaBase

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.txtKwota = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNetto = New System.Windows.Forms.TextBox
        Me.txtVat = New System.Windows.Forms.TextBox
        Me.txtBrutto = New System.Windows.Forms.TextBox
        Me.pnlNaglowek = New System.Windows.Forms.Panel
        Me.CtrGroupBox21 = New PelbeTor.ctrGroupBox2
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlNaglowek.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 420.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlMain, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNetto, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtVat, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBrutto, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 22)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(818, 98)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.txtKwota)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(105, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(414, 90)
        Me.pnlMain.TabIndex = 0
        '
        'txtKwota
        '
        Me.txtKwota.Location = New System.Drawing.Point(136, 37)
        Me.txtKwota.Name = "txtKwota"
        Me.txtKwota.Size = New System.Drawing.Size(183, 20)
        Me.txtKwota.TabIndex = 1
        Me.txtKwota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "inne opłaty netto:"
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
        Me.txtNetto.Size = New System.Drawing.Size(94, 90)
        Me.txtNetto.TabIndex = 1
        Me.txtNetto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVat
        '
        Me.txtVat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVat.Enabled = False
        Me.txtVat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtVat.Location = New System.Drawing.Point(627, 4)
        Me.txtVat.Multiline = True
        Me.txtVat.Name = "txtVat"
        Me.txtVat.Size = New System.Drawing.Size(94, 90)
        Me.txtVat.TabIndex = 2
        Me.txtVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrutto
        '
        Me.txtBrutto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBrutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBrutto.Enabled = False
        Me.txtBrutto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtBrutto.Location = New System.Drawing.Point(728, 4)
        Me.txtBrutto.Multiline = True
        Me.txtBrutto.Name = "txtBrutto"
        Me.txtBrutto.Size = New System.Drawing.Size(86, 90)
        Me.txtBrutto.TabIndex = 3
        Me.txtBrutto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlNaglowek
        '
        Me.pnlNaglowek.Controls.Add(Me.CtrGroupBox21)
        Me.pnlNaglowek.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNaglowek.Location = New System.Drawing.Point(0, 0)
        Me.pnlNaglowek.Name = "pnlNaglowek"
        Me.pnlNaglowek.Size = New System.Drawing.Size(818, 22)
        Me.pnlNaglowek.TabIndex = 0
        '
        'CtrGroupBox21
        '
        Me.CtrGroupBox21.aapLiniaGrubosc = 1.0!
        Me.CtrGroupBox21.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.CtrGroupBox21.aapTekst = "INNE"
        Me.CtrGroupBox21.BackColor = System.Drawing.Color.Transparent
        Me.CtrGroupBox21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CtrGroupBox21.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.CtrGroupBox21.Location = New System.Drawing.Point(3, 3)
        Me.CtrGroupBox21.Name = "CtrGroupBox21"
        Me.CtrGroupBox21.Size = New System.Drawing.Size(812, 15)
        Me.CtrGroupBox21.TabIndex = 0
        Me.CtrGroupBox21.TabStop = False
        '
        'ctrKalkulatorRejentaInne
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlNaglowek)
        Me.Name = "ctrKalkulatorRejentaInne"
        Me.Size = New System.Drawing.Size(818, 120)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlNaglowek.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNaglowek As System.Windows.Forms.Panel
    Friend WithEvents CtrGroupBox21 As PelbeTor.ctrGroupBox2
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtKwota As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNetto As System.Windows.Forms.TextBox
    Friend WithEvents txtVat As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtBrutto As System.Windows.Forms.TextBox

End Class
