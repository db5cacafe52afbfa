<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKalkulatorRejentaParametry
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
        Me.components = New System.ComponentModel.Container()
        Me.ctrToolbar = New PelbeTor.ctrToolbar()
        Me.grpKwoty = New PelbeTor.ctrGroupBox2()
        Me.txtOplZa1Str = New System.Windows.Forms.TextBox()
        Me.txtMiesWynagr = New System.Windows.Forms.TextBox()
        Me.lblOplataZa1Str = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpZaokraglenia = New PelbeTor.ctrGroupBox2()
        Me.cmbTaksa = New PelbeTor.ctrComboBox()
        Me.lblTaksa = New System.Windows.Forms.Label()
        Me.cmbPodatekPCC = New PelbeTor.ctrComboBox()
        Me.cmbPodatekSiD = New PelbeTor.ctrComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSiD = New System.Windows.Forms.Label()
        Me.cmbOplSadowa = New PelbeTor.ctrComboBox()
        Me.cmbSluzebnoscUzytkowanie = New PelbeTor.ctrComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ctrToolTipNew = New PelbeTor.ctrToolTipNew(Me.components)
        Me.SuspendLayout()
        '
        'ctrToolbar
        '
        Me.ctrToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrToolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ctrToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ctrToolbar.Margin = New System.Windows.Forms.Padding(0)
        Me.ctrToolbar.Name = "ctrToolbar"
        Me.ctrToolbar.Size = New System.Drawing.Size(435, 70)
        Me.ctrToolbar.TabIndex = 0
        '
        'grpKwoty
        '
        Me.grpKwoty.aapLiniaGrubosc = 1.0!
        Me.grpKwoty.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpKwoty.aapTekst = "KWOTY"
        Me.grpKwoty.BackColor = System.Drawing.Color.Transparent
        Me.grpKwoty.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpKwoty.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpKwoty.Location = New System.Drawing.Point(6, 75)
        Me.grpKwoty.Name = "grpKwoty"
        Me.grpKwoty.Size = New System.Drawing.Size(429, 15)
        Me.grpKwoty.TabIndex = 1
        '
        'txtOplZa1Str
        '
        Me.txtOplZa1Str.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtOplZa1Str.Location = New System.Drawing.Point(273, 96)
        Me.txtOplZa1Str.Name = "txtOplZa1Str"
        Me.txtOplZa1Str.Size = New System.Drawing.Size(150, 20)
        Me.txtOplZa1Str.TabIndex = 3
        Me.txtOplZa1Str.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMiesWynagr
        '
        Me.txtMiesWynagr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtMiesWynagr.Location = New System.Drawing.Point(273, 122)
        Me.txtMiesWynagr.Name = "txtMiesWynagr"
        Me.txtMiesWynagr.Size = New System.Drawing.Size(150, 20)
        Me.txtMiesWynagr.TabIndex = 7
        Me.txtMiesWynagr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOplataZa1Str
        '
        Me.lblOplataZa1Str.AutoSize = True
        Me.lblOplataZa1Str.Location = New System.Drawing.Point(12, 99)
        Me.lblOplataZa1Str.Name = "lblOplataZa1Str"
        Me.lblOplataZa1Str.Size = New System.Drawing.Size(118, 13)
        Me.lblOplataZa1Str.TabIndex = 2
        Me.lblOplataZa1Str.Text = "Opłata za 1 str. wypisu:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mies. wynagr. w gosp. nar.  (wg GUS):"
        '
        'grpZaokraglenia
        '
        Me.grpZaokraglenia.aapLiniaGrubosc = 1.0!
        Me.grpZaokraglenia.aapLiniaKolor = System.Drawing.Color.CornflowerBlue
        Me.grpZaokraglenia.aapTekst = "ZAOKRĄGLENIA"
        Me.grpZaokraglenia.BackColor = System.Drawing.Color.Transparent
        Me.grpZaokraglenia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpZaokraglenia.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.grpZaokraglenia.Location = New System.Drawing.Point(6, 148)
        Me.grpZaokraglenia.Name = "grpZaokraglenia"
        Me.grpZaokraglenia.Size = New System.Drawing.Size(429, 15)
        Me.grpZaokraglenia.TabIndex = 8
        '
        'cmbTaksa
        '
        Me.cmbTaksa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTaksa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaksa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbTaksa.FormattingEnabled = True
        Me.cmbTaksa.Location = New System.Drawing.Point(152, 169)
        Me.cmbTaksa.Name = "cmbTaksa"
        Me.cmbTaksa.Size = New System.Drawing.Size(271, 21)
        Me.cmbTaksa.TabIndex = 10
        '
        'lblTaksa
        '
        Me.lblTaksa.AutoSize = True
        Me.lblTaksa.Location = New System.Drawing.Point(12, 172)
        Me.lblTaksa.Name = "lblTaksa"
        Me.lblTaksa.Size = New System.Drawing.Size(89, 13)
        Me.lblTaksa.TabIndex = 9
        Me.lblTaksa.Text = "Taksa notarialna:"
        '
        'cmbPodatekPCC
        '
        Me.cmbPodatekPCC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPodatekPCC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPodatekPCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPodatekPCC.FormattingEnabled = True
        Me.cmbPodatekPCC.Location = New System.Drawing.Point(152, 196)
        Me.cmbPodatekPCC.Name = "cmbPodatekPCC"
        Me.cmbPodatekPCC.Size = New System.Drawing.Size(271, 21)
        Me.cmbPodatekPCC.TabIndex = 12
        '
        'cmbPodatekSiD
        '
        Me.cmbPodatekSiD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPodatekSiD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPodatekSiD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPodatekSiD.FormattingEnabled = True
        Me.cmbPodatekSiD.Location = New System.Drawing.Point(152, 223)
        Me.cmbPodatekSiD.Name = "cmbPodatekSiD"
        Me.cmbPodatekSiD.Size = New System.Drawing.Size(271, 21)
        Me.cmbPodatekSiD.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 199)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Podatek PCC:"
        '
        'lblSiD
        '
        Me.lblSiD.AutoSize = True
        Me.lblSiD.Location = New System.Drawing.Point(12, 226)
        Me.lblSiD.Name = "lblSiD"
        Me.lblSiD.Size = New System.Drawing.Size(70, 13)
        Me.lblSiD.TabIndex = 13
        Me.lblSiD.Text = "Podatek SiD:"
        '
        'cmbOplSadowa
        '
        Me.cmbOplSadowa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOplSadowa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOplSadowa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbOplSadowa.FormattingEnabled = True
        Me.cmbOplSadowa.Location = New System.Drawing.Point(152, 250)
        Me.cmbOplSadowa.Name = "cmbOplSadowa"
        Me.cmbOplSadowa.Size = New System.Drawing.Size(271, 21)
        Me.cmbOplSadowa.TabIndex = 16
        '
        'cmbSluzebnoscUzytkowanie
        '
        Me.cmbSluzebnoscUzytkowanie.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSluzebnoscUzytkowanie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSluzebnoscUzytkowanie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbSluzebnoscUzytkowanie.FormattingEnabled = True
        Me.cmbSluzebnoscUzytkowanie.Location = New System.Drawing.Point(152, 277)
        Me.cmbSluzebnoscUzytkowanie.Name = "cmbSluzebnoscUzytkowanie"
        Me.cmbSluzebnoscUzytkowanie.Size = New System.Drawing.Size(271, 21)
        Me.cmbSluzebnoscUzytkowanie.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Opłata sądowa:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Służebnośc i użytkowanie:"
        '
        'frmKalkulatorRejentaParametry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(435, 304)
        Me.Controls.Add(Me.lblOplataZa1Str)
        Me.Controls.Add(Me.ctrToolbar)
        Me.Controls.Add(Me.grpKwoty)
        Me.Controls.Add(Me.txtOplZa1Str)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbSluzebnoscUzytkowanie)
        Me.Controls.Add(Me.cmbOplSadowa)
        Me.Controls.Add(Me.lblSiD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbPodatekSiD)
        Me.Controls.Add(Me.cmbPodatekPCC)
        Me.Controls.Add(Me.lblTaksa)
        Me.Controls.Add(Me.cmbTaksa)
        Me.Controls.Add(Me.grpZaokraglenia)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMiesWynagr)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKalkulatorRejentaParametry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmKalkulatorRejentaParametry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctrToolbar As ctrToolbar
    Friend WithEvents grpKwoty As ctrGroupBox2
    Friend WithEvents txtOplZa1Str As System.Windows.Forms.TextBox
    Friend WithEvents txtMiesWynagr As System.Windows.Forms.TextBox
    Friend WithEvents lblOplataZa1Str As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpZaokraglenia As ctrGroupBox2
    Friend WithEvents cmbTaksa As ctrComboBox
    Friend WithEvents lblTaksa As System.Windows.Forms.Label
    Friend WithEvents cmbPodatekPCC As ctrComboBox
    Friend WithEvents cmbPodatekSiD As ctrComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSiD As System.Windows.Forms.Label
    Friend WithEvents cmbOplSadowa As ctrComboBox
    Friend WithEvents cmbSluzebnoscUzytkowanie As ctrComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ctrToolTipNew As ctrToolTipNew
End Class
