<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdytorTekstowParametry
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

    Friend WithEvents ctrToolbar As PelbeTor.ctrToolbar
    Friend WithEvents tabWidok As System.Windows.Forms.TabControl
    Friend WithEvents tabRozwiniecia As System.Windows.Forms.TabPage
    Friend WithEvents tabKreskowanie As System.Windows.Forms.TabPage
    Friend WithEvents tabWyszukiwanie As System.Windows.Forms.TabPage
    Friend WithEvents tabParagrafy As System.Windows.Forms.TabPage
    Friend WithEvents tabKlawisze As System.Windows.Forms.TabPage
    Friend WithEvents tabInne As System.Windows.Forms.TabPage
    Friend WithEvents tabRepertorium As System.Windows.Forms.TabPage
    Friend WithEvents ctrToolTipNew As PelbeTor.ctrToolTipNew
    Friend WithEvents lblRozwiniecieTyp As System.Windows.Forms.Label
    Friend WithEvents cmbRozwiniecieTyp As PelbeTor.ctrComboBox
    Friend WithEvents cbtRozwinieciaPrzywrocDomyslne As System.Windows.Forms.Button
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents lblPrzypadek As System.Windows.Forms.Label
    Friend WithEvents cmbFormat As PelbeTor.ctrComboBox
    Friend WithEvents cmbPrzypadek As PelbeTor.ctrComboBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents cmbPrefix As PelbeTor.ctrComboBox
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents cmbCyfryRozwiniecie1 As PelbeTor.ctrComboBox
    Friend WithEvents lblCyfryRozwiniecie1 As System.Windows.Forms.Label
    Friend WithEvents cmbSeparator1 As PelbeTor.ctrComboBox
    Friend WithEvents lblSeparator1 As System.Windows.Forms.Label
    Friend WithEvents cmbSeparator2 As PelbeTor.ctrComboBox
    Friend WithEvents lblSeparator2 As System.Windows.Forms.Label
    Friend WithEvents cmbCyfryRozwiniecie2 As PelbeTor.ctrComboBox
    Friend WithEvents lblCyfryRozwiniecie2 As System.Windows.Forms.Label
    Friend WithEvents cmbSuffix As PelbeTor.ctrComboBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents lblCzcionka As System.Windows.Forms.Label
    Friend WithEvents numPrzesuniecie As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbKreskowanieCzcionka As PelbeTor.ctrComboBox
    Friend WithEvents pnlPrzyklad As System.Windows.Forms.Panel
    Friend WithEvents grpPrzyklad As PelbeTor.ctrGroupBox2
    Friend WithEvents cbtKreskowaniePrzywrocUstawienia As System.Windows.Forms.Button
    Friend WithEvents cmbWyszukiwanieTekst As PelbeTor.ctrComboBox
    Friend WithEvents lblSzukanyTekst As System.Windows.Forms.Label
    Friend WithEvents cbtWyszukiwaniePrzywroc As System.Windows.Forms.Button
    Friend WithEvents cbtParagrafyUstawieniaPrzywroc As System.Windows.Forms.Button
    Friend WithEvents cmbParagrafyCzcionka As PelbeTor.ctrComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbParagrafyWyrownanie As PelbeTor.ctrComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbParagrafySuffix As PelbeTor.ctrComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbParagrafyFormat As PelbeTor.ctrComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbParagrafySymbol As PelbeTor.ctrComboBox
    Friend WithEvents lblParagrafySymbol As System.Windows.Forms.Label
    Friend WithEvents cmbKlawiszeFunkcja As PelbeTor.ctrComboBox
    Friend WithEvents lblKlawiszeFunkcja As System.Windows.Forms.Label
    Friend WithEvents txtKlawiszeNowy As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKlawiszeAktualny As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbtKlawiszePrzywroc As System.Windows.Forms.Button
    Friend WithEvents grpInneDomyslneRozwiniecie As PelbeTor.ctrGroupBox2
    Friend WithEvents cmbInneLCalkowita As PelbeTor.ctrComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbInneLRzeczywista As PelbeTor.ctrComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CtrGroupBox21 As PelbeTor.ctrGroupBox2
    Friend WithEvents cmbInneTabOpcja As PelbeTor.ctrComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkInnePrzelicz As System.Windows.Forms.CheckBox
    Friend WithEvents grpRepertorium As PelbeTor.ctrGroupBox2
    Friend WithEvents cmbRepaPisowniaNazwiskImion As PelbeTor.ctrComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbtInnePrzywroc As System.Windows.Forms.Button
    Friend WithEvents cbtRepertoriumPrzywroc As System.Windows.Forms.Button
    Friend WithEvents txtPrzyklad As System.Windows.Forms.RichTextBox

#Region "Deklaracje zmiennych"

#End Region

End Class
