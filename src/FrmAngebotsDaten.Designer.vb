<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotsDaten
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotsDaten))
        Me.TbcNutzerdaten = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ChkFusszeileAnzeigen = New System.Windows.Forms.CheckBox()
        Me.txtInternet = New System.Windows.Forms.TextBox()
        Me.lblInternet = New System.Windows.Forms.Label()
        Me.txtBIC3 = New System.Windows.Forms.TextBox()
        Me.lblBIC3 = New System.Windows.Forms.Label()
        Me.txtIBAN3 = New System.Windows.Forms.TextBox()
        Me.lblBAN3 = New System.Windows.Forms.Label()
        Me.txtBank3 = New System.Windows.Forms.TextBox()
        Me.lblBank3 = New System.Windows.Forms.Label()
        Me.txtBIC2 = New System.Windows.Forms.TextBox()
        Me.lblBIC2 = New System.Windows.Forms.Label()
        Me.txtBIC1 = New System.Windows.Forms.TextBox()
        Me.lblBIC1 = New System.Windows.Forms.Label()
        Me.txtSteuerNr = New System.Windows.Forms.TextBox()
        Me.lblStNr = New System.Windows.Forms.Label()
        Me.txtMailFuß = New System.Windows.Forms.TextBox()
        Me.lblMailFuß = New System.Windows.Forms.Label()
        Me.txtTelFuß = New System.Windows.Forms.TextBox()
        Me.lblTelefonFuß = New System.Windows.Forms.Label()
        Me.txtFaxFuß = New System.Windows.Forms.TextBox()
        Me.lblFaxFuß = New System.Windows.Forms.Label()
        Me.lblHoeheLogoRechts = New System.Windows.Forms.Label()
        Me.nudHoeheLogoRechts = New System.Windows.Forms.NumericUpDown()
        Me.lblHoeheLogoLinks = New System.Windows.Forms.Label()
        Me.nudHoeheLogoLinks = New System.Windows.Forms.NumericUpDown()
        Me.txtIBAN2 = New System.Windows.Forms.TextBox()
        Me.lblBAN2 = New System.Windows.Forms.Label()
        Me.txtBank2 = New System.Windows.Forms.TextBox()
        Me.lblBank2 = New System.Windows.Forms.Label()
        Me.txtPfadLogoRechts = New System.Windows.Forms.TextBox()
        Me.lblPfadLogoRechts = New System.Windows.Forms.Label()
        Me.txtPfadLogoLinks = New System.Windows.Forms.TextBox()
        Me.lblPfadLogoLinks = New System.Windows.Forms.Label()
        Me.txtIBAN1 = New System.Windows.Forms.TextBox()
        Me.lblIBAN1 = New System.Windows.Forms.Label()
        Me.txtBank1 = New System.Windows.Forms.TextBox()
        Me.lblBank1 = New System.Windows.Forms.Label()
        Me.txtUStIdNr = New System.Windows.Forms.TextBox()
        Me.lblUStIdNr = New System.Windows.Forms.Label()
        Me.txtAmtsgericht = New System.Windows.Forms.TextBox()
        Me.lblAmtsgericht = New System.Windows.Forms.Label()
        Me.txtSitzDerGesellschaft = New System.Windows.Forms.TextBox()
        Me.lblSitzDerGesellschaft = New System.Windows.Forms.Label()
        Me.txtMailKopf = New System.Windows.Forms.TextBox()
        Me.lblMailKopf = New System.Windows.Forms.Label()
        Me.txtGeschaeftsfuehrer = New System.Windows.Forms.TextBox()
        Me.lblGeschaeftsfuehrer = New System.Windows.Forms.Label()
        Me.txtVorname = New System.Windows.Forms.TextBox()
        Me.lblVorname = New System.Windows.Forms.Label()
        Me.txtNachname = New System.Windows.Forms.TextBox()
        Me.lblNachname = New System.Windows.Forms.Label()
        Me.txtStrasse = New System.Windows.Forms.TextBox()
        Me.lblStrasse = New System.Windows.Forms.Label()
        Me.txtPLZ = New System.Windows.Forms.TextBox()
        Me.lblPLZ = New System.Windows.Forms.Label()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.txtLand = New System.Windows.Forms.TextBox()
        Me.lblLand = New System.Windows.Forms.Label()
        Me.txtTelKopf = New System.Windows.Forms.TextBox()
        Me.lblTelefonKopf = New System.Windows.Forms.Label()
        Me.txtFaxKopf = New System.Windows.Forms.TextBox()
        Me.lblFaxKopf = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.txtFirmenName = New System.Windows.Forms.TextBox()
        Me.lblFirma = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.NupAbstandUnterInhalt = New System.Windows.Forms.NumericUpDown()
        Me.lblAbstandUnterInhalt = New System.Windows.Forms.Label()
        Me.NupAbstandUnterAnschrift = New System.Windows.Forms.NumericUpDown()
        Me.lblZeichenGrößeBody = New System.Windows.Forms.Label()
        Me.lblAbstandUnterDerAnschrift = New System.Windows.Forms.Label()
        Me.nupZeichenGrößeBody = New System.Windows.Forms.NumericUpDown()
        Me.NupAbstandUnterLogo = New System.Windows.Forms.NumericUpDown()
        Me.btnTextVorschauUnten = New System.Windows.Forms.Button()
        Me.lblAbstandUnterDemLogo = New System.Windows.Forms.Label()
        Me.btnTextVorschauOben = New System.Windows.Forms.Button()
        Me.gbTextFormatierungen = New System.Windows.Forms.GroupBox()
        Me.optAnschreibenZeilenumbruch = New System.Windows.Forms.RadioButton()
        Me.optAnschreibenAufzählungsPunkte = New System.Windows.Forms.RadioButton()
        Me.optAnschreibenAufzählung = New System.Windows.Forms.RadioButton()
        Me.optAnschreibenKursiv = New System.Windows.Forms.RadioButton()
        Me.optAnschreibenUnterstreichen = New System.Windows.Forms.RadioButton()
        Me.optAnschreibenFett = New System.Windows.Forms.RadioButton()
        Me.cmdFormatierungAnschreibenEinfügen = New System.Windows.Forms.Button()
        Me.txtTextUnten = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTextOben = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbPlatzhalter = New System.Windows.Forms.GroupBox()
        Me.lblAuswahlPlatzhalterAnschreiben = New System.Windows.Forms.Label()
        Me.cmdPlatzhalterAnschreibenEinfügen = New System.Windows.Forms.Button()
        Me.dgvPlatzhalterAnschreiben = New System.Windows.Forms.DataGridView()
        Me.lblHoeheContent = New System.Windows.Forms.Label()
        Me.nupHoeheContent = New System.Windows.Forms.NumericUpDown()
        Me.lblHoeheKopfZeile = New System.Windows.Forms.Label()
        Me.nupHoeheKopfZeile = New System.Windows.Forms.NumericUpDown()
        Me.txtAnrede = New System.Windows.Forms.TextBox()
        Me.lblAnrede = New System.Windows.Forms.Label()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.lblBetreffAngebostsschreiben = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblTextSerienMail = New System.Windows.Forms.Label()
        Me.lblBetreffSerienMail = New System.Windows.Forms.Label()
        Me.lblBetreffAnAutohaus = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.gbTextFormatierungenMail = New System.Windows.Forms.GroupBox()
        Me.optMailAufzählungsPunkte = New System.Windows.Forms.RadioButton()
        Me.optMailAufzählung = New System.Windows.Forms.RadioButton()
        Me.optMailKursiv = New System.Windows.Forms.RadioButton()
        Me.optMailUnterstreichen = New System.Windows.Forms.RadioButton()
        Me.optMailFett = New System.Windows.Forms.RadioButton()
        Me.cmdFormatierungMailEinfügen = New System.Windows.Forms.Button()
        Me.txtTextSerienMail = New System.Windows.Forms.TextBox()
        Me.gbPlatzhalterMail = New System.Windows.Forms.GroupBox()
        Me.lblAuswahlPlatzhalterMail = New System.Windows.Forms.Label()
        Me.cmdPlatzhalterMailEinfügen = New System.Windows.Forms.Button()
        Me.dgvPlatzhalterMail = New System.Windows.Forms.DataGridView()
        Me.txtBetreffSerienMail = New System.Windows.Forms.TextBox()
        Me.txtBetreffAnAutohaus = New System.Windows.Forms.TextBox()
        Me.TbcNutzerdaten.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.nudHoeheLogoRechts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHoeheLogoLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.NupAbstandUnterInhalt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NupAbstandUnterAnschrift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupZeichenGrößeBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NupAbstandUnterLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTextFormatierungen.SuspendLayout()
        Me.gbPlatzhalter.SuspendLayout()
        CType(Me.dgvPlatzhalterAnschreiben, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupHoeheContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupHoeheKopfZeile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.gbTextFormatierungenMail.SuspendLayout()
        Me.gbPlatzhalterMail.SuspendLayout()
        CType(Me.dgvPlatzhalterMail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TbcNutzerdaten
        '
        Me.TbcNutzerdaten.Controls.Add(Me.TabPage1)
        Me.TbcNutzerdaten.Controls.Add(Me.TabPage2)
        Me.TbcNutzerdaten.Controls.Add(Me.TabPage3)
        Me.TbcNutzerdaten.Location = New System.Drawing.Point(12, 12)
        Me.TbcNutzerdaten.Name = "TbcNutzerdaten"
        Me.TbcNutzerdaten.SelectedIndex = 0
        Me.TbcNutzerdaten.Size = New System.Drawing.Size(1110, 591)
        Me.TbcNutzerdaten.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ChkFusszeileAnzeigen)
        Me.TabPage1.Controls.Add(Me.txtInternet)
        Me.TabPage1.Controls.Add(Me.lblInternet)
        Me.TabPage1.Controls.Add(Me.txtBIC3)
        Me.TabPage1.Controls.Add(Me.lblBIC3)
        Me.TabPage1.Controls.Add(Me.txtIBAN3)
        Me.TabPage1.Controls.Add(Me.lblBAN3)
        Me.TabPage1.Controls.Add(Me.txtBank3)
        Me.TabPage1.Controls.Add(Me.lblBank3)
        Me.TabPage1.Controls.Add(Me.txtBIC2)
        Me.TabPage1.Controls.Add(Me.lblBIC2)
        Me.TabPage1.Controls.Add(Me.txtBIC1)
        Me.TabPage1.Controls.Add(Me.lblBIC1)
        Me.TabPage1.Controls.Add(Me.txtSteuerNr)
        Me.TabPage1.Controls.Add(Me.lblStNr)
        Me.TabPage1.Controls.Add(Me.txtMailFuß)
        Me.TabPage1.Controls.Add(Me.lblMailFuß)
        Me.TabPage1.Controls.Add(Me.txtTelFuß)
        Me.TabPage1.Controls.Add(Me.lblTelefonFuß)
        Me.TabPage1.Controls.Add(Me.txtFaxFuß)
        Me.TabPage1.Controls.Add(Me.lblFaxFuß)
        Me.TabPage1.Controls.Add(Me.lblHoeheLogoRechts)
        Me.TabPage1.Controls.Add(Me.nudHoeheLogoRechts)
        Me.TabPage1.Controls.Add(Me.lblHoeheLogoLinks)
        Me.TabPage1.Controls.Add(Me.nudHoeheLogoLinks)
        Me.TabPage1.Controls.Add(Me.txtIBAN2)
        Me.TabPage1.Controls.Add(Me.lblBAN2)
        Me.TabPage1.Controls.Add(Me.txtBank2)
        Me.TabPage1.Controls.Add(Me.lblBank2)
        Me.TabPage1.Controls.Add(Me.txtPfadLogoRechts)
        Me.TabPage1.Controls.Add(Me.lblPfadLogoRechts)
        Me.TabPage1.Controls.Add(Me.txtPfadLogoLinks)
        Me.TabPage1.Controls.Add(Me.lblPfadLogoLinks)
        Me.TabPage1.Controls.Add(Me.txtIBAN1)
        Me.TabPage1.Controls.Add(Me.lblIBAN1)
        Me.TabPage1.Controls.Add(Me.txtBank1)
        Me.TabPage1.Controls.Add(Me.lblBank1)
        Me.TabPage1.Controls.Add(Me.txtUStIdNr)
        Me.TabPage1.Controls.Add(Me.lblUStIdNr)
        Me.TabPage1.Controls.Add(Me.txtAmtsgericht)
        Me.TabPage1.Controls.Add(Me.lblAmtsgericht)
        Me.TabPage1.Controls.Add(Me.txtSitzDerGesellschaft)
        Me.TabPage1.Controls.Add(Me.lblSitzDerGesellschaft)
        Me.TabPage1.Controls.Add(Me.txtMailKopf)
        Me.TabPage1.Controls.Add(Me.lblMailKopf)
        Me.TabPage1.Controls.Add(Me.txtGeschaeftsfuehrer)
        Me.TabPage1.Controls.Add(Me.lblGeschaeftsfuehrer)
        Me.TabPage1.Controls.Add(Me.txtVorname)
        Me.TabPage1.Controls.Add(Me.lblVorname)
        Me.TabPage1.Controls.Add(Me.txtNachname)
        Me.TabPage1.Controls.Add(Me.lblNachname)
        Me.TabPage1.Controls.Add(Me.txtStrasse)
        Me.TabPage1.Controls.Add(Me.lblStrasse)
        Me.TabPage1.Controls.Add(Me.txtPLZ)
        Me.TabPage1.Controls.Add(Me.lblPLZ)
        Me.TabPage1.Controls.Add(Me.txtOrt)
        Me.TabPage1.Controls.Add(Me.lblOrt)
        Me.TabPage1.Controls.Add(Me.txtLand)
        Me.TabPage1.Controls.Add(Me.lblLand)
        Me.TabPage1.Controls.Add(Me.txtTelKopf)
        Me.TabPage1.Controls.Add(Me.lblTelefonKopf)
        Me.TabPage1.Controls.Add(Me.txtFaxKopf)
        Me.TabPage1.Controls.Add(Me.lblFaxKopf)
        Me.TabPage1.Controls.Add(Me.txtTitel)
        Me.TabPage1.Controls.Add(Me.lblTitel)
        Me.TabPage1.Controls.Add(Me.txtFirmenName)
        Me.TabPage1.Controls.Add(Me.lblFirma)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1102, 565)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Firmendaten"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ChkFusszeileAnzeigen
        '
        Me.ChkFusszeileAnzeigen.AutoSize = True
        Me.ChkFusszeileAnzeigen.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkFusszeileAnzeigen.Checked = True
        Me.ChkFusszeileAnzeigen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkFusszeileAnzeigen.Location = New System.Drawing.Point(581, 397)
        Me.ChkFusszeileAnzeigen.Name = "ChkFusszeileAnzeigen"
        Me.ChkFusszeileAnzeigen.Size = New System.Drawing.Size(167, 17)
        Me.ChkFusszeileAnzeigen.TabIndex = 145
        Me.ChkFusszeileAnzeigen.Text = "Fußzeile im Angebot anzeigen"
        Me.ChkFusszeileAnzeigen.UseVisualStyleBackColor = True
        '
        'txtInternet
        '
        Me.txtInternet.Location = New System.Drawing.Point(108, 384)
        Me.txtInternet.Name = "txtInternet"
        Me.txtInternet.Size = New System.Drawing.Size(329, 20)
        Me.txtInternet.TabIndex = 22
        '
        'lblInternet
        '
        Me.lblInternet.AutoSize = True
        Me.lblInternet.Location = New System.Drawing.Point(59, 387)
        Me.lblInternet.Name = "lblInternet"
        Me.lblInternet.Size = New System.Drawing.Size(43, 13)
        Me.lblInternet.TabIndex = 144
        Me.lblInternet.Text = "Internet"
        '
        'txtBIC3
        '
        Me.txtBIC3.Location = New System.Drawing.Point(581, 361)
        Me.txtBIC3.Name = "txtBIC3"
        Me.txtBIC3.Size = New System.Drawing.Size(104, 20)
        Me.txtBIC3.TabIndex = 35
        '
        'lblBIC3
        '
        Me.lblBIC3.AutoSize = True
        Me.lblBIC3.Location = New System.Drawing.Point(536, 364)
        Me.lblBIC3.Name = "lblBIC3"
        Me.lblBIC3.Size = New System.Drawing.Size(39, 13)
        Me.lblBIC3.TabIndex = 142
        Me.lblBIC3.Text = "BIC (3)"
        '
        'txtIBAN3
        '
        Me.txtIBAN3.Location = New System.Drawing.Point(581, 335)
        Me.txtIBAN3.Name = "txtIBAN3"
        Me.txtIBAN3.Size = New System.Drawing.Size(173, 20)
        Me.txtIBAN3.TabIndex = 34
        '
        'lblBAN3
        '
        Me.lblBAN3.AutoSize = True
        Me.lblBAN3.Location = New System.Drawing.Point(528, 338)
        Me.lblBAN3.Name = "lblBAN3"
        Me.lblBAN3.Size = New System.Drawing.Size(47, 13)
        Me.lblBAN3.TabIndex = 140
        Me.lblBAN3.Text = "IBAN (3)"
        '
        'txtBank3
        '
        Me.txtBank3.Location = New System.Drawing.Point(581, 309)
        Me.txtBank3.Name = "txtBank3"
        Me.txtBank3.Size = New System.Drawing.Size(490, 20)
        Me.txtBank3.TabIndex = 33
        '
        'lblBank3
        '
        Me.lblBank3.AutoSize = True
        Me.lblBank3.Location = New System.Drawing.Point(479, 312)
        Me.lblBank3.Name = "lblBank3"
        Me.lblBank3.Size = New System.Drawing.Size(96, 13)
        Me.lblBank3.TabIndex = 139
        Me.lblBank3.Text = "Name der Bank (3)"
        '
        'txtBIC2
        '
        Me.txtBIC2.Location = New System.Drawing.Point(581, 283)
        Me.txtBIC2.Name = "txtBIC2"
        Me.txtBIC2.Size = New System.Drawing.Size(104, 20)
        Me.txtBIC2.TabIndex = 33
        '
        'lblBIC2
        '
        Me.lblBIC2.AutoSize = True
        Me.lblBIC2.Location = New System.Drawing.Point(536, 286)
        Me.lblBIC2.Name = "lblBIC2"
        Me.lblBIC2.Size = New System.Drawing.Size(39, 13)
        Me.lblBIC2.TabIndex = 136
        Me.lblBIC2.Text = "BIC (2)"
        '
        'txtBIC1
        '
        Me.txtBIC1.Location = New System.Drawing.Point(581, 205)
        Me.txtBIC1.Name = "txtBIC1"
        Me.txtBIC1.Size = New System.Drawing.Size(104, 20)
        Me.txtBIC1.TabIndex = 30
        '
        'lblBIC1
        '
        Me.lblBIC1.AutoSize = True
        Me.lblBIC1.Location = New System.Drawing.Point(536, 208)
        Me.lblBIC1.Name = "lblBIC1"
        Me.lblBIC1.Size = New System.Drawing.Size(39, 13)
        Me.lblBIC1.TabIndex = 134
        Me.lblBIC1.Text = "BIC (1)"
        '
        'txtSteuerNr
        '
        Me.txtSteuerNr.Location = New System.Drawing.Point(581, 127)
        Me.txtSteuerNr.Name = "txtSteuerNr"
        Me.txtSteuerNr.Size = New System.Drawing.Size(104, 20)
        Me.txtSteuerNr.TabIndex = 27
        '
        'lblStNr
        '
        Me.lblStNr.AutoSize = True
        Me.lblStNr.Location = New System.Drawing.Point(520, 130)
        Me.lblStNr.Name = "lblStNr"
        Me.lblStNr.Size = New System.Drawing.Size(55, 13)
        Me.lblStNr.TabIndex = 132
        Me.lblStNr.Text = "Steuer-Nr."
        '
        'txtMailFuß
        '
        Me.txtMailFuß.Location = New System.Drawing.Point(108, 358)
        Me.txtMailFuß.Name = "txtMailFuß"
        Me.txtMailFuß.Size = New System.Drawing.Size(329, 20)
        Me.txtMailFuß.TabIndex = 21
        '
        'lblMailFuß
        '
        Me.lblMailFuß.AutoSize = True
        Me.lblMailFuß.Location = New System.Drawing.Point(39, 361)
        Me.lblMailFuß.Name = "lblMailFuß"
        Me.lblMailFuß.Size = New System.Drawing.Size(63, 13)
        Me.lblMailFuß.TabIndex = 130
        Me.lblMailFuß.Text = "E-Mail (Fuß)"
        '
        'txtTelFuß
        '
        Me.txtTelFuß.Location = New System.Drawing.Point(108, 306)
        Me.txtTelFuß.Name = "txtTelFuß"
        Me.txtTelFuß.Size = New System.Drawing.Size(109, 20)
        Me.txtTelFuß.TabIndex = 19
        '
        'lblTelefonFuß
        '
        Me.lblTelefonFuß.AutoSize = True
        Me.lblTelefonFuß.Location = New System.Drawing.Point(32, 309)
        Me.lblTelefonFuß.Name = "lblTelefonFuß"
        Me.lblTelefonFuß.Size = New System.Drawing.Size(70, 13)
        Me.lblTelefonFuß.TabIndex = 129
        Me.lblTelefonFuß.Text = "Telefon (Fuß)"
        '
        'txtFaxFuß
        '
        Me.txtFaxFuß.Location = New System.Drawing.Point(108, 332)
        Me.txtFaxFuß.Name = "txtFaxFuß"
        Me.txtFaxFuß.Size = New System.Drawing.Size(109, 20)
        Me.txtFaxFuß.TabIndex = 20
        '
        'lblFaxFuß
        '
        Me.lblFaxFuß.AutoSize = True
        Me.lblFaxFuß.Location = New System.Drawing.Point(51, 335)
        Me.lblFaxFuß.Name = "lblFaxFuß"
        Me.lblFaxFuß.Size = New System.Drawing.Size(51, 13)
        Me.lblFaxFuß.TabIndex = 128
        Me.lblFaxFuß.Text = "Fax (Fuß)"
        '
        'lblHoeheLogoRechts
        '
        Me.lblHoeheLogoRechts.AutoSize = True
        Me.lblHoeheLogoRechts.Location = New System.Drawing.Point(923, 467)
        Me.lblHoeheLogoRechts.Name = "lblHoeheLogoRechts"
        Me.lblHoeheLogoRechts.Size = New System.Drawing.Size(97, 13)
        Me.lblHoeheLogoRechts.TabIndex = 124
        Me.lblHoeheLogoRechts.Text = "Höhe Logo Rechts"
        '
        'nudHoeheLogoRechts
        '
        Me.nudHoeheLogoRechts.Location = New System.Drawing.Point(1026, 463)
        Me.nudHoeheLogoRechts.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudHoeheLogoRechts.Name = "nudHoeheLogoRechts"
        Me.nudHoeheLogoRechts.Size = New System.Drawing.Size(45, 20)
        Me.nudHoeheLogoRechts.TabIndex = 39
        Me.nudHoeheLogoRechts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHoeheLogoRechts.Value = New Decimal(New Integer() {45, 0, 0, 0})
        '
        'lblHoeheLogoLinks
        '
        Me.lblHoeheLogoLinks.AutoSize = True
        Me.lblHoeheLogoLinks.Location = New System.Drawing.Point(932, 440)
        Me.lblHoeheLogoLinks.Name = "lblHoeheLogoLinks"
        Me.lblHoeheLogoLinks.Size = New System.Drawing.Size(88, 13)
        Me.lblHoeheLogoLinks.TabIndex = 122
        Me.lblHoeheLogoLinks.Text = "Höhe Logo Links"
        '
        'nudHoeheLogoLinks
        '
        Me.nudHoeheLogoLinks.Location = New System.Drawing.Point(1026, 436)
        Me.nudHoeheLogoLinks.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudHoeheLogoLinks.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudHoeheLogoLinks.Name = "nudHoeheLogoLinks"
        Me.nudHoeheLogoLinks.Size = New System.Drawing.Size(45, 20)
        Me.nudHoeheLogoLinks.TabIndex = 37
        Me.nudHoeheLogoLinks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHoeheLogoLinks.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'txtIBAN2
        '
        Me.txtIBAN2.Location = New System.Drawing.Point(581, 257)
        Me.txtIBAN2.Name = "txtIBAN2"
        Me.txtIBAN2.Size = New System.Drawing.Size(173, 20)
        Me.txtIBAN2.TabIndex = 32
        '
        'lblBAN2
        '
        Me.lblBAN2.AutoSize = True
        Me.lblBAN2.Location = New System.Drawing.Point(528, 260)
        Me.lblBAN2.Name = "lblBAN2"
        Me.lblBAN2.Size = New System.Drawing.Size(47, 13)
        Me.lblBAN2.TabIndex = 119
        Me.lblBAN2.Text = "IBAN (2)"
        '
        'txtBank2
        '
        Me.txtBank2.Location = New System.Drawing.Point(581, 231)
        Me.txtBank2.Name = "txtBank2"
        Me.txtBank2.Size = New System.Drawing.Size(490, 20)
        Me.txtBank2.TabIndex = 31
        '
        'lblBank2
        '
        Me.lblBank2.AutoSize = True
        Me.lblBank2.Location = New System.Drawing.Point(479, 234)
        Me.lblBank2.Name = "lblBank2"
        Me.lblBank2.Size = New System.Drawing.Size(96, 13)
        Me.lblBank2.TabIndex = 117
        Me.lblBank2.Text = "Name der Bank (2)"
        '
        'txtPfadLogoRechts
        '
        Me.txtPfadLogoRechts.Location = New System.Drawing.Point(108, 461)
        Me.txtPfadLogoRechts.Multiline = True
        Me.txtPfadLogoRechts.Name = "txtPfadLogoRechts"
        Me.txtPfadLogoRechts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPfadLogoRechts.Size = New System.Drawing.Size(802, 87)
        Me.txtPfadLogoRechts.TabIndex = 38
        '
        'lblPfadLogoRechts
        '
        Me.lblPfadLogoRechts.AutoSize = True
        Me.lblPfadLogoRechts.Location = New System.Drawing.Point(9, 466)
        Me.lblPfadLogoRechts.Name = "lblPfadLogoRechts"
        Me.lblPfadLogoRechts.Size = New System.Drawing.Size(93, 13)
        Me.lblPfadLogoRechts.TabIndex = 115
        Me.lblPfadLogoRechts.Text = "Pfad Logo Rechts"
        '
        'txtPfadLogoLinks
        '
        Me.txtPfadLogoLinks.Location = New System.Drawing.Point(108, 435)
        Me.txtPfadLogoLinks.Name = "txtPfadLogoLinks"
        Me.txtPfadLogoLinks.Size = New System.Drawing.Size(802, 20)
        Me.txtPfadLogoLinks.TabIndex = 36
        '
        'lblPfadLogoLinks
        '
        Me.lblPfadLogoLinks.AutoSize = True
        Me.lblPfadLogoLinks.Location = New System.Drawing.Point(18, 440)
        Me.lblPfadLogoLinks.Name = "lblPfadLogoLinks"
        Me.lblPfadLogoLinks.Size = New System.Drawing.Size(84, 13)
        Me.lblPfadLogoLinks.TabIndex = 113
        Me.lblPfadLogoLinks.Text = "Pfad Logo Links"
        '
        'txtIBAN1
        '
        Me.txtIBAN1.Location = New System.Drawing.Point(581, 179)
        Me.txtIBAN1.Name = "txtIBAN1"
        Me.txtIBAN1.Size = New System.Drawing.Size(173, 20)
        Me.txtIBAN1.TabIndex = 29
        '
        'lblIBAN1
        '
        Me.lblIBAN1.AutoSize = True
        Me.lblIBAN1.Location = New System.Drawing.Point(528, 182)
        Me.lblIBAN1.Name = "lblIBAN1"
        Me.lblIBAN1.Size = New System.Drawing.Size(47, 13)
        Me.lblIBAN1.TabIndex = 111
        Me.lblIBAN1.Text = "IBAN (1)"
        '
        'txtBank1
        '
        Me.txtBank1.Location = New System.Drawing.Point(581, 153)
        Me.txtBank1.Name = "txtBank1"
        Me.txtBank1.Size = New System.Drawing.Size(490, 20)
        Me.txtBank1.TabIndex = 28
        '
        'lblBank1
        '
        Me.lblBank1.AutoSize = True
        Me.lblBank1.Location = New System.Drawing.Point(479, 156)
        Me.lblBank1.Name = "lblBank1"
        Me.lblBank1.Size = New System.Drawing.Size(96, 13)
        Me.lblBank1.TabIndex = 109
        Me.lblBank1.Text = "Name der Bank (1)"
        '
        'txtUStIdNr
        '
        Me.txtUStIdNr.Location = New System.Drawing.Point(581, 98)
        Me.txtUStIdNr.Name = "txtUStIdNr"
        Me.txtUStIdNr.Size = New System.Drawing.Size(104, 20)
        Me.txtUStIdNr.TabIndex = 26
        '
        'lblUStIdNr
        '
        Me.lblUStIdNr.AutoSize = True
        Me.lblUStIdNr.Location = New System.Drawing.Point(536, 101)
        Me.lblUStIdNr.Name = "lblUStIdNr"
        Me.lblUStIdNr.Size = New System.Drawing.Size(39, 13)
        Me.lblUStIdNr.TabIndex = 107
        Me.lblUStIdNr.Text = "USt ID"
        '
        'txtAmtsgericht
        '
        Me.txtAmtsgericht.Location = New System.Drawing.Point(581, 72)
        Me.txtAmtsgericht.Name = "txtAmtsgericht"
        Me.txtAmtsgericht.Size = New System.Drawing.Size(313, 20)
        Me.txtAmtsgericht.TabIndex = 25
        '
        'lblAmtsgericht
        '
        Me.lblAmtsgericht.AutoSize = True
        Me.lblAmtsgericht.Location = New System.Drawing.Point(513, 75)
        Me.lblAmtsgericht.Name = "lblAmtsgericht"
        Me.lblAmtsgericht.Size = New System.Drawing.Size(62, 13)
        Me.lblAmtsgericht.TabIndex = 105
        Me.lblAmtsgericht.Text = "Amtsgericht"
        '
        'txtSitzDerGesellschaft
        '
        Me.txtSitzDerGesellschaft.Location = New System.Drawing.Point(581, 46)
        Me.txtSitzDerGesellschaft.Name = "txtSitzDerGesellschaft"
        Me.txtSitzDerGesellschaft.Size = New System.Drawing.Size(313, 20)
        Me.txtSitzDerGesellschaft.TabIndex = 24
        '
        'lblSitzDerGesellschaft
        '
        Me.lblSitzDerGesellschaft.AutoSize = True
        Me.lblSitzDerGesellschaft.Location = New System.Drawing.Point(472, 49)
        Me.lblSitzDerGesellschaft.Name = "lblSitzDerGesellschaft"
        Me.lblSitzDerGesellschaft.Size = New System.Drawing.Size(103, 13)
        Me.lblSitzDerGesellschaft.TabIndex = 103
        Me.lblSitzDerGesellschaft.Text = "Sitz der Gesellschaft"
        '
        'txtMailKopf
        '
        Me.txtMailKopf.Location = New System.Drawing.Point(108, 280)
        Me.txtMailKopf.Name = "txtMailKopf"
        Me.txtMailKopf.Size = New System.Drawing.Size(343, 20)
        Me.txtMailKopf.TabIndex = 10
        '
        'lblMailKopf
        '
        Me.lblMailKopf.AutoSize = True
        Me.lblMailKopf.Location = New System.Drawing.Point(35, 283)
        Me.lblMailKopf.Name = "lblMailKopf"
        Me.lblMailKopf.Size = New System.Drawing.Size(67, 13)
        Me.lblMailKopf.TabIndex = 101
        Me.lblMailKopf.Text = "E-Mail (Kopf)"
        '
        'txtGeschaeftsfuehrer
        '
        Me.txtGeschaeftsfuehrer.Location = New System.Drawing.Point(581, 20)
        Me.txtGeschaeftsfuehrer.Name = "txtGeschaeftsfuehrer"
        Me.txtGeschaeftsfuehrer.Size = New System.Drawing.Size(313, 20)
        Me.txtGeschaeftsfuehrer.TabIndex = 23
        '
        'lblGeschaeftsfuehrer
        '
        Me.lblGeschaeftsfuehrer.AutoSize = True
        Me.lblGeschaeftsfuehrer.Location = New System.Drawing.Point(493, 23)
        Me.lblGeschaeftsfuehrer.Name = "lblGeschaeftsfuehrer"
        Me.lblGeschaeftsfuehrer.Size = New System.Drawing.Size(82, 13)
        Me.lblGeschaeftsfuehrer.TabIndex = 99
        Me.lblGeschaeftsfuehrer.Text = "Geschäftsführer"
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(108, 72)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(211, 20)
        Me.txtVorname.TabIndex = 2
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(53, 75)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(49, 13)
        Me.lblVorname.TabIndex = 97
        Me.lblVorname.Text = "Vorname"
        '
        'txtNachname
        '
        Me.txtNachname.Location = New System.Drawing.Point(108, 98)
        Me.txtNachname.Name = "txtNachname"
        Me.txtNachname.Size = New System.Drawing.Size(211, 20)
        Me.txtNachname.TabIndex = 3
        '
        'lblNachname
        '
        Me.lblNachname.AutoSize = True
        Me.lblNachname.Location = New System.Drawing.Point(43, 101)
        Me.lblNachname.Name = "lblNachname"
        Me.lblNachname.Size = New System.Drawing.Size(59, 13)
        Me.lblNachname.TabIndex = 95
        Me.lblNachname.Text = "Nachname"
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(108, 124)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(268, 20)
        Me.txtStrasse.TabIndex = 4
        '
        'lblStrasse
        '
        Me.lblStrasse.AutoSize = True
        Me.lblStrasse.Location = New System.Drawing.Point(64, 127)
        Me.lblStrasse.Name = "lblStrasse"
        Me.lblStrasse.Size = New System.Drawing.Size(38, 13)
        Me.lblStrasse.TabIndex = 93
        Me.lblStrasse.Text = "Straße"
        '
        'txtPLZ
        '
        Me.txtPLZ.Location = New System.Drawing.Point(108, 150)
        Me.txtPLZ.Name = "txtPLZ"
        Me.txtPLZ.Size = New System.Drawing.Size(48, 20)
        Me.txtPLZ.TabIndex = 5
        '
        'lblPLZ
        '
        Me.lblPLZ.AutoSize = True
        Me.lblPLZ.Location = New System.Drawing.Point(75, 153)
        Me.lblPLZ.Name = "lblPLZ"
        Me.lblPLZ.Size = New System.Drawing.Size(27, 13)
        Me.lblPLZ.TabIndex = 91
        Me.lblPLZ.Text = "PLZ"
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(108, 176)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(268, 20)
        Me.txtOrt.TabIndex = 6
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = True
        Me.lblOrt.Location = New System.Drawing.Point(81, 179)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(21, 13)
        Me.lblOrt.TabIndex = 89
        Me.lblOrt.Text = "Ort"
        '
        'txtLand
        '
        Me.txtLand.Location = New System.Drawing.Point(108, 202)
        Me.txtLand.Name = "txtLand"
        Me.txtLand.Size = New System.Drawing.Size(167, 20)
        Me.txtLand.TabIndex = 7
        '
        'lblLand
        '
        Me.lblLand.AutoSize = True
        Me.lblLand.Location = New System.Drawing.Point(71, 208)
        Me.lblLand.Name = "lblLand"
        Me.lblLand.Size = New System.Drawing.Size(31, 13)
        Me.lblLand.TabIndex = 87
        Me.lblLand.Text = "Land"
        '
        'txtTelKopf
        '
        Me.txtTelKopf.Location = New System.Drawing.Point(108, 228)
        Me.txtTelKopf.Name = "txtTelKopf"
        Me.txtTelKopf.Size = New System.Drawing.Size(109, 20)
        Me.txtTelKopf.TabIndex = 8
        '
        'lblTelefonKopf
        '
        Me.lblTelefonKopf.AutoSize = True
        Me.lblTelefonKopf.Location = New System.Drawing.Point(28, 231)
        Me.lblTelefonKopf.Name = "lblTelefonKopf"
        Me.lblTelefonKopf.Size = New System.Drawing.Size(74, 13)
        Me.lblTelefonKopf.TabIndex = 85
        Me.lblTelefonKopf.Text = "Telefon (Kopf)"
        '
        'txtFaxKopf
        '
        Me.txtFaxKopf.Location = New System.Drawing.Point(108, 254)
        Me.txtFaxKopf.Name = "txtFaxKopf"
        Me.txtFaxKopf.Size = New System.Drawing.Size(109, 20)
        Me.txtFaxKopf.TabIndex = 9
        '
        'lblFaxKopf
        '
        Me.lblFaxKopf.AutoSize = True
        Me.lblFaxKopf.Location = New System.Drawing.Point(47, 257)
        Me.lblFaxKopf.Name = "lblFaxKopf"
        Me.lblFaxKopf.Size = New System.Drawing.Size(55, 13)
        Me.lblFaxKopf.TabIndex = 83
        Me.lblFaxKopf.Text = "Fax (Kopf)"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(108, 46)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(109, 20)
        Me.txtTitel.TabIndex = 1
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Location = New System.Drawing.Point(75, 49)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(27, 13)
        Me.lblTitel.TabIndex = 81
        Me.lblTitel.Text = "Titel"
        '
        'txtFirmenName
        '
        Me.txtFirmenName.Location = New System.Drawing.Point(108, 20)
        Me.txtFirmenName.Name = "txtFirmenName"
        Me.txtFirmenName.Size = New System.Drawing.Size(343, 20)
        Me.txtFirmenName.TabIndex = 0
        '
        'lblFirma
        '
        Me.lblFirma.AutoSize = True
        Me.lblFirma.Location = New System.Drawing.Point(21, 23)
        Me.lblFirma.Name = "lblFirma"
        Me.lblFirma.Size = New System.Drawing.Size(81, 13)
        Me.lblFirma.TabIndex = 79
        Me.lblFirma.Text = "Name der Firma"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.NupAbstandUnterInhalt)
        Me.TabPage2.Controls.Add(Me.lblAbstandUnterInhalt)
        Me.TabPage2.Controls.Add(Me.NupAbstandUnterAnschrift)
        Me.TabPage2.Controls.Add(Me.lblZeichenGrößeBody)
        Me.TabPage2.Controls.Add(Me.lblAbstandUnterDerAnschrift)
        Me.TabPage2.Controls.Add(Me.nupZeichenGrößeBody)
        Me.TabPage2.Controls.Add(Me.NupAbstandUnterLogo)
        Me.TabPage2.Controls.Add(Me.btnTextVorschauUnten)
        Me.TabPage2.Controls.Add(Me.lblAbstandUnterDemLogo)
        Me.TabPage2.Controls.Add(Me.btnTextVorschauOben)
        Me.TabPage2.Controls.Add(Me.gbTextFormatierungen)
        Me.TabPage2.Controls.Add(Me.txtTextUnten)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtTextOben)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.gbPlatzhalter)
        Me.TabPage2.Controls.Add(Me.lblHoeheContent)
        Me.TabPage2.Controls.Add(Me.nupHoeheContent)
        Me.TabPage2.Controls.Add(Me.lblHoeheKopfZeile)
        Me.TabPage2.Controls.Add(Me.nupHoeheKopfZeile)
        Me.TabPage2.Controls.Add(Me.txtAnrede)
        Me.TabPage2.Controls.Add(Me.lblAnrede)
        Me.TabPage2.Controls.Add(Me.txtBetreff)
        Me.TabPage2.Controls.Add(Me.lblBetreffAngebostsschreiben)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1102, 565)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Anschreiben"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'NupAbstandUnterInhalt
        '
        Me.NupAbstandUnterInhalt.Location = New System.Drawing.Point(675, 527)
        Me.NupAbstandUnterInhalt.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NupAbstandUnterInhalt.Name = "NupAbstandUnterInhalt"
        Me.NupAbstandUnterInhalt.Size = New System.Drawing.Size(45, 20)
        Me.NupAbstandUnterInhalt.TabIndex = 147
        Me.NupAbstandUnterInhalt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAbstandUnterInhalt
        '
        Me.lblAbstandUnterInhalt.AutoSize = True
        Me.lblAbstandUnterInhalt.ForeColor = System.Drawing.Color.Red
        Me.lblAbstandUnterInhalt.Location = New System.Drawing.Point(339, 530)
        Me.lblAbstandUnterInhalt.Name = "lblAbstandUnterInhalt"
        Me.lblAbstandUnterInhalt.Size = New System.Drawing.Size(330, 13)
        Me.lblAbstandUnterInhalt.TabIndex = 148
        Me.lblAbstandUnterInhalt.Text = "Anzahl Leerzeilen unter dem Inhalt  bis zur Fußzeile (PDF und Druck)"
        '
        'NupAbstandUnterAnschrift
        '
        Me.NupAbstandUnterAnschrift.Location = New System.Drawing.Point(675, 500)
        Me.NupAbstandUnterAnschrift.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NupAbstandUnterAnschrift.Name = "NupAbstandUnterAnschrift"
        Me.NupAbstandUnterAnschrift.Size = New System.Drawing.Size(45, 20)
        Me.NupAbstandUnterAnschrift.TabIndex = 145
        Me.NupAbstandUnterAnschrift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblZeichenGrößeBody
        '
        Me.lblZeichenGrößeBody.AutoSize = True
        Me.lblZeichenGrößeBody.ForeColor = System.Drawing.Color.Red
        Me.lblZeichenGrößeBody.Location = New System.Drawing.Point(15, 529)
        Me.lblZeichenGrößeBody.Name = "lblZeichenGrößeBody"
        Me.lblZeichenGrößeBody.Size = New System.Drawing.Size(237, 13)
        Me.lblZeichenGrößeBody.TabIndex = 142
        Me.lblZeichenGrößeBody.Text = "Zeichengröße für das Angebostsschreiben (PDF)"
        '
        'lblAbstandUnterDerAnschrift
        '
        Me.lblAbstandUnterDerAnschrift.AutoSize = True
        Me.lblAbstandUnterDerAnschrift.ForeColor = System.Drawing.Color.Red
        Me.lblAbstandUnterDerAnschrift.Location = New System.Drawing.Point(407, 503)
        Me.lblAbstandUnterDerAnschrift.Name = "lblAbstandUnterDerAnschrift"
        Me.lblAbstandUnterDerAnschrift.Size = New System.Drawing.Size(262, 13)
        Me.lblAbstandUnterDerAnschrift.TabIndex = 146
        Me.lblAbstandUnterDerAnschrift.Text = "Anzahl Leerzeilen unter der Anschrift (PDF und Druck)"
        '
        'nupZeichenGrößeBody
        '
        Me.nupZeichenGrößeBody.Location = New System.Drawing.Point(258, 526)
        Me.nupZeichenGrößeBody.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nupZeichenGrößeBody.Minimum = New Decimal(New Integer() {85, 0, 0, 0})
        Me.nupZeichenGrößeBody.Name = "nupZeichenGrößeBody"
        Me.nupZeichenGrößeBody.Size = New System.Drawing.Size(45, 20)
        Me.nupZeichenGrößeBody.TabIndex = 6
        Me.nupZeichenGrößeBody.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nupZeichenGrößeBody.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'NupAbstandUnterLogo
        '
        Me.NupAbstandUnterLogo.Location = New System.Drawing.Point(675, 473)
        Me.NupAbstandUnterLogo.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NupAbstandUnterLogo.Name = "NupAbstandUnterLogo"
        Me.NupAbstandUnterLogo.Size = New System.Drawing.Size(45, 20)
        Me.NupAbstandUnterLogo.TabIndex = 143
        Me.NupAbstandUnterLogo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTextVorschauUnten
        '
        Me.btnTextVorschauUnten.Location = New System.Drawing.Point(741, 423)
        Me.btnTextVorschauUnten.Name = "btnTextVorschauUnten"
        Me.btnTextVorschauUnten.Size = New System.Drawing.Size(110, 28)
        Me.btnTextVorschauUnten.TabIndex = 140
        Me.btnTextVorschauUnten.Text = "Vorschau anzeigen"
        Me.btnTextVorschauUnten.UseVisualStyleBackColor = True
        '
        'lblAbstandUnterDemLogo
        '
        Me.lblAbstandUnterDemLogo.AutoSize = True
        Me.lblAbstandUnterDemLogo.ForeColor = System.Drawing.Color.Red
        Me.lblAbstandUnterDemLogo.Location = New System.Drawing.Point(419, 475)
        Me.lblAbstandUnterDemLogo.Name = "lblAbstandUnterDemLogo"
        Me.lblAbstandUnterDemLogo.Size = New System.Drawing.Size(250, 13)
        Me.lblAbstandUnterDemLogo.TabIndex = 144
        Me.lblAbstandUnterDemLogo.Text = "Anzahl Leerzeilen unter dem Logo (PDF und Druck)"
        '
        'btnTextVorschauOben
        '
        Me.btnTextVorschauOben.Location = New System.Drawing.Point(741, 226)
        Me.btnTextVorschauOben.Name = "btnTextVorschauOben"
        Me.btnTextVorschauOben.Size = New System.Drawing.Size(110, 28)
        Me.btnTextVorschauOben.TabIndex = 139
        Me.btnTextVorschauOben.Text = "Vorschau anzeigen"
        Me.btnTextVorschauOben.UseVisualStyleBackColor = True
        '
        'gbTextFormatierungen
        '
        Me.gbTextFormatierungen.Controls.Add(Me.optAnschreibenZeilenumbruch)
        Me.gbTextFormatierungen.Controls.Add(Me.optAnschreibenAufzählungsPunkte)
        Me.gbTextFormatierungen.Controls.Add(Me.optAnschreibenAufzählung)
        Me.gbTextFormatierungen.Controls.Add(Me.optAnschreibenKursiv)
        Me.gbTextFormatierungen.Controls.Add(Me.optAnschreibenUnterstreichen)
        Me.gbTextFormatierungen.Controls.Add(Me.optAnschreibenFett)
        Me.gbTextFormatierungen.Controls.Add(Me.cmdFormatierungAnschreibenEinfügen)
        Me.gbTextFormatierungen.Location = New System.Drawing.Point(869, 337)
        Me.gbTextFormatierungen.Name = "gbTextFormatierungen"
        Me.gbTextFormatierungen.Size = New System.Drawing.Size(212, 212)
        Me.gbTextFormatierungen.TabIndex = 138
        Me.gbTextFormatierungen.TabStop = False
        Me.gbTextFormatierungen.Text = "Text-Formatierung (HTML-Tag)"
        '
        'optAnschreibenZeilenumbruch
        '
        Me.optAnschreibenZeilenumbruch.AutoSize = True
        Me.optAnschreibenZeilenumbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnschreibenZeilenumbruch.Location = New System.Drawing.Point(13, 92)
        Me.optAnschreibenZeilenumbruch.Name = "optAnschreibenZeilenumbruch"
        Me.optAnschreibenZeilenumbruch.Size = New System.Drawing.Size(119, 17)
        Me.optAnschreibenZeilenumbruch.TabIndex = 21
        Me.optAnschreibenZeilenumbruch.Text = "<br> Zeilenumbruch"
        Me.optAnschreibenZeilenumbruch.UseVisualStyleBackColor = True
        '
        'optAnschreibenAufzählungsPunkte
        '
        Me.optAnschreibenAufzählungsPunkte.AutoSize = True
        Me.optAnschreibenAufzählungsPunkte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnschreibenAufzählungsPunkte.Location = New System.Drawing.Point(30, 138)
        Me.optAnschreibenAufzählungsPunkte.Name = "optAnschreibenAufzählungsPunkte"
        Me.optAnschreibenAufzählungsPunkte.Size = New System.Drawing.Size(163, 17)
        Me.optAnschreibenAufzählungsPunkte.TabIndex = 19
        Me.optAnschreibenAufzählungsPunkte.Text = "<li> Aufzählungs-Punkte </li>"
        Me.optAnschreibenAufzählungsPunkte.UseVisualStyleBackColor = True
        '
        'optAnschreibenAufzählung
        '
        Me.optAnschreibenAufzählung.AutoSize = True
        Me.optAnschreibenAufzählung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnschreibenAufzählung.Location = New System.Drawing.Point(15, 115)
        Me.optAnschreibenAufzählung.Name = "optAnschreibenAufzählung"
        Me.optAnschreibenAufzählung.Size = New System.Drawing.Size(129, 17)
        Me.optAnschreibenAufzählung.TabIndex = 18
        Me.optAnschreibenAufzählung.Text = "<ul> Aufzählung </ul>"
        Me.optAnschreibenAufzählung.UseVisualStyleBackColor = True
        '
        'optAnschreibenKursiv
        '
        Me.optAnschreibenKursiv.AutoSize = True
        Me.optAnschreibenKursiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnschreibenKursiv.Location = New System.Drawing.Point(13, 69)
        Me.optAnschreibenKursiv.Name = "optAnschreibenKursiv"
        Me.optAnschreibenKursiv.Size = New System.Drawing.Size(93, 17)
        Me.optAnschreibenKursiv.TabIndex = 16
        Me.optAnschreibenKursiv.Text = "<i> Kursiv </i>"
        Me.optAnschreibenKursiv.UseVisualStyleBackColor = True
        '
        'optAnschreibenUnterstreichen
        '
        Me.optAnschreibenUnterstreichen.AutoSize = True
        Me.optAnschreibenUnterstreichen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnschreibenUnterstreichen.Location = New System.Drawing.Point(13, 46)
        Me.optAnschreibenUnterstreichen.Name = "optAnschreibenUnterstreichen"
        Me.optAnschreibenUnterstreichen.Size = New System.Drawing.Size(141, 17)
        Me.optAnschreibenUnterstreichen.TabIndex = 15
        Me.optAnschreibenUnterstreichen.Text = "<u> Unterstreichen </u>"
        Me.optAnschreibenUnterstreichen.UseVisualStyleBackColor = True
        '
        'optAnschreibenFett
        '
        Me.optAnschreibenFett.AutoSize = True
        Me.optAnschreibenFett.Checked = True
        Me.optAnschreibenFett.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAnschreibenFett.Location = New System.Drawing.Point(13, 23)
        Me.optAnschreibenFett.Name = "optAnschreibenFett"
        Me.optAnschreibenFett.Size = New System.Drawing.Size(103, 17)
        Me.optAnschreibenFett.TabIndex = 14
        Me.optAnschreibenFett.TabStop = True
        Me.optAnschreibenFett.Text = "<b> Fett </b>"
        Me.optAnschreibenFett.UseVisualStyleBackColor = True
        '
        'cmdFormatierungAnschreibenEinfügen
        '
        Me.cmdFormatierungAnschreibenEinfügen.AccessibleDescription = ""
        Me.cmdFormatierungAnschreibenEinfügen.Location = New System.Drawing.Point(15, 165)
        Me.cmdFormatierungAnschreibenEinfügen.Name = "cmdFormatierungAnschreibenEinfügen"
        Me.cmdFormatierungAnschreibenEinfügen.Size = New System.Drawing.Size(181, 30)
        Me.cmdFormatierungAnschreibenEinfügen.TabIndex = 20
        Me.cmdFormatierungAnschreibenEinfügen.Tag = ""
        Me.cmdFormatierungAnschreibenEinfügen.Text = "<<  beim Cursor einfügen"
        Me.cmdFormatierungAnschreibenEinfügen.UseVisualStyleBackColor = False
        '
        'txtTextUnten
        '
        Me.txtTextUnten.Location = New System.Drawing.Point(181, 269)
        Me.txtTextUnten.Multiline = True
        Me.txtTextUnten.Name = "txtTextUnten"
        Me.txtTextUnten.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextUnten.Size = New System.Drawing.Size(539, 182)
        Me.txtTextUnten.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 272)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 13)
        Me.Label2.TabIndex = 137
        Me.Label2.Text = "Text unter der Angebots-Tabelle"
        '
        'txtTextOben
        '
        Me.txtTextOben.Location = New System.Drawing.Point(181, 72)
        Me.txtTextOben.Multiline = True
        Me.txtTextOben.Name = "txtTextOben"
        Me.txtTextOben.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextOben.Size = New System.Drawing.Size(539, 182)
        Me.txtTextOben.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 13)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Text über der Angebots-Tabelle"
        '
        'gbPlatzhalter
        '
        Me.gbPlatzhalter.Controls.Add(Me.lblAuswahlPlatzhalterAnschreiben)
        Me.gbPlatzhalter.Controls.Add(Me.cmdPlatzhalterAnschreibenEinfügen)
        Me.gbPlatzhalter.Controls.Add(Me.dgvPlatzhalterAnschreiben)
        Me.gbPlatzhalter.Location = New System.Drawing.Point(868, 10)
        Me.gbPlatzhalter.Name = "gbPlatzhalter"
        Me.gbPlatzhalter.Size = New System.Drawing.Size(213, 307)
        Me.gbPlatzhalter.TabIndex = 133
        Me.gbPlatzhalter.TabStop = False
        Me.gbPlatzhalter.Text = "Platzhalter für Felder"
        '
        'lblAuswahlPlatzhalterAnschreiben
        '
        Me.lblAuswahlPlatzhalterAnschreiben.AutoSize = True
        Me.lblAuswahlPlatzhalterAnschreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuswahlPlatzhalterAnschreiben.Location = New System.Drawing.Point(13, 230)
        Me.lblAuswahlPlatzhalterAnschreiben.Name = "lblAuswahlPlatzhalterAnschreiben"
        Me.lblAuswahlPlatzhalterAnschreiben.Size = New System.Drawing.Size(76, 15)
        Me.lblAuswahlPlatzhalterAnschreiben.TabIndex = 130
        Me.lblAuswahlPlatzhalterAnschreiben.Text = "Platzhalter"
        '
        'cmdPlatzhalterAnschreibenEinfügen
        '
        Me.cmdPlatzhalterAnschreibenEinfügen.AccessibleDescription = ""
        Me.cmdPlatzhalterAnschreibenEinfügen.Location = New System.Drawing.Point(16, 259)
        Me.cmdPlatzhalterAnschreibenEinfügen.Name = "cmdPlatzhalterAnschreibenEinfügen"
        Me.cmdPlatzhalterAnschreibenEinfügen.Size = New System.Drawing.Size(181, 30)
        Me.cmdPlatzhalterAnschreibenEinfügen.TabIndex = 13
        Me.cmdPlatzhalterAnschreibenEinfügen.Tag = ""
        Me.cmdPlatzhalterAnschreibenEinfügen.Text = "<<  beim Cursor einfügen"
        Me.cmdPlatzhalterAnschreibenEinfügen.UseVisualStyleBackColor = False
        '
        'dgvPlatzhalterAnschreiben
        '
        Me.dgvPlatzhalterAnschreiben.AllowUserToAddRows = False
        Me.dgvPlatzhalterAnschreiben.AllowUserToDeleteRows = False
        Me.dgvPlatzhalterAnschreiben.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlatzhalterAnschreiben.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPlatzhalterAnschreiben.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlatzhalterAnschreiben.Location = New System.Drawing.Point(16, 19)
        Me.dgvPlatzhalterAnschreiben.MultiSelect = False
        Me.dgvPlatzhalterAnschreiben.Name = "dgvPlatzhalterAnschreiben"
        Me.dgvPlatzhalterAnschreiben.ReadOnly = True
        Me.dgvPlatzhalterAnschreiben.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvPlatzhalterAnschreiben.RowHeadersVisible = False
        Me.dgvPlatzhalterAnschreiben.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPlatzhalterAnschreiben.Size = New System.Drawing.Size(181, 197)
        Me.dgvPlatzhalterAnschreiben.TabIndex = 12
        '
        'lblHoeheContent
        '
        Me.lblHoeheContent.AutoSize = True
        Me.lblHoeheContent.ForeColor = System.Drawing.Color.Blue
        Me.lblHoeheContent.Location = New System.Drawing.Point(113, 501)
        Me.lblHoeheContent.Name = "lblHoeheContent"
        Me.lblHoeheContent.Size = New System.Drawing.Size(139, 13)
        Me.lblHoeheContent.TabIndex = 132
        Me.lblHoeheContent.Text = "Beginn der Fußzeile (HTML)"
        '
        'nupHoeheContent
        '
        Me.nupHoeheContent.Location = New System.Drawing.Point(258, 499)
        Me.nupHoeheContent.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nupHoeheContent.Minimum = New Decimal(New Integer() {160, 0, 0, 0})
        Me.nupHoeheContent.Name = "nupHoeheContent"
        Me.nupHoeheContent.Size = New System.Drawing.Size(45, 20)
        Me.nupHoeheContent.TabIndex = 5
        Me.nupHoeheContent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nupHoeheContent.Value = New Decimal(New Integer() {170, 0, 0, 0})
        '
        'lblHoeheKopfZeile
        '
        Me.lblHoeheKopfZeile.AutoSize = True
        Me.lblHoeheKopfZeile.ForeColor = System.Drawing.Color.Blue
        Me.lblHoeheKopfZeile.Location = New System.Drawing.Point(107, 475)
        Me.lblHoeheKopfZeile.Name = "lblHoeheKopfZeile"
        Me.lblHoeheKopfZeile.Size = New System.Drawing.Size(145, 13)
        Me.lblHoeheKopfZeile.TabIndex = 131
        Me.lblHoeheKopfZeile.Text = "Höhe Kopfzeile Logo (HTML)"
        '
        'nupHoeheKopfZeile
        '
        Me.nupHoeheKopfZeile.Location = New System.Drawing.Point(258, 473)
        Me.nupHoeheKopfZeile.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nupHoeheKopfZeile.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nupHoeheKopfZeile.Name = "nupHoeheKopfZeile"
        Me.nupHoeheKopfZeile.Size = New System.Drawing.Size(45, 20)
        Me.nupHoeheKopfZeile.TabIndex = 4
        Me.nupHoeheKopfZeile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nupHoeheKopfZeile.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'txtAnrede
        '
        Me.txtAnrede.Location = New System.Drawing.Point(181, 42)
        Me.txtAnrede.Name = "txtAnrede"
        Me.txtAnrede.Size = New System.Drawing.Size(670, 20)
        Me.txtAnrede.TabIndex = 1
        '
        'lblAnrede
        '
        Me.lblAnrede.AutoSize = True
        Me.lblAnrede.Location = New System.Drawing.Point(134, 45)
        Me.lblAnrede.Name = "lblAnrede"
        Me.lblAnrede.Size = New System.Drawing.Size(41, 13)
        Me.lblAnrede.TabIndex = 130
        Me.lblAnrede.Text = "Anrede"
        '
        'txtBetreff
        '
        Me.txtBetreff.Location = New System.Drawing.Point(181, 16)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(670, 20)
        Me.txtBetreff.TabIndex = 0
        '
        'lblBetreffAngebostsschreiben
        '
        Me.lblBetreffAngebostsschreiben.AutoSize = True
        Me.lblBetreffAngebostsschreiben.Location = New System.Drawing.Point(137, 19)
        Me.lblBetreffAngebostsschreiben.Name = "lblBetreffAngebostsschreiben"
        Me.lblBetreffAngebostsschreiben.Size = New System.Drawing.Size(38, 13)
        Me.lblBetreffAngebostsschreiben.TabIndex = 129
        Me.lblBetreffAngebostsschreiben.Text = "Betreff"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblTextSerienMail)
        Me.TabPage3.Controls.Add(Me.lblBetreffSerienMail)
        Me.TabPage3.Controls.Add(Me.lblBetreffAnAutohaus)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.gbTextFormatierungenMail)
        Me.TabPage3.Controls.Add(Me.txtTextSerienMail)
        Me.TabPage3.Controls.Add(Me.gbPlatzhalterMail)
        Me.TabPage3.Controls.Add(Me.txtBetreffSerienMail)
        Me.TabPage3.Controls.Add(Me.txtBetreffAnAutohaus)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1102, 565)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "E-Mail"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblTextSerienMail
        '
        Me.lblTextSerienMail.AutoSize = True
        Me.lblTextSerienMail.Location = New System.Drawing.Point(50, 76)
        Me.lblTextSerienMail.Name = "lblTextSerienMail"
        Me.lblTextSerienMail.Size = New System.Drawing.Size(125, 13)
        Me.lblTextSerienMail.TabIndex = 148
        Me.lblTextSerienMail.Text = "Text für die Serien-E-Mail"
        '
        'lblBetreffSerienMail
        '
        Me.lblBetreffSerienMail.AutoSize = True
        Me.lblBetreffSerienMail.Location = New System.Drawing.Point(40, 46)
        Me.lblBetreffSerienMail.Name = "lblBetreffSerienMail"
        Me.lblBetreffSerienMail.Size = New System.Drawing.Size(135, 13)
        Me.lblBetreffSerienMail.TabIndex = 147
        Me.lblBetreffSerienMail.Text = "Betreff für die Serien-E-Mail"
        '
        'lblBetreffAnAutohaus
        '
        Me.lblBetreffAnAutohaus.AutoSize = True
        Me.lblBetreffAnAutohaus.Location = New System.Drawing.Point(54, 20)
        Me.lblBetreffAnAutohaus.Name = "lblBetreffAnAutohaus"
        Me.lblBetreffAnAutohaus.Size = New System.Drawing.Size(121, 13)
        Me.lblBetreffAnAutohaus.TabIndex = 146
        Me.lblBetreffAnAutohaus.Text = "Betreff an das Autohaus"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(741, 290)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 28)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Vorschau anzeigen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'gbTextFormatierungenMail
        '
        Me.gbTextFormatierungenMail.Controls.Add(Me.optMailAufzählungsPunkte)
        Me.gbTextFormatierungenMail.Controls.Add(Me.optMailAufzählung)
        Me.gbTextFormatierungenMail.Controls.Add(Me.optMailKursiv)
        Me.gbTextFormatierungenMail.Controls.Add(Me.optMailUnterstreichen)
        Me.gbTextFormatierungenMail.Controls.Add(Me.optMailFett)
        Me.gbTextFormatierungenMail.Controls.Add(Me.cmdFormatierungMailEinfügen)
        Me.gbTextFormatierungenMail.Location = New System.Drawing.Point(869, 338)
        Me.gbTextFormatierungenMail.Name = "gbTextFormatierungenMail"
        Me.gbTextFormatierungenMail.Size = New System.Drawing.Size(212, 212)
        Me.gbTextFormatierungenMail.TabIndex = 144
        Me.gbTextFormatierungenMail.TabStop = False
        Me.gbTextFormatierungenMail.Text = "Text-Formatierung (HTML-Tag)"
        '
        'optMailAufzählungsPunkte
        '
        Me.optMailAufzählungsPunkte.AutoSize = True
        Me.optMailAufzählungsPunkte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMailAufzählungsPunkte.Location = New System.Drawing.Point(30, 137)
        Me.optMailAufzählungsPunkte.Name = "optMailAufzählungsPunkte"
        Me.optMailAufzählungsPunkte.Size = New System.Drawing.Size(163, 17)
        Me.optMailAufzählungsPunkte.TabIndex = 11
        Me.optMailAufzählungsPunkte.Text = "<li> Aufzählungs-Punkte </li>"
        Me.optMailAufzählungsPunkte.UseVisualStyleBackColor = True
        '
        'optMailAufzählung
        '
        Me.optMailAufzählung.AutoSize = True
        Me.optMailAufzählung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMailAufzählung.Location = New System.Drawing.Point(15, 114)
        Me.optMailAufzählung.Name = "optMailAufzählung"
        Me.optMailAufzählung.Size = New System.Drawing.Size(129, 17)
        Me.optMailAufzählung.TabIndex = 10
        Me.optMailAufzählung.Text = "<ul> Aufzählung </ul>"
        Me.optMailAufzählung.UseVisualStyleBackColor = True
        '
        'optMailKursiv
        '
        Me.optMailKursiv.AutoSize = True
        Me.optMailKursiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMailKursiv.Location = New System.Drawing.Point(13, 69)
        Me.optMailKursiv.Name = "optMailKursiv"
        Me.optMailKursiv.Size = New System.Drawing.Size(93, 17)
        Me.optMailKursiv.TabIndex = 8
        Me.optMailKursiv.Text = "<i> Kursiv </i>"
        Me.optMailKursiv.UseVisualStyleBackColor = True
        '
        'optMailUnterstreichen
        '
        Me.optMailUnterstreichen.AutoSize = True
        Me.optMailUnterstreichen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMailUnterstreichen.Location = New System.Drawing.Point(13, 46)
        Me.optMailUnterstreichen.Name = "optMailUnterstreichen"
        Me.optMailUnterstreichen.Size = New System.Drawing.Size(141, 17)
        Me.optMailUnterstreichen.TabIndex = 7
        Me.optMailUnterstreichen.Text = "<u> Unterstreichen </u>"
        Me.optMailUnterstreichen.UseVisualStyleBackColor = True
        '
        'optMailFett
        '
        Me.optMailFett.AutoSize = True
        Me.optMailFett.Checked = True
        Me.optMailFett.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMailFett.Location = New System.Drawing.Point(13, 23)
        Me.optMailFett.Name = "optMailFett"
        Me.optMailFett.Size = New System.Drawing.Size(103, 17)
        Me.optMailFett.TabIndex = 6
        Me.optMailFett.TabStop = True
        Me.optMailFett.Text = "<b> Fett </b>"
        Me.optMailFett.UseVisualStyleBackColor = True
        '
        'cmdFormatierungMailEinfügen
        '
        Me.cmdFormatierungMailEinfügen.AccessibleDescription = ""
        Me.cmdFormatierungMailEinfügen.Location = New System.Drawing.Point(15, 165)
        Me.cmdFormatierungMailEinfügen.Name = "cmdFormatierungMailEinfügen"
        Me.cmdFormatierungMailEinfügen.Size = New System.Drawing.Size(181, 30)
        Me.cmdFormatierungMailEinfügen.TabIndex = 12
        Me.cmdFormatierungMailEinfügen.Tag = ""
        Me.cmdFormatierungMailEinfügen.Text = "<<  im Textfeld einfügen"
        Me.cmdFormatierungMailEinfügen.UseVisualStyleBackColor = False
        '
        'txtTextSerienMail
        '
        Me.txtTextSerienMail.Location = New System.Drawing.Point(181, 73)
        Me.txtTextSerienMail.Multiline = True
        Me.txtTextSerienMail.Name = "txtTextSerienMail"
        Me.txtTextSerienMail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextSerienMail.Size = New System.Drawing.Size(539, 245)
        Me.txtTextSerienMail.TabIndex = 2
        '
        'gbPlatzhalterMail
        '
        Me.gbPlatzhalterMail.Controls.Add(Me.lblAuswahlPlatzhalterMail)
        Me.gbPlatzhalterMail.Controls.Add(Me.cmdPlatzhalterMailEinfügen)
        Me.gbPlatzhalterMail.Controls.Add(Me.dgvPlatzhalterMail)
        Me.gbPlatzhalterMail.Location = New System.Drawing.Point(868, 11)
        Me.gbPlatzhalterMail.Name = "gbPlatzhalterMail"
        Me.gbPlatzhalterMail.Size = New System.Drawing.Size(213, 307)
        Me.gbPlatzhalterMail.TabIndex = 143
        Me.gbPlatzhalterMail.TabStop = False
        Me.gbPlatzhalterMail.Text = "Platzhalter für Felder"
        '
        'lblAuswahlPlatzhalterMail
        '
        Me.lblAuswahlPlatzhalterMail.AutoSize = True
        Me.lblAuswahlPlatzhalterMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuswahlPlatzhalterMail.Location = New System.Drawing.Point(13, 230)
        Me.lblAuswahlPlatzhalterMail.Name = "lblAuswahlPlatzhalterMail"
        Me.lblAuswahlPlatzhalterMail.Size = New System.Drawing.Size(76, 15)
        Me.lblAuswahlPlatzhalterMail.TabIndex = 130
        Me.lblAuswahlPlatzhalterMail.Text = "Platzhalter"
        '
        'cmdPlatzhalterMailEinfügen
        '
        Me.cmdPlatzhalterMailEinfügen.AccessibleDescription = ""
        Me.cmdPlatzhalterMailEinfügen.Location = New System.Drawing.Point(16, 259)
        Me.cmdPlatzhalterMailEinfügen.Name = "cmdPlatzhalterMailEinfügen"
        Me.cmdPlatzhalterMailEinfügen.Size = New System.Drawing.Size(181, 30)
        Me.cmdPlatzhalterMailEinfügen.TabIndex = 5
        Me.cmdPlatzhalterMailEinfügen.Tag = ""
        Me.cmdPlatzhalterMailEinfügen.Text = "<<  im Textfeld einfügen"
        Me.cmdPlatzhalterMailEinfügen.UseVisualStyleBackColor = False
        '
        'dgvPlatzhalterMail
        '
        Me.dgvPlatzhalterMail.AllowUserToAddRows = False
        Me.dgvPlatzhalterMail.AllowUserToDeleteRows = False
        Me.dgvPlatzhalterMail.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlatzhalterMail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPlatzhalterMail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlatzhalterMail.Location = New System.Drawing.Point(16, 19)
        Me.dgvPlatzhalterMail.MultiSelect = False
        Me.dgvPlatzhalterMail.Name = "dgvPlatzhalterMail"
        Me.dgvPlatzhalterMail.ReadOnly = True
        Me.dgvPlatzhalterMail.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvPlatzhalterMail.RowHeadersVisible = False
        Me.dgvPlatzhalterMail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPlatzhalterMail.Size = New System.Drawing.Size(181, 197)
        Me.dgvPlatzhalterMail.TabIndex = 4
        '
        'txtBetreffSerienMail
        '
        Me.txtBetreffSerienMail.Location = New System.Drawing.Point(181, 43)
        Me.txtBetreffSerienMail.Name = "txtBetreffSerienMail"
        Me.txtBetreffSerienMail.Size = New System.Drawing.Size(670, 20)
        Me.txtBetreffSerienMail.TabIndex = 1
        '
        'txtBetreffAnAutohaus
        '
        Me.txtBetreffAnAutohaus.Location = New System.Drawing.Point(181, 17)
        Me.txtBetreffAnAutohaus.Name = "txtBetreffAnAutohaus"
        Me.txtBetreffAnAutohaus.Size = New System.Drawing.Size(670, 20)
        Me.txtBetreffAnAutohaus.TabIndex = 0
        '
        'frmAngebotsDaten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1134, 615)
        Me.Controls.Add(Me.TbcNutzerdaten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAngebotsDaten"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Angebotsdaten"
        Me.TbcNutzerdaten.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.nudHoeheLogoRechts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHoeheLogoLinks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.NupAbstandUnterInhalt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NupAbstandUnterAnschrift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupZeichenGrößeBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NupAbstandUnterLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTextFormatierungen.ResumeLayout(False)
        Me.gbTextFormatierungen.PerformLayout()
        Me.gbPlatzhalter.ResumeLayout(False)
        Me.gbPlatzhalter.PerformLayout()
        CType(Me.dgvPlatzhalterAnschreiben, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupHoeheContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupHoeheKopfZeile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.gbTextFormatierungenMail.ResumeLayout(False)
        Me.gbTextFormatierungenMail.PerformLayout()
        Me.gbPlatzhalterMail.ResumeLayout(False)
        Me.gbPlatzhalterMail.PerformLayout()
        CType(Me.dgvPlatzhalterMail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TbcNutzerdaten As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblHoeheLogoRechts As System.Windows.Forms.Label
    Friend WithEvents nudHoeheLogoRechts As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHoeheLogoLinks As System.Windows.Forms.Label
    Friend WithEvents nudHoeheLogoLinks As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtIBAN2 As System.Windows.Forms.TextBox
    Friend WithEvents lblBAN2 As System.Windows.Forms.Label
    Friend WithEvents txtBank2 As System.Windows.Forms.TextBox
    Friend WithEvents lblBank2 As System.Windows.Forms.Label
    Friend WithEvents txtPfadLogoRechts As System.Windows.Forms.TextBox
    Friend WithEvents lblPfadLogoRechts As System.Windows.Forms.Label
    Friend WithEvents txtPfadLogoLinks As System.Windows.Forms.TextBox
    Friend WithEvents lblPfadLogoLinks As System.Windows.Forms.Label
    Friend WithEvents txtIBAN1 As System.Windows.Forms.TextBox
    Friend WithEvents lblIBAN1 As System.Windows.Forms.Label
    Friend WithEvents txtBank1 As System.Windows.Forms.TextBox
    Friend WithEvents lblBank1 As System.Windows.Forms.Label
    Friend WithEvents txtUStIdNr As System.Windows.Forms.TextBox
    Friend WithEvents lblUStIdNr As System.Windows.Forms.Label
    Friend WithEvents txtAmtsgericht As System.Windows.Forms.TextBox
    Friend WithEvents lblAmtsgericht As System.Windows.Forms.Label
    Friend WithEvents txtSitzDerGesellschaft As System.Windows.Forms.TextBox
    Friend WithEvents lblSitzDerGesellschaft As System.Windows.Forms.Label
    Friend WithEvents txtMailKopf As System.Windows.Forms.TextBox
    Friend WithEvents lblMailKopf As System.Windows.Forms.Label
    Friend WithEvents txtGeschaeftsfuehrer As System.Windows.Forms.TextBox
    Friend WithEvents lblGeschaeftsfuehrer As System.Windows.Forms.Label
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents lblVorname As System.Windows.Forms.Label
    Friend WithEvents txtNachname As System.Windows.Forms.TextBox
    Friend WithEvents lblNachname As System.Windows.Forms.Label
    Friend WithEvents txtStrasse As System.Windows.Forms.TextBox
    Friend WithEvents lblStrasse As System.Windows.Forms.Label
    Friend WithEvents txtPLZ As System.Windows.Forms.TextBox
    Friend WithEvents lblPLZ As System.Windows.Forms.Label
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents txtLand As System.Windows.Forms.TextBox
    Friend WithEvents lblLand As System.Windows.Forms.Label
    Friend WithEvents txtTelKopf As System.Windows.Forms.TextBox
    Friend WithEvents lblTelefonKopf As System.Windows.Forms.Label
    Friend WithEvents txtFaxKopf As System.Windows.Forms.TextBox
    Friend WithEvents lblFaxKopf As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents txtFirmenName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirma As System.Windows.Forms.Label
    Friend WithEvents lblHoeheContent As System.Windows.Forms.Label
    Friend WithEvents nupHoeheContent As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHoeheKopfZeile As System.Windows.Forms.Label
    Friend WithEvents nupHoeheKopfZeile As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAnrede As System.Windows.Forms.TextBox
    Friend WithEvents lblAnrede As System.Windows.Forms.Label
    Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
    Friend WithEvents lblBetreffAngebostsschreiben As System.Windows.Forms.Label
    Friend WithEvents gbPlatzhalter As System.Windows.Forms.GroupBox
    Friend WithEvents txtTextOben As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTextUnten As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvPlatzhalterAnschreiben As System.Windows.Forms.DataGridView
    Friend WithEvents cmdPlatzhalterAnschreibenEinfügen As System.Windows.Forms.Button
    Friend WithEvents lblAuswahlPlatzhalterAnschreiben As System.Windows.Forms.Label
    Friend WithEvents gbTextFormatierungen As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFormatierungAnschreibenEinfügen As System.Windows.Forms.Button
    Friend WithEvents optAnschreibenUnterstreichen As System.Windows.Forms.RadioButton
    Friend WithEvents optAnschreibenFett As System.Windows.Forms.RadioButton
    Friend WithEvents optAnschreibenKursiv As System.Windows.Forms.RadioButton
    Friend WithEvents btnTextVorschauOben As System.Windows.Forms.Button
    Friend WithEvents btnTextVorschauUnten As System.Windows.Forms.Button
    Friend WithEvents optAnschreibenAufzählungsPunkte As System.Windows.Forms.RadioButton
    Friend WithEvents optAnschreibenAufzählung As System.Windows.Forms.RadioButton
    Friend WithEvents txtMailFuß As System.Windows.Forms.TextBox
    Friend WithEvents lblMailFuß As System.Windows.Forms.Label
    Friend WithEvents txtTelFuß As System.Windows.Forms.TextBox
    Friend WithEvents lblTelefonFuß As System.Windows.Forms.Label
    Friend WithEvents txtFaxFuß As System.Windows.Forms.TextBox
    Friend WithEvents lblFaxFuß As System.Windows.Forms.Label
    Friend WithEvents txtSteuerNr As System.Windows.Forms.TextBox
    Friend WithEvents lblStNr As System.Windows.Forms.Label
    Friend WithEvents txtBIC1 As System.Windows.Forms.TextBox
    Friend WithEvents lblBIC1 As System.Windows.Forms.Label
    Friend WithEvents txtBIC2 As System.Windows.Forms.TextBox
    Friend WithEvents lblBIC2 As System.Windows.Forms.Label
    Friend WithEvents txtBIC3 As System.Windows.Forms.TextBox
    Friend WithEvents lblBIC3 As System.Windows.Forms.Label
    Friend WithEvents txtIBAN3 As System.Windows.Forms.TextBox
    Friend WithEvents lblBAN3 As System.Windows.Forms.Label
    Friend WithEvents txtBank3 As System.Windows.Forms.TextBox
    Friend WithEvents lblBank3 As System.Windows.Forms.Label
    Friend WithEvents txtInternet As System.Windows.Forms.TextBox
    Friend WithEvents lblInternet As System.Windows.Forms.Label
    Friend WithEvents lblZeichenGrößeBody As System.Windows.Forms.Label
    Friend WithEvents nupZeichenGrößeBody As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lblTextSerienMail As System.Windows.Forms.Label
    Friend WithEvents lblBetreffSerienMail As System.Windows.Forms.Label
    Friend WithEvents lblBetreffAnAutohaus As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents gbTextFormatierungenMail As System.Windows.Forms.GroupBox
    Friend WithEvents optMailAufzählungsPunkte As System.Windows.Forms.RadioButton
    Friend WithEvents optMailAufzählung As System.Windows.Forms.RadioButton
    Friend WithEvents optMailKursiv As System.Windows.Forms.RadioButton
    Friend WithEvents optMailUnterstreichen As System.Windows.Forms.RadioButton
    Friend WithEvents optMailFett As System.Windows.Forms.RadioButton
    Friend WithEvents cmdFormatierungMailEinfügen As System.Windows.Forms.Button
    Friend WithEvents txtTextSerienMail As System.Windows.Forms.TextBox
    Friend WithEvents gbPlatzhalterMail As System.Windows.Forms.GroupBox
    Friend WithEvents lblAuswahlPlatzhalterMail As System.Windows.Forms.Label
    Friend WithEvents cmdPlatzhalterMailEinfügen As System.Windows.Forms.Button
    Friend WithEvents dgvPlatzhalterMail As System.Windows.Forms.DataGridView
    Friend WithEvents txtBetreffSerienMail As System.Windows.Forms.TextBox
    Friend WithEvents txtBetreffAnAutohaus As System.Windows.Forms.TextBox
    Friend WithEvents ChkFusszeileAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents optAnschreibenZeilenumbruch As System.Windows.Forms.RadioButton
    Friend WithEvents lblAbstandUnterDemLogo As System.Windows.Forms.Label
    Friend WithEvents NupAbstandUnterLogo As System.Windows.Forms.NumericUpDown
    Friend WithEvents NupAbstandUnterAnschrift As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAbstandUnterDerAnschrift As System.Windows.Forms.Label
    Friend WithEvents NupAbstandUnterInhalt As NumericUpDown
    Friend WithEvents lblAbstandUnterInhalt As Label
End Class
