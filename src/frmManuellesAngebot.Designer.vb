<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManuellesAngebot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManuellesAngebot))
        Me.gbxReifenDaten = New System.Windows.Forms.GroupBox()
        Me.cmdAngeboteAnzeigen = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblReifenArt = New System.Windows.Forms.Label()
        Me.DgvSucheProfil = New System.Windows.Forms.DataGridView()
        Me.CboReifenArt = New System.Windows.Forms.ComboBox()
        Me.dgvSucheReifenDimension = New System.Windows.Forms.DataGridView()
        Me.lblSucheSeal = New System.Windows.Forms.Label()
        Me.cboSucheSeal = New System.Windows.Forms.ComboBox()
        Me.txtSucheMatchCode = New System.Windows.Forms.TextBox()
        Me.lblMatchCode = New System.Windows.Forms.Label()
        Me.lblSucheAnzahl = New System.Windows.Forms.Label()
        Me.cboAnzahlReifen = New System.Windows.Forms.ComboBox()
        Me.ChkAnzahlReifenPlusEins = New System.Windows.Forms.CheckBox()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.txtFirma = New System.Windows.Forms.TextBox()
        Me.lblFirma = New System.Windows.Forms.Label()
        Me.txtNachName = New System.Windows.Forms.TextBox()
        Me.lblNachName = New System.Windows.Forms.Label()
        Me.gbxKundenDaten = New System.Windows.Forms.GroupBox()
        Me.txtMängel = New System.Windows.Forms.TextBox()
        Me.lblMängel = New System.Windows.Forms.Label()
        Me.cmdKundeSuchen = New System.Windows.Forms.Button()
        Me.cboAnrede = New System.Windows.Forms.ComboBox()
        Me.txtKennzeichen = New System.Windows.Forms.TextBox()
        Me.lblKennzeichen = New System.Windows.Forms.Label()
        Me.txtStrasse = New System.Windows.Forms.TextBox()
        Me.lblStrasse = New System.Windows.Forms.Label()
        Me.txtPLZ = New System.Windows.Forms.TextBox()
        Me.lblPLZ = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.lblAnrede = New System.Windows.Forms.Label()
        Me.txtMailAdresse = New System.Windows.Forms.TextBox()
        Me.lblMailAdresse = New System.Windows.Forms.Label()
        Me.txtVorname = New System.Windows.Forms.TextBox()
        Me.lblVorname = New System.Windows.Forms.Label()
        Me.WbAngebot = New System.Windows.Forms.WebBrowser()
        Me.gbxReifenAngebotMain = New System.Windows.Forms.GroupBox()
        Me.GbAngebote = New System.Windows.Forms.GroupBox()
        Me.CmbAnzahlReifenAngebot3 = New System.Windows.Forms.Button()
        Me.OptAngebot2 = New System.Windows.Forms.RadioButton()
        Me.OptAngebot3 = New System.Windows.Forms.RadioButton()
        Me.CmbAnzahlReifenAngebot2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TxtAngebot3 = New System.Windows.Forms.TextBox()
        Me.optAutomatisch = New System.Windows.Forms.RadioButton()
        Me.TxtAngebot2 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdAngebotAnzeigen = New System.Windows.Forms.Button()
        Me.gbxReifenDaten.SuspendLayout()
        CType(Me.DgvSucheProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSucheReifenDimension, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxKundenDaten.SuspendLayout()
        Me.gbxReifenAngebotMain.SuspendLayout()
        Me.GbAngebote.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxReifenDaten
        '
        Me.gbxReifenDaten.Controls.Add(Me.cmdAngeboteAnzeigen)
        Me.gbxReifenDaten.Controls.Add(Me.Label1)
        Me.gbxReifenDaten.Controls.Add(Me.LblReifenArt)
        Me.gbxReifenDaten.Controls.Add(Me.DgvSucheProfil)
        Me.gbxReifenDaten.Controls.Add(Me.CboReifenArt)
        Me.gbxReifenDaten.Controls.Add(Me.dgvSucheReifenDimension)
        Me.gbxReifenDaten.Controls.Add(Me.lblSucheSeal)
        Me.gbxReifenDaten.Controls.Add(Me.cboSucheSeal)
        Me.gbxReifenDaten.Controls.Add(Me.txtSucheMatchCode)
        Me.gbxReifenDaten.Controls.Add(Me.lblMatchCode)
        Me.gbxReifenDaten.Controls.Add(Me.lblSucheAnzahl)
        Me.gbxReifenDaten.Controls.Add(Me.cboAnzahlReifen)
        Me.gbxReifenDaten.Location = New System.Drawing.Point(16, 8)
        Me.gbxReifenDaten.Name = "gbxReifenDaten"
        Me.gbxReifenDaten.Size = New System.Drawing.Size(1270, 211)
        Me.gbxReifenDaten.TabIndex = 10
        Me.gbxReifenDaten.TabStop = False
        Me.gbxReifenDaten.Text = "Bitte Reifen wählen!"
        '
        'cmdAngeboteAnzeigen
        '
        Me.cmdAngeboteAnzeigen.Enabled = False
        Me.cmdAngeboteAnzeigen.Location = New System.Drawing.Point(1066, 18)
        Me.cmdAngeboteAnzeigen.Name = "cmdAngeboteAnzeigen"
        Me.cmdAngeboteAnzeigen.Size = New System.Drawing.Size(188, 31)
        Me.cmdAngeboteAnzeigen.TabIndex = 52
        Me.cmdAngeboteAnzeigen.Text = "mögliche Reifen anzeigen"
        Me.cmdAngeboteAnzeigen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(236, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "[Stepp3]"
        '
        'LblReifenArt
        '
        Me.LblReifenArt.AutoSize = True
        Me.LblReifenArt.Location = New System.Drawing.Point(153, 28)
        Me.LblReifenArt.Name = "LblReifenArt"
        Me.LblReifenArt.Size = New System.Drawing.Size(93, 13)
        Me.LblReifenArt.TabIndex = 35
        Me.LblReifenArt.Text = "Reifenart [Stepp1]"
        '
        'DgvSucheProfil
        '
        Me.DgvSucheProfil.AllowUserToAddRows = False
        Me.DgvSucheProfil.AllowUserToDeleteRows = False
        Me.DgvSucheProfil.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DgvSucheProfil.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvSucheProfil.Location = New System.Drawing.Point(309, 62)
        Me.DgvSucheProfil.MultiSelect = False
        Me.DgvSucheProfil.Name = "DgvSucheProfil"
        Me.DgvSucheProfil.ReadOnly = True
        Me.DgvSucheProfil.RowHeadersVisible = False
        Me.DgvSucheProfil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvSucheProfil.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvSucheProfil.Size = New System.Drawing.Size(945, 132)
        Me.DgvSucheProfil.TabIndex = 37
        '
        'CboReifenArt
        '
        Me.CboReifenArt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboReifenArt.FormattingEnabled = True
        Me.CboReifenArt.Location = New System.Drawing.Point(16, 24)
        Me.CboReifenArt.Name = "CboReifenArt"
        Me.CboReifenArt.Size = New System.Drawing.Size(131, 21)
        Me.CboReifenArt.TabIndex = 34
        '
        'dgvSucheReifenDimension
        '
        Me.dgvSucheReifenDimension.AllowUserToAddRows = False
        Me.dgvSucheReifenDimension.AllowUserToDeleteRows = False
        Me.dgvSucheReifenDimension.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvSucheReifenDimension.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSucheReifenDimension.Location = New System.Drawing.Point(16, 62)
        Me.dgvSucheReifenDimension.MultiSelect = False
        Me.dgvSucheReifenDimension.Name = "dgvSucheReifenDimension"
        Me.dgvSucheReifenDimension.ReadOnly = True
        Me.dgvSucheReifenDimension.RowHeadersVisible = False
        Me.dgvSucheReifenDimension.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSucheReifenDimension.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSucheReifenDimension.Size = New System.Drawing.Size(214, 132)
        Me.dgvSucheReifenDimension.TabIndex = 36
        '
        'lblSucheSeal
        '
        Me.lblSucheSeal.AutoSize = True
        Me.lblSucheSeal.Location = New System.Drawing.Point(826, 27)
        Me.lblSucheSeal.Name = "lblSucheSeal"
        Me.lblSucheSeal.Size = New System.Drawing.Size(71, 13)
        Me.lblSucheSeal.TabIndex = 34
        Me.lblSucheSeal.Text = "Seal [Stepp5]"
        '
        'cboSucheSeal
        '
        Me.cboSucheSeal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboSucheSeal.FormattingEnabled = True
        Me.cboSucheSeal.Location = New System.Drawing.Point(903, 24)
        Me.cboSucheSeal.Name = "cboSucheSeal"
        Me.cboSucheSeal.Size = New System.Drawing.Size(86, 21)
        Me.cboSucheSeal.TabIndex = 33
        '
        'txtSucheMatchCode
        '
        Me.txtSucheMatchCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSucheMatchCode.Location = New System.Drawing.Point(309, 24)
        Me.txtSucheMatchCode.MaxLength = 7
        Me.txtSucheMatchCode.Name = "txtSucheMatchCode"
        Me.txtSucheMatchCode.Size = New System.Drawing.Size(62, 20)
        Me.txtSucheMatchCode.TabIndex = 0
        '
        'lblMatchCode
        '
        Me.lblMatchCode.AutoSize = True
        Me.lblMatchCode.Location = New System.Drawing.Point(377, 27)
        Me.lblMatchCode.Name = "lblMatchCode"
        Me.lblMatchCode.Size = New System.Drawing.Size(292, 13)
        Me.lblMatchCode.TabIndex = 31
        Me.lblMatchCode.Text = "Match-Code [Stepp2] -> (Breite, Höhe, Größe: z.B. 2256017)"
        '
        'lblSucheAnzahl
        '
        Me.lblSucheAnzahl.AutoSize = True
        Me.lblSucheAnzahl.Location = New System.Drawing.Point(681, 27)
        Me.lblSucheAnzahl.Name = "lblSucheAnzahl"
        Me.lblSucheAnzahl.Size = New System.Drawing.Size(82, 13)
        Me.lblSucheAnzahl.TabIndex = 30
        Me.lblSucheAnzahl.Text = "Anzahl [Stepp4]"
        '
        'cboAnzahlReifen
        '
        Me.cboAnzahlReifen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboAnzahlReifen.FormattingEnabled = True
        Me.cboAnzahlReifen.Location = New System.Drawing.Point(769, 24)
        Me.cboAnzahlReifen.Name = "cboAnzahlReifen"
        Me.cboAnzahlReifen.Size = New System.Drawing.Size(44, 21)
        Me.cboAnzahlReifen.TabIndex = 4
        '
        'ChkAnzahlReifenPlusEins
        '
        Me.ChkAnzahlReifenPlusEins.AutoSize = True
        Me.ChkAnzahlReifenPlusEins.Enabled = False
        Me.ChkAnzahlReifenPlusEins.ForeColor = System.Drawing.Color.Red
        Me.ChkAnzahlReifenPlusEins.Location = New System.Drawing.Point(12, 222)
        Me.ChkAnzahlReifenPlusEins.Name = "ChkAnzahlReifenPlusEins"
        Me.ChkAnzahlReifenPlusEins.Size = New System.Drawing.Size(232, 17)
        Me.ChkAnzahlReifenPlusEins.TabIndex = 38
        Me.ChkAnzahlReifenPlusEins.Text = "Anzahl Reifen Plus Eins (2. und 3. Angebot)"
        Me.ChkAnzahlReifenPlusEins.UseVisualStyleBackColor = True
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(402, 28)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(256, 20)
        Me.txtOrt.TabIndex = 5
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = True
        Me.lblOrt.Location = New System.Drawing.Point(375, 32)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(21, 13)
        Me.lblOrt.TabIndex = 27
        Me.lblOrt.Text = "Ort"
        '
        'txtFirma
        '
        Me.txtFirma.Location = New System.Drawing.Point(313, 86)
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Size = New System.Drawing.Size(344, 20)
        Me.txtFirma.TabIndex = 7
        '
        'lblFirma
        '
        Me.lblFirma.AutoSize = True
        Me.lblFirma.Location = New System.Drawing.Point(275, 91)
        Me.lblFirma.Name = "lblFirma"
        Me.lblFirma.Size = New System.Drawing.Size(32, 13)
        Me.lblFirma.TabIndex = 23
        Me.lblFirma.Text = "Firma"
        '
        'txtNachName
        '
        Me.txtNachName.Location = New System.Drawing.Point(72, 86)
        Me.txtNachName.Name = "txtNachName"
        Me.txtNachName.Size = New System.Drawing.Size(177, 20)
        Me.txtNachName.TabIndex = 3
        '
        'lblNachName
        '
        Me.lblNachName.AutoSize = True
        Me.lblNachName.Location = New System.Drawing.Point(6, 91)
        Me.lblNachName.Name = "lblNachName"
        Me.lblNachName.Size = New System.Drawing.Size(59, 13)
        Me.lblNachName.TabIndex = 21
        Me.lblNachName.Text = "Nachname"
        '
        'gbxKundenDaten
        '
        Me.gbxKundenDaten.Controls.Add(Me.txtMängel)
        Me.gbxKundenDaten.Controls.Add(Me.lblMängel)
        Me.gbxKundenDaten.Controls.Add(Me.cmdKundeSuchen)
        Me.gbxKundenDaten.Controls.Add(Me.cboAnrede)
        Me.gbxKundenDaten.Controls.Add(Me.txtKennzeichen)
        Me.gbxKundenDaten.Controls.Add(Me.lblKennzeichen)
        Me.gbxKundenDaten.Controls.Add(Me.txtStrasse)
        Me.gbxKundenDaten.Controls.Add(Me.lblStrasse)
        Me.gbxKundenDaten.Controls.Add(Me.txtPLZ)
        Me.gbxKundenDaten.Controls.Add(Me.lblPLZ)
        Me.gbxKundenDaten.Controls.Add(Me.txtTitel)
        Me.gbxKundenDaten.Controls.Add(Me.lblTitel)
        Me.gbxKundenDaten.Controls.Add(Me.lblAnrede)
        Me.gbxKundenDaten.Controls.Add(Me.txtMailAdresse)
        Me.gbxKundenDaten.Controls.Add(Me.lblMailAdresse)
        Me.gbxKundenDaten.Controls.Add(Me.txtVorname)
        Me.gbxKundenDaten.Controls.Add(Me.lblVorname)
        Me.gbxKundenDaten.Controls.Add(Me.txtNachName)
        Me.gbxKundenDaten.Controls.Add(Me.lblNachName)
        Me.gbxKundenDaten.Controls.Add(Me.lblFirma)
        Me.gbxKundenDaten.Controls.Add(Me.txtFirma)
        Me.gbxKundenDaten.Controls.Add(Me.txtOrt)
        Me.gbxKundenDaten.Controls.Add(Me.lblOrt)
        Me.gbxKundenDaten.Location = New System.Drawing.Point(16, 533)
        Me.gbxKundenDaten.Name = "gbxKundenDaten"
        Me.gbxKundenDaten.Size = New System.Drawing.Size(854, 185)
        Me.gbxKundenDaten.TabIndex = 11
        Me.gbxKundenDaten.TabStop = False
        Me.gbxKundenDaten.Text = "Bitte Kundendaten eingeben!"
        '
        'txtMängel
        '
        Me.txtMängel.Location = New System.Drawing.Point(72, 149)
        Me.txtMängel.Name = "txtMängel"
        Me.txtMängel.Size = New System.Drawing.Size(586, 20)
        Me.txtMängel.TabIndex = 9
        '
        'lblMängel
        '
        Me.lblMängel.AutoSize = True
        Me.lblMängel.Location = New System.Drawing.Point(22, 152)
        Me.lblMängel.Name = "lblMängel"
        Me.lblMängel.Size = New System.Drawing.Size(42, 13)
        Me.lblMängel.TabIndex = 44
        Me.lblMängel.Text = "Mängel"
        '
        'cmdKundeSuchen
        '
        Me.cmdKundeSuchen.BackColor = System.Drawing.Color.Khaki
        Me.cmdKundeSuchen.Location = New System.Drawing.Point(694, 119)
        Me.cmdKundeSuchen.Name = "cmdKundeSuchen"
        Me.cmdKundeSuchen.Size = New System.Drawing.Size(140, 50)
        Me.cmdKundeSuchen.TabIndex = 42
        Me.cmdKundeSuchen.Text = "Kunde suchen..."
        Me.cmdKundeSuchen.UseVisualStyleBackColor = False
        Me.cmdKundeSuchen.Visible = False
        '
        'cboAnrede
        '
        Me.cboAnrede.FormattingEnabled = True
        Me.cboAnrede.Location = New System.Drawing.Point(72, 25)
        Me.cboAnrede.Name = "cboAnrede"
        Me.cboAnrede.Size = New System.Drawing.Size(79, 21)
        Me.cboAnrede.TabIndex = 0
        '
        'txtKennzeichen
        '
        Me.txtKennzeichen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKennzeichen.Location = New System.Drawing.Point(752, 29)
        Me.txtKennzeichen.Name = "txtKennzeichen"
        Me.txtKennzeichen.Size = New System.Drawing.Size(82, 20)
        Me.txtKennzeichen.TabIndex = 9
        '
        'lblKennzeichen
        '
        Me.lblKennzeichen.AutoSize = True
        Me.lblKennzeichen.Location = New System.Drawing.Point(677, 32)
        Me.lblKennzeichen.Name = "lblKennzeichen"
        Me.lblKennzeichen.Size = New System.Drawing.Size(69, 13)
        Me.lblKennzeichen.TabIndex = 41
        Me.lblKennzeichen.Text = "Kennzeichen"
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(313, 58)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(345, 20)
        Me.txtStrasse.TabIndex = 6
        '
        'lblStrasse
        '
        Me.lblStrasse.AutoSize = True
        Me.lblStrasse.Location = New System.Drawing.Point(269, 61)
        Me.lblStrasse.Name = "lblStrasse"
        Me.lblStrasse.Size = New System.Drawing.Size(38, 13)
        Me.lblStrasse.TabIndex = 39
        Me.lblStrasse.Text = "Straße"
        '
        'txtPLZ
        '
        Me.txtPLZ.Location = New System.Drawing.Point(314, 27)
        Me.txtPLZ.MaxLength = 5
        Me.txtPLZ.Name = "txtPLZ"
        Me.txtPLZ.Size = New System.Drawing.Size(52, 20)
        Me.txtPLZ.TabIndex = 4
        '
        'lblPLZ
        '
        Me.lblPLZ.AutoSize = True
        Me.lblPLZ.Location = New System.Drawing.Point(281, 31)
        Me.lblPLZ.Name = "lblPLZ"
        Me.lblPLZ.Size = New System.Drawing.Size(27, 13)
        Me.lblPLZ.TabIndex = 37
        Me.lblPLZ.Text = "PLZ"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(191, 25)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(58, 20)
        Me.txtTitel.TabIndex = 1
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Location = New System.Drawing.Point(158, 28)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(27, 13)
        Me.lblTitel.TabIndex = 35
        Me.lblTitel.Text = "Titel"
        '
        'lblAnrede
        '
        Me.lblAnrede.AutoSize = True
        Me.lblAnrede.Location = New System.Drawing.Point(25, 29)
        Me.lblAnrede.Name = "lblAnrede"
        Me.lblAnrede.Size = New System.Drawing.Size(41, 13)
        Me.lblAnrede.TabIndex = 33
        Me.lblAnrede.Text = "Anrede"
        '
        'txtMailAdresse
        '
        Me.txtMailAdresse.Location = New System.Drawing.Point(314, 116)
        Me.txtMailAdresse.Name = "txtMailAdresse"
        Me.txtMailAdresse.Size = New System.Drawing.Size(344, 20)
        Me.txtMailAdresse.TabIndex = 8
        '
        'lblMailAdresse
        '
        Me.lblMailAdresse.AutoSize = True
        Me.lblMailAdresse.Location = New System.Drawing.Point(272, 119)
        Me.lblMailAdresse.Name = "lblMailAdresse"
        Me.lblMailAdresse.Size = New System.Drawing.Size(36, 13)
        Me.lblMailAdresse.TabIndex = 29
        Me.lblMailAdresse.Text = "E-Mail"
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(72, 58)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(177, 20)
        Me.txtVorname.TabIndex = 2
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(17, 61)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(49, 13)
        Me.lblVorname.TabIndex = 31
        Me.lblVorname.Text = "Vorname"
        '
        'WbAngebot
        '
        Me.WbAngebot.Location = New System.Drawing.Point(309, 22)
        Me.WbAngebot.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WbAngebot.Name = "WbAngebot"
        Me.WbAngebot.ScrollBarsEnabled = False
        Me.WbAngebot.Size = New System.Drawing.Size(945, 258)
        Me.WbAngebot.TabIndex = 28
        Me.WbAngebot.Url = New System.Uri("", System.UriKind.Relative)
        '
        'gbxReifenAngebotMain
        '
        Me.gbxReifenAngebotMain.Controls.Add(Me.GbAngebote)
        Me.gbxReifenAngebotMain.Controls.Add(Me.WbAngebot)
        Me.gbxReifenAngebotMain.Location = New System.Drawing.Point(16, 229)
        Me.gbxReifenAngebotMain.Name = "gbxReifenAngebotMain"
        Me.gbxReifenAngebotMain.Size = New System.Drawing.Size(1270, 295)
        Me.gbxReifenAngebotMain.TabIndex = 27
        Me.gbxReifenAngebotMain.TabStop = False
        Me.gbxReifenAngebotMain.Text = "Reifen-Angebote für den Kunden"
        '
        'GbAngebote
        '
        Me.GbAngebote.Controls.Add(Me.ChkAnzahlReifenPlusEins)
        Me.GbAngebote.Controls.Add(Me.CmbAnzahlReifenAngebot3)
        Me.GbAngebote.Controls.Add(Me.OptAngebot2)
        Me.GbAngebote.Controls.Add(Me.OptAngebot3)
        Me.GbAngebote.Controls.Add(Me.CmbAnzahlReifenAngebot2)
        Me.GbAngebote.Controls.Add(Me.GroupBox2)
        Me.GbAngebote.Controls.Add(Me.TxtAngebot3)
        Me.GbAngebote.Controls.Add(Me.optAutomatisch)
        Me.GbAngebote.Controls.Add(Me.TxtAngebot2)
        Me.GbAngebote.Controls.Add(Me.GroupBox1)
        Me.GbAngebote.Location = New System.Drawing.Point(16, 22)
        Me.GbAngebote.Name = "GbAngebote"
        Me.GbAngebote.Size = New System.Drawing.Size(280, 258)
        Me.GbAngebote.TabIndex = 31
        Me.GbAngebote.TabStop = False
        Me.GbAngebote.Text = "Angebote erstellen"
        '
        'CmbAnzahlReifenAngebot3
        '
        Me.CmbAnzahlReifenAngebot3.Enabled = False
        Me.CmbAnzahlReifenAngebot3.Location = New System.Drawing.Point(166, 157)
        Me.CmbAnzahlReifenAngebot3.Name = "CmbAnzahlReifenAngebot3"
        Me.CmbAnzahlReifenAngebot3.Size = New System.Drawing.Size(97, 31)
        Me.CmbAnzahlReifenAngebot3.TabIndex = 52
        Me.CmbAnzahlReifenAngebot3.Text = "ändern"
        Me.CmbAnzahlReifenAngebot3.UseVisualStyleBackColor = True
        '
        'OptAngebot2
        '
        Me.OptAngebot2.AutoSize = True
        Me.OptAngebot2.Location = New System.Drawing.Point(12, 92)
        Me.OptAngebot2.Name = "OptAngebot2"
        Me.OptAngebot2.Size = New System.Drawing.Size(77, 17)
        Me.OptAngebot2.TabIndex = 42
        Me.OptAngebot2.Text = "2. Angebot"
        Me.OptAngebot2.UseVisualStyleBackColor = True
        '
        'OptAngebot3
        '
        Me.OptAngebot3.AutoSize = True
        Me.OptAngebot3.Location = New System.Drawing.Point(12, 157)
        Me.OptAngebot3.Name = "OptAngebot3"
        Me.OptAngebot3.Size = New System.Drawing.Size(77, 17)
        Me.OptAngebot3.TabIndex = 43
        Me.OptAngebot3.Text = "3. Angebot"
        Me.OptAngebot3.UseVisualStyleBackColor = True
        '
        'CmbAnzahlReifenAngebot2
        '
        Me.CmbAnzahlReifenAngebot2.Enabled = False
        Me.CmbAnzahlReifenAngebot2.Location = New System.Drawing.Point(166, 92)
        Me.CmbAnzahlReifenAngebot2.Name = "CmbAnzahlReifenAngebot2"
        Me.CmbAnzahlReifenAngebot2.Size = New System.Drawing.Size(97, 31)
        Me.CmbAnzahlReifenAngebot2.TabIndex = 51
        Me.CmbAnzahlReifenAngebot2.Text = "ändern"
        Me.CmbAnzahlReifenAngebot2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(12, 142)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(251, 2)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'TxtAngebot3
        '
        Me.TxtAngebot3.Enabled = False
        Me.TxtAngebot3.Location = New System.Drawing.Point(95, 157)
        Me.TxtAngebot3.Name = "TxtAngebot3"
        Me.TxtAngebot3.Size = New System.Drawing.Size(59, 20)
        Me.TxtAngebot3.TabIndex = 46
        '
        'optAutomatisch
        '
        Me.optAutomatisch.AutoSize = True
        Me.optAutomatisch.Checked = True
        Me.optAutomatisch.Location = New System.Drawing.Point(12, 27)
        Me.optAutomatisch.Name = "optAutomatisch"
        Me.optAutomatisch.Size = New System.Drawing.Size(83, 17)
        Me.optAutomatisch.TabIndex = 40
        Me.optAutomatisch.TabStop = True
        Me.optAutomatisch.Text = "Automatisch"
        Me.optAutomatisch.UseVisualStyleBackColor = True
        '
        'TxtAngebot2
        '
        Me.TxtAngebot2.Enabled = False
        Me.TxtAngebot2.Location = New System.Drawing.Point(95, 92)
        Me.TxtAngebot2.Name = "TxtAngebot2"
        Me.TxtAngebot2.Size = New System.Drawing.Size(59, 20)
        Me.TxtAngebot2.TabIndex = 45
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 2)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        '
        'cmdAngebotAnzeigen
        '
        Me.cmdAngebotAnzeigen.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdAngebotAnzeigen.Enabled = False
        Me.cmdAngebotAnzeigen.Location = New System.Drawing.Point(1101, 676)
        Me.cmdAngebotAnzeigen.Name = "cmdAngebotAnzeigen"
        Me.cmdAngebotAnzeigen.Size = New System.Drawing.Size(185, 42)
        Me.cmdAngebotAnzeigen.TabIndex = 29
        Me.cmdAngebotAnzeigen.Text = "Angebot speichern"
        Me.cmdAngebotAnzeigen.UseVisualStyleBackColor = False
        '
        'frmManuellesAngebot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1304, 731)
        Me.Controls.Add(Me.gbxReifenAngebotMain)
        Me.Controls.Add(Me.cmdAngebotAnzeigen)
        Me.Controls.Add(Me.gbxKundenDaten)
        Me.Controls.Add(Me.gbxReifenDaten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmManuellesAngebot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "manuelles Reifen-Angebot"
        Me.gbxReifenDaten.ResumeLayout(False)
        Me.gbxReifenDaten.PerformLayout()
        CType(Me.DgvSucheProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSucheReifenDimension, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxKundenDaten.ResumeLayout(False)
        Me.gbxKundenDaten.PerformLayout()
        Me.gbxReifenAngebotMain.ResumeLayout(False)
        Me.GbAngebote.ResumeLayout(False)
        Me.GbAngebote.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxReifenDaten As System.Windows.Forms.GroupBox
    Friend WithEvents lblSucheAnzahl As System.Windows.Forms.Label
    Friend WithEvents cboAnzahlReifen As System.Windows.Forms.ComboBox
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents txtFirma As System.Windows.Forms.TextBox
    Friend WithEvents lblFirma As System.Windows.Forms.Label
    Friend WithEvents txtNachName As System.Windows.Forms.TextBox
    Friend WithEvents lblNachName As System.Windows.Forms.Label
    Friend WithEvents gbxKundenDaten As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblAnrede As System.Windows.Forms.Label
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents lblVorname As System.Windows.Forms.Label
    Friend WithEvents txtMailAdresse As System.Windows.Forms.TextBox
    Friend WithEvents lblMailAdresse As System.Windows.Forms.Label
    Friend WithEvents txtStrasse As System.Windows.Forms.TextBox
    Friend WithEvents lblStrasse As System.Windows.Forms.Label
    Friend WithEvents txtPLZ As System.Windows.Forms.TextBox
    Friend WithEvents lblPLZ As System.Windows.Forms.Label
    Friend WithEvents txtKennzeichen As System.Windows.Forms.TextBox
    Friend WithEvents lblKennzeichen As System.Windows.Forms.Label
    Friend WithEvents txtSucheMatchCode As System.Windows.Forms.TextBox
    Friend WithEvents lblMatchCode As System.Windows.Forms.Label
    Friend WithEvents lblSucheSeal As System.Windows.Forms.Label
    Friend WithEvents cboSucheSeal As System.Windows.Forms.ComboBox
    Friend WithEvents WbAngebot As System.Windows.Forms.WebBrowser
    Friend WithEvents gbxReifenAngebotMain As System.Windows.Forms.GroupBox
    Friend WithEvents dgvSucheReifenDimension As System.Windows.Forms.DataGridView
    Friend WithEvents cboAnrede As System.Windows.Forms.ComboBox
    Friend WithEvents DgvSucheProfil As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAngebotAnzeigen As System.Windows.Forms.Button
    Friend WithEvents CboReifenArt As System.Windows.Forms.ComboBox
    Friend WithEvents LblReifenArt As System.Windows.Forms.Label
    Friend WithEvents ChkAnzahlReifenPlusEins As System.Windows.Forms.CheckBox
    Friend WithEvents GbAngebote As System.Windows.Forms.GroupBox
    Friend WithEvents OptAngebot3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAngebot2 As System.Windows.Forms.RadioButton
    Friend WithEvents optAutomatisch As System.Windows.Forms.RadioButton
    Friend WithEvents TxtAngebot3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAngebot2 As System.Windows.Forms.TextBox
    Friend WithEvents CmbAnzahlReifenAngebot3 As System.Windows.Forms.Button
    Friend WithEvents CmbAnzahlReifenAngebot2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAngeboteAnzeigen As System.Windows.Forms.Button
    Friend WithEvents cmdKundeSuchen As System.Windows.Forms.Button
    Friend WithEvents txtMängel As System.Windows.Forms.TextBox
    Friend WithEvents lblMängel As System.Windows.Forms.Label
End Class
