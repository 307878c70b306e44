<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ms = New System.Windows.Forms.MenuStrip()
        Me.smiKonfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKonfigAngebotsdaten = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKonfigFavoriten = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKonfigBadList = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKonfigNutzerÜbersicht = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuswertungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKundenReifenMengengerüst = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKundenReifenMengengerüstNachMarkenUndDimensionen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKunden = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKundenReifenAnzeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiReifenAnzeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiReifenAnzeigenNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebote = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngeboteAnzeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngeboteErstellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngeboteLöschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngeboteManuellErstellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfoProgrammversion = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfoFeedback = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfoMaxUmsatz = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvKundenMain = New System.Windows.Forms.DataGridView()
        Me.gbxKundendatenMain = New System.Windows.Forms.GroupBox()
        Me.ChkManuelleAngebote = New System.Windows.Forms.CheckBox()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.cmdFilternLöschen = New System.Windows.Forms.Button()
        Me.txtSucheVorname = New System.Windows.Forms.TextBox()
        Me.lblVorname = New System.Windows.Forms.Label()
        Me.txtSucheKennzeichen = New System.Windows.Forms.TextBox()
        Me.lblSucheKennzeichen = New System.Windows.Forms.Label()
        Me.txtSucheFirma = New System.Windows.Forms.TextBox()
        Me.lblSucheFirma = New System.Windows.Forms.Label()
        Me.txtSucheName = New System.Windows.Forms.TextBox()
        Me.lblSucheName = New System.Windows.Forms.Label()
        Me.cmdFiltern = New System.Windows.Forms.Button()
        Me.dgvReifenMain = New System.Windows.Forms.DataGridView()
        Me.gbxReifenMain = New System.Windows.Forms.GroupBox()
        Me.WbAngebot = New System.Windows.Forms.WebBrowser()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.lblToolStripStatus4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatus3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatus5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatus7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatus6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbToolStrip = New System.Windows.Forms.ToolStripProgressBar()
        Me.chkExpertenAnsicht = New System.Windows.Forms.CheckBox()
        Me.WbKunde = New System.Windows.Forms.WebBrowser()
        Me.dgvReifenAngebotMain = New System.Windows.Forms.DataGridView()
        Me.gbxReifenAngebotMain = New System.Windows.Forms.GroupBox()
        Me.CmdManuellesAngebot = New System.Windows.Forms.Button()
        Me.lblAngebot = New System.Windows.Forms.Label()
        Me.cboAktionAngebot = New System.Windows.Forms.ComboBox()
        Me.cmdAktionAusführen = New System.Windows.Forms.Button()
        Me.ms.SuspendLayout()
        CType(Me.dgvKundenMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxKundendatenMain.SuspendLayout()
        CType(Me.dgvReifenMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxReifenMain.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        CType(Me.dgvReifenAngebotMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxReifenAngebotMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ms
        '
        Me.ms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKonfig, Me.AuswertungToolStripMenuItem, Me.smiKunden, Me.smiReifenAnzeigen, Me.smiAngebote, Me.smiInfo})
        Me.ms.Location = New System.Drawing.Point(0, 0)
        Me.ms.Name = "ms"
        Me.ms.Size = New System.Drawing.Size(1353, 24)
        Me.ms.TabIndex = 0
        Me.ms.Text = "MenuStrip1"
        '
        'smiKonfig
        '
        Me.smiKonfig.AccessibleDescription = ""
        Me.smiKonfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKonfigAngebotsdaten, Me.smiKonfigFavoriten, Me.smiKonfigBadList, Me.smiKonfigNutzerÜbersicht})
        Me.smiKonfig.Name = "smiKonfig"
        Me.smiKonfig.Size = New System.Drawing.Size(90, 20)
        Me.smiKonfig.Text = "Einstellungen"
        '
        'smiKonfigAngebotsdaten
        '
        Me.smiKonfigAngebotsdaten.Name = "smiKonfigAngebotsdaten"
        Me.smiKonfigAngebotsdaten.Size = New System.Drawing.Size(176, 22)
        Me.smiKonfigAngebotsdaten.Text = "Angebotsdaten"
        '
        'smiKonfigFavoriten
        '
        Me.smiKonfigFavoriten.Name = "smiKonfigFavoriten"
        Me.smiKonfigFavoriten.Size = New System.Drawing.Size(176, 22)
        Me.smiKonfigFavoriten.Text = "Hersteller Favoriten"
        '
        'smiKonfigBadList
        '
        Me.smiKonfigBadList.Name = "smiKonfigBadList"
        Me.smiKonfigBadList.Size = New System.Drawing.Size(176, 22)
        Me.smiKonfigBadList.Text = "Hersteller Bad-List"
        '
        'smiKonfigNutzerÜbersicht
        '
        Me.smiKonfigNutzerÜbersicht.Name = "smiKonfigNutzerÜbersicht"
        Me.smiKonfigNutzerÜbersicht.Size = New System.Drawing.Size(176, 22)
        Me.smiKonfigNutzerÜbersicht.Text = "Nutzerübersicht"
        Me.smiKonfigNutzerÜbersicht.Visible = False
        '
        'AuswertungToolStripMenuItem
        '
        Me.AuswertungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKundenReifenMengengerüst})
        Me.AuswertungToolStripMenuItem.Name = "AuswertungToolStripMenuItem"
        Me.AuswertungToolStripMenuItem.Size = New System.Drawing.Size(83, 20)
        Me.AuswertungToolStripMenuItem.Text = "Auswertung"
        '
        'smiKundenReifenMengengerüst
        '
        Me.smiKundenReifenMengengerüst.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKundenReifenMengengerüstNachMarkenUndDimensionen, Me.ToolStripMenuItem4})
        Me.smiKundenReifenMengengerüst.Name = "smiKundenReifenMengengerüst"
        Me.smiKundenReifenMengengerüst.Size = New System.Drawing.Size(252, 22)
        Me.smiKundenReifenMengengerüst.Text = "Mengengerüst Mangel-Liste nach"
        '
        'smiKundenReifenMengengerüstNachMarkenUndDimensionen
        '
        Me.smiKundenReifenMengengerüstNachMarkenUndDimensionen.Name = "smiKundenReifenMengengerüstNachMarkenUndDimensionen"
        Me.smiKundenReifenMengengerüstNachMarkenUndDimensionen.Size = New System.Drawing.Size(211, 22)
        Me.smiKundenReifenMengengerüstNachMarkenUndDimensionen.Text = "Marken und Dimensionen"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem4.Text = "Dimensionen"
        '
        'smiKunden
        '
        Me.smiKunden.AccessibleDescription = ""
        Me.smiKunden.AccessibleName = ""
        Me.smiKunden.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKundenReifenAnzeigen})
        Me.smiKunden.Name = "smiKunden"
        Me.smiKunden.ShortcutKeyDisplayString = ""
        Me.smiKunden.Size = New System.Drawing.Size(60, 20)
        Me.smiKunden.Text = "Kunden"
        '
        'smiKundenReifenAnzeigen
        '
        Me.smiKundenReifenAnzeigen.Name = "smiKundenReifenAnzeigen"
        Me.smiKundenReifenAnzeigen.Size = New System.Drawing.Size(264, 22)
        Me.smiKundenReifenAnzeigen.Text = "Mangel-Liste der Räder-Einlagerung"
        '
        'smiReifenAnzeigen
        '
        Me.smiReifenAnzeigen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiReifenAnzeigenNeu})
        Me.smiReifenAnzeigen.Name = "smiReifenAnzeigen"
        Me.smiReifenAnzeigen.Size = New System.Drawing.Size(52, 20)
        Me.smiReifenAnzeigen.Text = "Reifen"
        '
        'smiReifenAnzeigenNeu
        '
        Me.smiReifenAnzeigenNeu.Name = "smiReifenAnzeigenNeu"
        Me.smiReifenAnzeigenNeu.Size = New System.Drawing.Size(148, 22)
        Me.smiReifenAnzeigenNeu.Text = "Liste anzeigen"
        '
        'smiAngebote
        '
        Me.smiAngebote.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiAngeboteAnzeigen, Me.smiAngeboteErstellen, Me.smiAngeboteLöschen, Me.smiAngeboteManuellErstellen})
        Me.smiAngebote.Name = "smiAngebote"
        Me.smiAngebote.Size = New System.Drawing.Size(163, 20)
        Me.smiAngebote.Text = "Angebote für Kundenreifen"
        '
        'smiAngeboteAnzeigen
        '
        Me.smiAngeboteAnzeigen.Enabled = False
        Me.smiAngeboteAnzeigen.Name = "smiAngeboteAnzeigen"
        Me.smiAngeboteAnzeigen.Size = New System.Drawing.Size(173, 22)
        Me.smiAngeboteAnzeigen.Text = "anzeigen"
        '
        'smiAngeboteErstellen
        '
        Me.smiAngeboteErstellen.Enabled = False
        Me.smiAngeboteErstellen.Name = "smiAngeboteErstellen"
        Me.smiAngeboteErstellen.Size = New System.Drawing.Size(173, 22)
        Me.smiAngeboteErstellen.Text = "erstellen"
        '
        'smiAngeboteLöschen
        '
        Me.smiAngeboteLöschen.Enabled = False
        Me.smiAngeboteLöschen.Name = "smiAngeboteLöschen"
        Me.smiAngeboteLöschen.Size = New System.Drawing.Size(173, 22)
        Me.smiAngeboteLöschen.Text = "löschen"
        '
        'smiAngeboteManuellErstellen
        '
        Me.smiAngeboteManuellErstellen.Name = "smiAngeboteManuellErstellen"
        Me.smiAngeboteManuellErstellen.Size = New System.Drawing.Size(173, 22)
        Me.smiAngeboteManuellErstellen.Text = "manuell erstellen..."
        Me.smiAngeboteManuellErstellen.Visible = False
        '
        'smiInfo
        '
        Me.smiInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiInfoProgrammversion, Me.smiInfoFeedback, Me.smiInfoMaxUmsatz})
        Me.smiInfo.Name = "smiInfo"
        Me.smiInfo.Size = New System.Drawing.Size(40, 20)
        Me.smiInfo.Text = "Info"
        '
        'smiInfoProgrammversion
        '
        Me.smiInfoProgrammversion.Name = "smiInfoProgrammversion"
        Me.smiInfoProgrammversion.Size = New System.Drawing.Size(170, 22)
        Me.smiInfoProgrammversion.Text = "Programmversion"
        '
        'smiInfoFeedback
        '
        Me.smiInfoFeedback.Name = "smiInfoFeedback"
        Me.smiInfoFeedback.Size = New System.Drawing.Size(170, 22)
        Me.smiInfoFeedback.Text = "Feedback"
        '
        'smiInfoMaxUmsatz
        '
        Me.smiInfoMaxUmsatz.Name = "smiInfoMaxUmsatz"
        Me.smiInfoMaxUmsatz.Size = New System.Drawing.Size(170, 22)
        Me.smiInfoMaxUmsatz.Text = "erzielbarer Umsatz"
        '
        'dgvKundenMain
        '
        Me.dgvKundenMain.AllowUserToAddRows = False
        Me.dgvKundenMain.AllowUserToDeleteRows = False
        Me.dgvKundenMain.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvKundenMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKundenMain.Location = New System.Drawing.Point(18, 56)
        Me.dgvKundenMain.MultiSelect = False
        Me.dgvKundenMain.Name = "dgvKundenMain"
        Me.dgvKundenMain.ReadOnly = True
        Me.dgvKundenMain.RowHeadersVisible = False
        Me.dgvKundenMain.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvKundenMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKundenMain.Size = New System.Drawing.Size(1281, 177)
        Me.dgvKundenMain.TabIndex = 0
        '
        'gbxKundendatenMain
        '
        Me.gbxKundendatenMain.Controls.Add(Me.ChkManuelleAngebote)
        Me.gbxKundendatenMain.Controls.Add(Me.lblFilter)
        Me.gbxKundendatenMain.Controls.Add(Me.cmdFilternLöschen)
        Me.gbxKundendatenMain.Controls.Add(Me.txtSucheVorname)
        Me.gbxKundendatenMain.Controls.Add(Me.lblVorname)
        Me.gbxKundendatenMain.Controls.Add(Me.txtSucheKennzeichen)
        Me.gbxKundendatenMain.Controls.Add(Me.lblSucheKennzeichen)
        Me.gbxKundendatenMain.Controls.Add(Me.txtSucheFirma)
        Me.gbxKundendatenMain.Controls.Add(Me.dgvKundenMain)
        Me.gbxKundendatenMain.Controls.Add(Me.lblSucheFirma)
        Me.gbxKundendatenMain.Controls.Add(Me.txtSucheName)
        Me.gbxKundendatenMain.Controls.Add(Me.lblSucheName)
        Me.gbxKundendatenMain.Controls.Add(Me.cmdFiltern)
        Me.gbxKundendatenMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.gbxKundendatenMain.Location = New System.Drawing.Point(12, 31)
        Me.gbxKundendatenMain.Name = "gbxKundendatenMain"
        Me.gbxKundendatenMain.Size = New System.Drawing.Size(1318, 253)
        Me.gbxKundendatenMain.TabIndex = 4
        Me.gbxKundendatenMain.TabStop = False
        Me.gbxKundendatenMain.Text = "Räder Mangel-Liste aus Einlagerung"
        '
        'ChkManuelleAngebote
        '
        Me.ChkManuelleAngebote.AutoSize = True
        Me.ChkManuelleAngebote.ForeColor = System.Drawing.Color.Red
        Me.ChkManuelleAngebote.Location = New System.Drawing.Point(846, 26)
        Me.ChkManuelleAngebote.Name = "ChkManuelleAngebote"
        Me.ChkManuelleAngebote.Size = New System.Drawing.Size(197, 17)
        Me.ChkManuelleAngebote.TabIndex = 33
        Me.ChkManuelleAngebote.Text = "Manuell erstellte Angebote anzeigen"
        Me.ChkManuelleAngebote.UseVisualStyleBackColor = True
        Me.ChkManuelleAngebote.Visible = False
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.Location = New System.Drawing.Point(15, 26)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(78, 13)
        Me.lblFilter.TabIndex = 39
        Me.lblFilter.Text = "Filtern nach:"
        '
        'cmdFilternLöschen
        '
        Me.cmdFilternLöschen.Location = New System.Drawing.Point(1183, 18)
        Me.cmdFilternLöschen.Name = "cmdFilternLöschen"
        Me.cmdFilternLöschen.Size = New System.Drawing.Size(116, 30)
        Me.cmdFilternLöschen.TabIndex = 38
        Me.cmdFilternLöschen.Text = "Filter löschen"
        Me.cmdFilternLöschen.UseVisualStyleBackColor = True
        '
        'txtSucheVorname
        '
        Me.txtSucheVorname.Location = New System.Drawing.Point(154, 24)
        Me.txtSucheVorname.Name = "txtSucheVorname"
        Me.txtSucheVorname.Size = New System.Drawing.Size(114, 20)
        Me.txtSucheVorname.TabIndex = 37
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(99, 27)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(49, 13)
        Me.lblVorname.TabIndex = 36
        Me.lblVorname.Text = "Vorname"
        '
        'txtSucheKennzeichen
        '
        Me.txtSucheKennzeichen.Location = New System.Drawing.Point(704, 24)
        Me.txtSucheKennzeichen.Name = "txtSucheKennzeichen"
        Me.txtSucheKennzeichen.Size = New System.Drawing.Size(105, 20)
        Me.txtSucheKennzeichen.TabIndex = 35
        '
        'lblSucheKennzeichen
        '
        Me.lblSucheKennzeichen.AutoSize = True
        Me.lblSucheKennzeichen.Location = New System.Drawing.Point(629, 28)
        Me.lblSucheKennzeichen.Name = "lblSucheKennzeichen"
        Me.lblSucheKennzeichen.Size = New System.Drawing.Size(69, 13)
        Me.lblSucheKennzeichen.TabIndex = 34
        Me.lblSucheKennzeichen.Text = "Kennzeichen"
        '
        'txtSucheFirma
        '
        Me.txtSucheFirma.Location = New System.Drawing.Point(484, 24)
        Me.txtSucheFirma.Name = "txtSucheFirma"
        Me.txtSucheFirma.Size = New System.Drawing.Size(114, 20)
        Me.txtSucheFirma.TabIndex = 33
        '
        'lblSucheFirma
        '
        Me.lblSucheFirma.AutoSize = True
        Me.lblSucheFirma.Location = New System.Drawing.Point(443, 27)
        Me.lblSucheFirma.Name = "lblSucheFirma"
        Me.lblSucheFirma.Size = New System.Drawing.Size(32, 13)
        Me.lblSucheFirma.TabIndex = 32
        Me.lblSucheFirma.Text = "Firma"
        '
        'txtSucheName
        '
        Me.txtSucheName.Location = New System.Drawing.Point(318, 24)
        Me.txtSucheName.Name = "txtSucheName"
        Me.txtSucheName.Size = New System.Drawing.Size(114, 20)
        Me.txtSucheName.TabIndex = 31
        '
        'lblSucheName
        '
        Me.lblSucheName.AutoSize = True
        Me.lblSucheName.Location = New System.Drawing.Point(277, 27)
        Me.lblSucheName.Name = "lblSucheName"
        Me.lblSucheName.Size = New System.Drawing.Size(35, 13)
        Me.lblSucheName.TabIndex = 30
        Me.lblSucheName.Text = "Name"
        '
        'cmdFiltern
        '
        Me.cmdFiltern.Location = New System.Drawing.Point(1061, 18)
        Me.cmdFiltern.Name = "cmdFiltern"
        Me.cmdFiltern.Size = New System.Drawing.Size(116, 30)
        Me.cmdFiltern.TabIndex = 29
        Me.cmdFiltern.Text = "Suche starten"
        Me.cmdFiltern.UseVisualStyleBackColor = True
        '
        'dgvReifenMain
        '
        Me.dgvReifenMain.AllowUserToAddRows = False
        Me.dgvReifenMain.AllowUserToDeleteRows = False
        Me.dgvReifenMain.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvReifenMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReifenMain.Location = New System.Drawing.Point(18, 22)
        Me.dgvReifenMain.MultiSelect = False
        Me.dgvReifenMain.Name = "dgvReifenMain"
        Me.dgvReifenMain.ReadOnly = True
        Me.dgvReifenMain.RowHeadersVisible = False
        Me.dgvReifenMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReifenMain.Size = New System.Drawing.Size(1281, 132)
        Me.dgvReifenMain.TabIndex = 2
        '
        'gbxReifenMain
        '
        Me.gbxReifenMain.Controls.Add(Me.dgvReifenMain)
        Me.gbxReifenMain.Location = New System.Drawing.Point(12, 463)
        Me.gbxReifenMain.Name = "gbxReifenMain"
        Me.gbxReifenMain.Size = New System.Drawing.Size(1320, 170)
        Me.gbxReifenMain.TabIndex = 18
        Me.gbxReifenMain.TabStop = False
        Me.gbxReifenMain.Text = "0 passende Reifen gefunden"
        Me.gbxReifenMain.Visible = False
        '
        'WbAngebot
        '
        Me.WbAngebot.Location = New System.Drawing.Point(19, 344)
        Me.WbAngebot.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WbAngebot.Name = "WbAngebot"
        Me.WbAngebot.ScrollBarsEnabled = False
        Me.WbAngebot.Size = New System.Drawing.Size(986, 282)
        Me.WbAngebot.TabIndex = 26
        Me.WbAngebot.Url = New System.Uri("", System.UriKind.Relative)
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblToolStripStatus4, Me.lblToolStripStatus3, Me.lblToolStripStatus5, Me.lblToolStripStatus7, Me.lblToolStripStatus6, Me.pbToolStrip})
        Me.StatusStrip2.Location = New System.Drawing.Point(12, 652)
        Me.StatusStrip2.MinimumSize = New System.Drawing.Size(1320, 0)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(1320, 22)
        Me.StatusStrip2.TabIndex = 21
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'lblToolStripStatus4
        '
        Me.lblToolStripStatus4.Name = "lblToolStripStatus4"
        Me.lblToolStripStatus4.Size = New System.Drawing.Size(125, 17)
        Me.lblToolStripStatus4.Text = " Kunden-Datensätze: 0"
        '
        'lblToolStripStatus3
        '
        Me.lblToolStripStatus3.Name = "lblToolStripStatus3"
        Me.lblToolStripStatus3.Size = New System.Drawing.Size(114, 17)
        Me.lblToolStripStatus3.Text = "Reifen-Datensätze: 0"
        '
        'lblToolStripStatus5
        '
        Me.lblToolStripStatus5.Name = "lblToolStripStatus5"
        Me.lblToolStripStatus5.Size = New System.Drawing.Size(55, 17)
        Me.lblToolStripStatus5.Text = " Saison: ?"
        '
        'lblToolStripStatus7
        '
        Me.lblToolStripStatus7.Name = "lblToolStripStatus7"
        Me.lblToolStripStatus7.Size = New System.Drawing.Size(162, 17)
        Me.lblToolStripStatus7.Text = " Original Equipment-Reifen: ?"
        '
        'lblToolStripStatus6
        '
        Me.lblToolStripStatus6.ForeColor = System.Drawing.Color.Blue
        Me.lblToolStripStatus6.Name = "lblToolStripStatus6"
        Me.lblToolStripStatus6.Size = New System.Drawing.Size(141, 17)
        Me.lblToolStripStatus6.Text = " Geräte-Seriennummer: ? "
        '
        'pbToolStrip
        '
        Me.pbToolStrip.Name = "pbToolStrip"
        Me.pbToolStrip.Size = New System.Drawing.Size(150, 16)
        Me.pbToolStrip.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbToolStrip.Visible = False
        '
        'chkExpertenAnsicht
        '
        Me.chkExpertenAnsicht.AutoSize = True
        Me.chkExpertenAnsicht.ForeColor = System.Drawing.Color.Red
        Me.chkExpertenAnsicht.Location = New System.Drawing.Point(17, 300)
        Me.chkExpertenAnsicht.Name = "chkExpertenAnsicht"
        Me.chkExpertenAnsicht.Size = New System.Drawing.Size(252, 17)
        Me.chkExpertenAnsicht.TabIndex = 22
        Me.chkExpertenAnsicht.Text = "Expertenasicht (Achtung! keine Angebotsdaten)"
        Me.chkExpertenAnsicht.UseVisualStyleBackColor = True
        '
        'WbKunde
        '
        Me.WbKunde.Location = New System.Drawing.Point(1025, 344)
        Me.WbKunde.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WbKunde.Name = "WbKunde"
        Me.WbKunde.ScrollBarsEnabled = False
        Me.WbKunde.Size = New System.Drawing.Size(286, 282)
        Me.WbKunde.TabIndex = 32
        Me.WbKunde.Url = New System.Uri("", System.UriKind.Relative)
        '
        'dgvReifenAngebotMain
        '
        Me.dgvReifenAngebotMain.AllowUserToAddRows = False
        Me.dgvReifenAngebotMain.AllowUserToDeleteRows = False
        Me.dgvReifenAngebotMain.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvReifenAngebotMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReifenAngebotMain.Location = New System.Drawing.Point(18, 21)
        Me.dgvReifenAngebotMain.MultiSelect = False
        Me.dgvReifenAngebotMain.Name = "dgvReifenAngebotMain"
        Me.dgvReifenAngebotMain.ReadOnly = True
        Me.dgvReifenAngebotMain.RowHeadersVisible = False
        Me.dgvReifenAngebotMain.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvReifenAngebotMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReifenAngebotMain.Size = New System.Drawing.Size(1281, 87)
        Me.dgvReifenAngebotMain.TabIndex = 2
        Me.dgvReifenAngebotMain.Visible = False
        '
        'gbxReifenAngebotMain
        '
        Me.gbxReifenAngebotMain.Controls.Add(Me.dgvReifenAngebotMain)
        Me.gbxReifenAngebotMain.Location = New System.Drawing.Point(12, 327)
        Me.gbxReifenAngebotMain.Name = "gbxReifenAngebotMain"
        Me.gbxReifenAngebotMain.Size = New System.Drawing.Size(1318, 125)
        Me.gbxReifenAngebotMain.TabIndex = 19
        Me.gbxReifenAngebotMain.TabStop = False
        Me.gbxReifenAngebotMain.Text = "Reifen-Angebote für den Kunden"
        '
        'CmdManuellesAngebot
        '
        Me.CmdManuellesAngebot.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdManuellesAngebot.Location = New System.Drawing.Point(1073, 2)
        Me.CmdManuellesAngebot.Name = "CmdManuellesAngebot"
        Me.CmdManuellesAngebot.Size = New System.Drawing.Size(238, 31)
        Me.CmdManuellesAngebot.TabIndex = 40
        Me.CmdManuellesAngebot.Text = "manuelles Angebot..."
        Me.CmdManuellesAngebot.UseVisualStyleBackColor = False
        Me.CmdManuellesAngebot.Visible = False
        '
        'lblAngebot
        '
        Me.lblAngebot.AutoSize = True
        Me.lblAngebot.Location = New System.Drawing.Point(871, 300)
        Me.lblAngebot.Name = "lblAngebot"
        Me.lblAngebot.Size = New System.Drawing.Size(74, 13)
        Me.lblAngebot.TabIndex = 43
        Me.lblAngebot.Text = "Aktion wählen"
        '
        'cboAktionAngebot
        '
        Me.cboAktionAngebot.FormattingEnabled = True
        Me.cboAktionAngebot.Location = New System.Drawing.Point(948, 296)
        Me.cboAktionAngebot.Name = "cboAktionAngebot"
        Me.cboAktionAngebot.Size = New System.Drawing.Size(237, 21)
        Me.cboAktionAngebot.TabIndex = 42
        '
        'cmdAktionAusführen
        '
        Me.cmdAktionAusführen.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdAktionAusführen.Location = New System.Drawing.Point(1195, 290)
        Me.cmdAktionAusführen.Name = "cmdAktionAusführen"
        Me.cmdAktionAusführen.Size = New System.Drawing.Size(135, 31)
        Me.cmdAktionAusführen.TabIndex = 44
        Me.cmdAktionAusführen.Text = "Auswahl bestätigen"
        Me.cmdAktionAusführen.UseVisualStyleBackColor = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1353, 674)
        Me.Controls.Add(Me.cmdAktionAusführen)
        Me.Controls.Add(Me.lblAngebot)
        Me.Controls.Add(Me.cboAktionAngebot)
        Me.Controls.Add(Me.CmdManuellesAngebot)
        Me.Controls.Add(Me.WbKunde)
        Me.Controls.Add(Me.WbAngebot)
        Me.Controls.Add(Me.chkExpertenAnsicht)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.gbxReifenAngebotMain)
        Me.Controls.Add(Me.gbxReifenMain)
        Me.Controls.Add(Me.gbxKundendatenMain)
        Me.Controls.Add(Me.ms)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.ms
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ms.ResumeLayout(False)
        Me.ms.PerformLayout()
        CType(Me.dgvKundenMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxKundendatenMain.ResumeLayout(False)
        Me.gbxKundendatenMain.PerformLayout()
        CType(Me.dgvReifenMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxReifenMain.ResumeLayout(False)
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        CType(Me.dgvReifenAngebotMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxReifenAngebotMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ms As MenuStrip
    Friend WithEvents smiKunden As ToolStripMenuItem
    Friend WithEvents smiKundenReifenAnzeigen As ToolStripMenuItem
    Friend WithEvents smiInfo As ToolStripMenuItem
    Friend WithEvents smiInfoFeedback As ToolStripMenuItem
    Friend WithEvents dgvKundenMain As DataGridView
    Friend WithEvents gbxKundendatenMain As GroupBox
    Friend WithEvents dgvReifenMain As DataGridView
    Friend WithEvents gbxReifenMain As GroupBox
    Friend WithEvents StatusStrip2 As StatusStrip
    Friend WithEvents lblToolStripStatus3 As ToolStripStatusLabel
    Friend WithEvents lblToolStripStatus4 As ToolStripStatusLabel
    Friend WithEvents lblToolStripStatus5 As ToolStripStatusLabel
    Friend WithEvents lblToolStripStatus6 As ToolStripStatusLabel
    Friend WithEvents pbToolStrip As ToolStripProgressBar
    Friend WithEvents smiAngebote As ToolStripMenuItem
    Friend WithEvents smiAngeboteAnzeigen As ToolStripMenuItem
    Friend WithEvents smiAngeboteErstellen As ToolStripMenuItem
    Friend WithEvents smiReifenAnzeigen As ToolStripMenuItem
    Friend WithEvents smiReifenAnzeigenNeu As ToolStripMenuItem
    Friend WithEvents lblToolStripStatus7 As ToolStripStatusLabel
    Friend WithEvents smiInfoMaxUmsatz As ToolStripMenuItem
    Friend WithEvents txtSucheKennzeichen As TextBox
    Friend WithEvents lblSucheKennzeichen As Label
    Friend WithEvents txtSucheFirma As TextBox
    Friend WithEvents lblSucheFirma As Label
    Friend WithEvents txtSucheName As TextBox
    Friend WithEvents lblSucheName As Label
    Friend WithEvents cmdFiltern As Button
    Friend WithEvents cmdFilternLöschen As Button
    Friend WithEvents txtSucheVorname As TextBox
    Friend WithEvents lblVorname As Label
    Friend WithEvents lblFilter As Label
    Friend WithEvents chkExpertenAnsicht As CheckBox
    Friend WithEvents WbAngebot As WebBrowser
    Friend WithEvents smiKonfig As ToolStripMenuItem
    Friend WithEvents smiKonfigAngebotsdaten As ToolStripMenuItem
    Friend WithEvents smiKonfigFavoriten As ToolStripMenuItem
    Friend WithEvents smiKonfigBadList As ToolStripMenuItem
    Friend WithEvents smiKonfigNutzerÜbersicht As ToolStripMenuItem
    Friend WithEvents smiInfoProgrammversion As ToolStripMenuItem
    Friend WithEvents WbKunde As WebBrowser
    Friend WithEvents smiAngeboteManuellErstellen As ToolStripMenuItem
    Friend WithEvents smiAngeboteLöschen As ToolStripMenuItem
    Friend WithEvents ChkManuelleAngebote As CheckBox
    Friend WithEvents dgvReifenAngebotMain As DataGridView
    Friend WithEvents gbxReifenAngebotMain As GroupBox
    Friend WithEvents CmdManuellesAngebot As Button
    Friend WithEvents AuswertungToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents smiKundenReifenMengengerüst As ToolStripMenuItem
    Friend WithEvents smiKundenReifenMengengerüstNachMarkenUndDimensionen As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents lblAngebot As Label
    Friend WithEvents cboAktionAngebot As ComboBox
    Friend WithEvents cmdAktionAusführen As Button
End Class
