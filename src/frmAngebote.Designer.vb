Partial Class frmAngebote
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebote))
        Me.txtSucheName = New System.Windows.Forms.TextBox()
        Me.lblSucheName = New System.Windows.Forms.Label()
        Me.cmdFiltern = New System.Windows.Forms.Button()
        Me.gbxAngebote = New System.Windows.Forms.GroupBox()
        Me.dgvKundenListe = New System.Windows.Forms.DataGridView()
        Me.gbxFilterReifen = New System.Windows.Forms.GroupBox()
        Me.optGanzjahr = New System.Windows.Forms.RadioButton()
        Me.optSaison = New System.Windows.Forms.RadioButton()
        Me.lblSucheStückZahlReifen = New System.Windows.Forms.Label()
        Me.cboSucheStückZahlReifen = New System.Windows.Forms.ComboBox()
        Me.txtSucheKennzeichen = New System.Windows.Forms.TextBox()
        Me.lblSucheKennzeichen = New System.Windows.Forms.Label()
        Me.lblSucheAnzahlAngebote = New System.Windows.Forms.Label()
        Me.cboSucheAnzahlAngebote = New System.Windows.Forms.ComboBox()
        Me.txtSucheFirma = New System.Windows.Forms.TextBox()
        Me.lblSucheFirma = New System.Windows.Forms.Label()
        Me.gbxReifenAngebote = New System.Windows.Forms.GroupBox()
        Me.txtAnAnzahl1 = New System.Windows.Forms.TextBox()
        Me.txtAnTeilenummer2 = New System.Windows.Forms.TextBox()
        Me.txtAnTeilenummer3 = New System.Windows.Forms.TextBox()
        Me.txtAnTeilenummer1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblWeb = New System.Windows.Forms.Label()
        Me.txtAnAnzahl3 = New System.Windows.Forms.TextBox()
        Me.lblAngebot = New System.Windows.Forms.Label()
        Me.cmdÄndern3 = New System.Windows.Forms.Button()
        Me.cmdÄndern2 = New System.Windows.Forms.Button()
        Me.txtAnAnzahl2 = New System.Windows.Forms.TextBox()
        Me.cmdÄndern1 = New System.Windows.Forms.Button()
        Me.cmdAnzeigen3 = New System.Windows.Forms.Button()
        Me.cmdAnzeigen2 = New System.Windows.Forms.Button()
        Me.cmdAnzeigen1 = New System.Windows.Forms.Button()
        Me.txtAnQuelle2 = New System.Windows.Forms.TextBox()
        Me.txtAnQuelle3 = New System.Windows.Forms.TextBox()
        Me.txtAnQuelle1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAnServOff2 = New System.Windows.Forms.TextBox()
        Me.txtAnServOff3 = New System.Windows.Forms.TextBox()
        Me.txtAnServOff1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAnSeal2 = New System.Windows.Forms.TextBox()
        Me.txtAnSeal3 = New System.Windows.Forms.TextBox()
        Me.txtAnSeal1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAnEndbetrag2 = New System.Windows.Forms.TextBox()
        Me.txtAnEndbetrag3 = New System.Windows.Forms.TextBox()
        Me.txtAnEndbetrag1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAnMwSt2 = New System.Windows.Forms.TextBox()
        Me.txtAnMwSt3 = New System.Windows.Forms.TextBox()
        Me.txtAnMwSt1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAnSumme2 = New System.Windows.Forms.TextBox()
        Me.txtAnSumme3 = New System.Windows.Forms.TextBox()
        Me.txtAnSumme1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAnMontage2 = New System.Windows.Forms.TextBox()
        Me.txtAnMontage3 = New System.Windows.Forms.TextBox()
        Me.txtAnMontage1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAnGesamt2 = New System.Windows.Forms.TextBox()
        Me.txtAnGesamt3 = New System.Windows.Forms.TextBox()
        Me.txtAnGesamt1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAnEinzelpreis2 = New System.Windows.Forms.TextBox()
        Me.txtAnEinzelpreis3 = New System.Windows.Forms.TextBox()
        Me.txtAnEinzelpreis1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAnDimension2 = New System.Windows.Forms.TextBox()
        Me.txtAnDimension3 = New System.Windows.Forms.TextBox()
        Me.txtAnDimension1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAnProfil2 = New System.Windows.Forms.TextBox()
        Me.txtAnProfil3 = New System.Windows.Forms.TextBox()
        Me.txtAnProfil1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAnFabrikat2 = New System.Windows.Forms.TextBox()
        Me.txtAnFabrikat3 = New System.Windows.Forms.TextBox()
        Me.txtAnFabrikat1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnNummer2 = New System.Windows.Forms.TextBox()
        Me.txtAnNummer3 = New System.Windows.Forms.TextBox()
        Me.txtAnNummer1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbxReifenBestellen = New System.Windows.Forms.GroupBox()
        Me.txtMatchcode = New System.Windows.Forms.TextBox()
        Me.lblMatchcode = New System.Windows.Forms.Label()
        Me.cmdGundlach = New System.Windows.Forms.Button()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.lblTssAnzahlKunden_DS = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTssAnzahlKundenDS_ohne_Angebot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTssAnzahlKundenDS_ein_Angebot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTssAnzahlKundenDS_zwei_Angebote = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTssAnzahlKundenDS_drei_Angebote = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTssAnzahlKundenDS_Summe_Angebote = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbToolStripAngeboteErstellen = New System.Windows.Forms.ToolStripProgressBar()
        Me.gbxReifenSuchen = New System.Windows.Forms.GroupBox()
        Me.cmdEnergylabelAufrufen = New System.Windows.Forms.Button()
        Me.dgvReifenSuche = New System.Windows.Forms.DataGridView()
        Me.dgvPassendeReifen = New System.Windows.Forms.DataGridView()
        Me.ms = New System.Windows.Forms.MenuStrip()
        Me.smiAngebotKundenreifen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKundenreifenDimensionÄndern = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKundenReifenSealÄndern = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKundenReifenFelgeWechseln = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebot = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebotErstellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebotAnzeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebotDrucken = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebotVersenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAngebotReifenanzahlÄndern = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAlleAngebote = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAlleAngeboteErstellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAlleAngeboteDrucken = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiAlleAngeboteVersenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiReifenAnzeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiReifenListeAnzeigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxAngebote.SuspendLayout()
        CType(Me.dgvKundenListe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFilterReifen.SuspendLayout()
        Me.gbxReifenAngebote.SuspendLayout()
        Me.gbxReifenBestellen.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.gbxReifenSuchen.SuspendLayout()
        CType(Me.dgvReifenSuche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPassendeReifen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ms.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSucheName
        '
        Me.txtSucheName.Location = New System.Drawing.Point(56, 20)
        Me.txtSucheName.Name = "txtSucheName"
        Me.txtSucheName.Size = New System.Drawing.Size(147, 20)
        Me.txtSucheName.TabIndex = 0
        '
        'lblSucheName
        '
        Me.lblSucheName.AutoSize = True
        Me.lblSucheName.Location = New System.Drawing.Point(15, 23)
        Me.lblSucheName.Name = "lblSucheName"
        Me.lblSucheName.Size = New System.Drawing.Size(35, 13)
        Me.lblSucheName.TabIndex = 21
        Me.lblSucheName.Text = "Name"
        '
        'cmdFiltern
        '
        Me.cmdFiltern.Location = New System.Drawing.Point(1216, 15)
        Me.cmdFiltern.Name = "cmdFiltern"
        Me.cmdFiltern.Size = New System.Drawing.Size(94, 30)
        Me.cmdFiltern.TabIndex = 5
        Me.cmdFiltern.Text = "Suche starten"
        Me.cmdFiltern.UseVisualStyleBackColor = True
        '
        'gbxAngebote
        '
        Me.gbxAngebote.Controls.Add(Me.dgvKundenListe)
        Me.gbxAngebote.Location = New System.Drawing.Point(12, 107)
        Me.gbxAngebote.Name = "gbxAngebote"
        Me.gbxAngebote.Size = New System.Drawing.Size(1327, 192)
        Me.gbxAngebote.TabIndex = 8
        Me.gbxAngebote.TabStop = False
        Me.gbxAngebote.Text = "Reifen aus Kunden-Liste"
        '
        'dgvKundenListe
        '
        Me.dgvKundenListe.AllowUserToAddRows = False
        Me.dgvKundenListe.AllowUserToDeleteRows = False
        Me.dgvKundenListe.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvKundenListe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKundenListe.Location = New System.Drawing.Point(12, 21)
        Me.dgvKundenListe.MultiSelect = False
        Me.dgvKundenListe.Name = "dgvKundenListe"
        Me.dgvKundenListe.ReadOnly = True
        Me.dgvKundenListe.RowHeadersVisible = False
        Me.dgvKundenListe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKundenListe.Size = New System.Drawing.Size(1298, 154)
        Me.dgvKundenListe.TabIndex = 6
        '
        'gbxFilterReifen
        '
        Me.gbxFilterReifen.Controls.Add(Me.optGanzjahr)
        Me.gbxFilterReifen.Controls.Add(Me.optSaison)
        Me.gbxFilterReifen.Controls.Add(Me.lblSucheStückZahlReifen)
        Me.gbxFilterReifen.Controls.Add(Me.cboSucheStückZahlReifen)
        Me.gbxFilterReifen.Controls.Add(Me.txtSucheKennzeichen)
        Me.gbxFilterReifen.Controls.Add(Me.lblSucheKennzeichen)
        Me.gbxFilterReifen.Controls.Add(Me.lblSucheAnzahlAngebote)
        Me.gbxFilterReifen.Controls.Add(Me.cboSucheAnzahlAngebote)
        Me.gbxFilterReifen.Controls.Add(Me.txtSucheFirma)
        Me.gbxFilterReifen.Controls.Add(Me.lblSucheFirma)
        Me.gbxFilterReifen.Controls.Add(Me.txtSucheName)
        Me.gbxFilterReifen.Controls.Add(Me.lblSucheName)
        Me.gbxFilterReifen.Controls.Add(Me.cmdFiltern)
        Me.gbxFilterReifen.Location = New System.Drawing.Point(12, 33)
        Me.gbxFilterReifen.Name = "gbxFilterReifen"
        Me.gbxFilterReifen.Size = New System.Drawing.Size(1327, 57)
        Me.gbxFilterReifen.TabIndex = 9
        Me.gbxFilterReifen.TabStop = False
        Me.gbxFilterReifen.Text = "Filtern nach:"
        '
        'optGanzjahr
        '
        Me.optGanzjahr.AutoSize = True
        Me.optGanzjahr.Location = New System.Drawing.Point(1065, 22)
        Me.optGanzjahr.Name = "optGanzjahr"
        Me.optGanzjahr.Size = New System.Drawing.Size(112, 17)
        Me.optGanzjahr.TabIndex = 32
        Me.optGanzjahr.Text = "Ganzjahres-Reifen"
        Me.optGanzjahr.UseVisualStyleBackColor = True
        '
        'optSaison
        '
        Me.optSaison.AutoSize = True
        Me.optSaison.Checked = True
        Me.optSaison.Location = New System.Drawing.Point(954, 22)
        Me.optSaison.Name = "optSaison"
        Me.optSaison.Size = New System.Drawing.Size(57, 17)
        Me.optSaison.TabIndex = 31
        Me.optSaison.TabStop = True
        Me.optSaison.Text = "Saison"
        Me.optSaison.UseVisualStyleBackColor = True
        '
        'lblSucheStückZahlReifen
        '
        Me.lblSucheStückZahlReifen.AutoSize = True
        Me.lblSucheStückZahlReifen.Location = New System.Drawing.Point(785, 24)
        Me.lblSucheStückZahlReifen.Name = "lblSucheStückZahlReifen"
        Me.lblSucheStückZahlReifen.Size = New System.Drawing.Size(88, 13)
        Me.lblSucheStückZahlReifen.TabIndex = 30
        Me.lblSucheStückZahlReifen.Text = "Stückzahl Reifen"
        '
        'cboSucheStückZahlReifen
        '
        Me.cboSucheStückZahlReifen.FormattingEnabled = True
        Me.cboSucheStückZahlReifen.Location = New System.Drawing.Point(879, 21)
        Me.cboSucheStückZahlReifen.Name = "cboSucheStückZahlReifen"
        Me.cboSucheStückZahlReifen.Size = New System.Drawing.Size(44, 21)
        Me.cboSucheStückZahlReifen.TabIndex = 4
        '
        'txtSucheKennzeichen
        '
        Me.txtSucheKennzeichen.Location = New System.Drawing.Point(497, 20)
        Me.txtSucheKennzeichen.Name = "txtSucheKennzeichen"
        Me.txtSucheKennzeichen.Size = New System.Drawing.Size(105, 20)
        Me.txtSucheKennzeichen.TabIndex = 2
        '
        'lblSucheKennzeichen
        '
        Me.lblSucheKennzeichen.AutoSize = True
        Me.lblSucheKennzeichen.Location = New System.Drawing.Point(422, 24)
        Me.lblSucheKennzeichen.Name = "lblSucheKennzeichen"
        Me.lblSucheKennzeichen.Size = New System.Drawing.Size(69, 13)
        Me.lblSucheKennzeichen.TabIndex = 27
        Me.lblSucheKennzeichen.Text = "Kennzeichen"
        '
        'lblSucheAnzahlAngebote
        '
        Me.lblSucheAnzahlAngebote.AutoSize = True
        Me.lblSucheAnzahlAngebote.Location = New System.Drawing.Point(622, 24)
        Me.lblSucheAnzahlAngebote.Name = "lblSucheAnzahlAngebote"
        Me.lblSucheAnzahlAngebote.Size = New System.Drawing.Size(88, 13)
        Me.lblSucheAnzahlAngebote.TabIndex = 26
        Me.lblSucheAnzahlAngebote.Text = "Anzahl Angebote"
        '
        'cboSucheAnzahlAngebote
        '
        Me.cboSucheAnzahlAngebote.FormattingEnabled = True
        Me.cboSucheAnzahlAngebote.Location = New System.Drawing.Point(716, 20)
        Me.cboSucheAnzahlAngebote.Name = "cboSucheAnzahlAngebote"
        Me.cboSucheAnzahlAngebote.Size = New System.Drawing.Size(44, 21)
        Me.cboSucheAnzahlAngebote.TabIndex = 3
        '
        'txtSucheFirma
        '
        Me.txtSucheFirma.Location = New System.Drawing.Point(258, 21)
        Me.txtSucheFirma.Name = "txtSucheFirma"
        Me.txtSucheFirma.Size = New System.Drawing.Size(147, 20)
        Me.txtSucheFirma.TabIndex = 1
        '
        'lblSucheFirma
        '
        Me.lblSucheFirma.AutoSize = True
        Me.lblSucheFirma.Location = New System.Drawing.Point(217, 24)
        Me.lblSucheFirma.Name = "lblSucheFirma"
        Me.lblSucheFirma.Size = New System.Drawing.Size(32, 13)
        Me.lblSucheFirma.TabIndex = 23
        Me.lblSucheFirma.Text = "Firma"
        '
        'gbxReifenAngebote
        '
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnAnzahl1)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnTeilenummer2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnTeilenummer3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnTeilenummer1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label15)
        Me.gbxReifenAngebote.Controls.Add(Me.lblWeb)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnAnzahl3)
        Me.gbxReifenAngebote.Controls.Add(Me.lblAngebot)
        Me.gbxReifenAngebote.Controls.Add(Me.cmdÄndern3)
        Me.gbxReifenAngebote.Controls.Add(Me.cmdÄndern2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnAnzahl2)
        Me.gbxReifenAngebote.Controls.Add(Me.cmdÄndern1)
        Me.gbxReifenAngebote.Controls.Add(Me.cmdAnzeigen3)
        Me.gbxReifenAngebote.Controls.Add(Me.cmdAnzeigen2)
        Me.gbxReifenAngebote.Controls.Add(Me.cmdAnzeigen1)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnQuelle2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnQuelle3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnQuelle1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label14)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnServOff2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnServOff3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnServOff1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label13)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnSeal2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnSeal3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnSeal1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label12)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnEndbetrag2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnEndbetrag3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnEndbetrag1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label11)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnMwSt2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnMwSt3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnMwSt1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label10)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnSumme2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnSumme3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnSumme1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label9)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnMontage2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnMontage3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnMontage1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label7)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnGesamt2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnGesamt3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnGesamt1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label6)
        Me.gbxReifenAngebote.Controls.Add(Me.Label5)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnEinzelpreis2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnEinzelpreis3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnEinzelpreis1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label4)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnDimension2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnDimension3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnDimension1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnProfil2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnProfil3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnProfil1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnFabrikat2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnFabrikat3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnFabrikat1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label1)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnNummer2)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnNummer3)
        Me.gbxReifenAngebote.Controls.Add(Me.txtAnNummer1)
        Me.gbxReifenAngebote.Controls.Add(Me.Label8)
        Me.gbxReifenAngebote.Location = New System.Drawing.Point(12, 322)
        Me.gbxReifenAngebote.Name = "gbxReifenAngebote"
        Me.gbxReifenAngebote.Size = New System.Drawing.Size(1327, 116)
        Me.gbxReifenAngebote.TabIndex = 10
        Me.gbxReifenAngebote.TabStop = False
        Me.gbxReifenAngebote.Text = "Reifen-Angebote für den Kunden"
        '
        'txtAnAnzahl1
        '
        Me.txtAnAnzahl1.Location = New System.Drawing.Point(736, 37)
        Me.txtAnAnzahl1.Name = "txtAnAnzahl1"
        Me.txtAnAnzahl1.Size = New System.Drawing.Size(38, 20)
        Me.txtAnAnzahl1.TabIndex = 70
        Me.txtAnAnzahl1.TabStop = False
        Me.txtAnAnzahl1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAnTeilenummer2
        '
        Me.txtAnTeilenummer2.Location = New System.Drawing.Point(1061, 57)
        Me.txtAnTeilenummer2.Name = "txtAnTeilenummer2"
        Me.txtAnTeilenummer2.Size = New System.Drawing.Size(118, 20)
        Me.txtAnTeilenummer2.TabIndex = 120
        Me.txtAnTeilenummer2.TabStop = False
        '
        'txtAnTeilenummer3
        '
        Me.txtAnTeilenummer3.Location = New System.Drawing.Point(1061, 77)
        Me.txtAnTeilenummer3.Name = "txtAnTeilenummer3"
        Me.txtAnTeilenummer3.Size = New System.Drawing.Size(118, 20)
        Me.txtAnTeilenummer3.TabIndex = 119
        Me.txtAnTeilenummer3.TabStop = False
        '
        'txtAnTeilenummer1
        '
        Me.txtAnTeilenummer1.Location = New System.Drawing.Point(1061, 37)
        Me.txtAnTeilenummer1.Name = "txtAnTeilenummer1"
        Me.txtAnTeilenummer1.Size = New System.Drawing.Size(118, 20)
        Me.txtAnTeilenummer1.TabIndex = 118
        Me.txtAnTeilenummer1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(1061, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(67, 13)
        Me.Label15.TabIndex = 114
        Me.Label15.Text = "Teilenummer"
        '
        'lblWeb
        '
        Me.lblWeb.AutoSize = True
        Me.lblWeb.Location = New System.Drawing.Point(1248, 20)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.Size = New System.Drawing.Size(62, 13)
        Me.lblWeb.TabIndex = 113
        Me.lblWeb.Text = "Energylabel"
        '
        'txtAnAnzahl3
        '
        Me.txtAnAnzahl3.Location = New System.Drawing.Point(736, 77)
        Me.txtAnAnzahl3.Name = "txtAnAnzahl3"
        Me.txtAnAnzahl3.Size = New System.Drawing.Size(38, 20)
        Me.txtAnAnzahl3.TabIndex = 70
        Me.txtAnAnzahl3.TabStop = False
        Me.txtAnAnzahl3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAngebot
        '
        Me.lblAngebot.AutoSize = True
        Me.lblAngebot.Location = New System.Drawing.Point(1184, 20)
        Me.lblAngebot.Name = "lblAngebot"
        Me.lblAngebot.Size = New System.Drawing.Size(47, 13)
        Me.lblAngebot.TabIndex = 112
        Me.lblAngebot.Text = "Angebot"
        '
        'cmdÄndern3
        '
        Me.cmdÄndern3.Location = New System.Drawing.Point(1187, 76)
        Me.cmdÄndern3.Name = "cmdÄndern3"
        Me.cmdÄndern3.Size = New System.Drawing.Size(57, 20)
        Me.cmdÄndern3.TabIndex = 9
        Me.cmdÄndern3.Text = "ändern"
        Me.cmdÄndern3.UseVisualStyleBackColor = True
        '
        'cmdÄndern2
        '
        Me.cmdÄndern2.Location = New System.Drawing.Point(1187, 56)
        Me.cmdÄndern2.Name = "cmdÄndern2"
        Me.cmdÄndern2.Size = New System.Drawing.Size(57, 20)
        Me.cmdÄndern2.TabIndex = 8
        Me.cmdÄndern2.Text = "ändern"
        Me.cmdÄndern2.UseVisualStyleBackColor = True
        '
        'txtAnAnzahl2
        '
        Me.txtAnAnzahl2.Location = New System.Drawing.Point(736, 57)
        Me.txtAnAnzahl2.Name = "txtAnAnzahl2"
        Me.txtAnAnzahl2.Size = New System.Drawing.Size(38, 20)
        Me.txtAnAnzahl2.TabIndex = 69
        Me.txtAnAnzahl2.TabStop = False
        Me.txtAnAnzahl2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdÄndern1
        '
        Me.cmdÄndern1.Location = New System.Drawing.Point(1187, 36)
        Me.cmdÄndern1.Name = "cmdÄndern1"
        Me.cmdÄndern1.Size = New System.Drawing.Size(57, 20)
        Me.cmdÄndern1.TabIndex = 7
        Me.cmdÄndern1.Text = "ändern"
        Me.cmdÄndern1.UseVisualStyleBackColor = True
        '
        'cmdAnzeigen3
        '
        Me.cmdAnzeigen3.Enabled = False
        Me.cmdAnzeigen3.Location = New System.Drawing.Point(1251, 76)
        Me.cmdAnzeigen3.Name = "cmdAnzeigen3"
        Me.cmdAnzeigen3.Size = New System.Drawing.Size(59, 20)
        Me.cmdAnzeigen3.TabIndex = 12
        Me.cmdAnzeigen3.Text = "aufrufen"
        Me.cmdAnzeigen3.UseVisualStyleBackColor = True
        '
        'cmdAnzeigen2
        '
        Me.cmdAnzeigen2.Enabled = False
        Me.cmdAnzeigen2.Location = New System.Drawing.Point(1251, 56)
        Me.cmdAnzeigen2.Name = "cmdAnzeigen2"
        Me.cmdAnzeigen2.Size = New System.Drawing.Size(59, 20)
        Me.cmdAnzeigen2.TabIndex = 11
        Me.cmdAnzeigen2.Text = "aufrufen"
        Me.cmdAnzeigen2.UseVisualStyleBackColor = True
        '
        'cmdAnzeigen1
        '
        Me.cmdAnzeigen1.Enabled = False
        Me.cmdAnzeigen1.Location = New System.Drawing.Point(1251, 36)
        Me.cmdAnzeigen1.Name = "cmdAnzeigen1"
        Me.cmdAnzeigen1.Size = New System.Drawing.Size(59, 20)
        Me.cmdAnzeigen1.TabIndex = 10
        Me.cmdAnzeigen1.Text = "aufrufen"
        Me.cmdAnzeigen1.UseVisualStyleBackColor = True
        '
        'txtAnQuelle2
        '
        Me.txtAnQuelle2.Location = New System.Drawing.Point(612, 57)
        Me.txtAnQuelle2.Name = "txtAnQuelle2"
        Me.txtAnQuelle2.Size = New System.Drawing.Size(70, 20)
        Me.txtAnQuelle2.TabIndex = 105
        Me.txtAnQuelle2.TabStop = False
        '
        'txtAnQuelle3
        '
        Me.txtAnQuelle3.Location = New System.Drawing.Point(612, 77)
        Me.txtAnQuelle3.Name = "txtAnQuelle3"
        Me.txtAnQuelle3.Size = New System.Drawing.Size(70, 20)
        Me.txtAnQuelle3.TabIndex = 104
        Me.txtAnQuelle3.TabStop = False
        '
        'txtAnQuelle1
        '
        Me.txtAnQuelle1.Location = New System.Drawing.Point(612, 37)
        Me.txtAnQuelle1.Name = "txtAnQuelle1"
        Me.txtAnQuelle1.Size = New System.Drawing.Size(70, 20)
        Me.txtAnQuelle1.TabIndex = 103
        Me.txtAnQuelle1.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(613, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 102
        Me.Label14.Text = "Quelle"
        '
        'txtAnServOff2
        '
        Me.txtAnServOff2.Location = New System.Drawing.Point(570, 57)
        Me.txtAnServOff2.Name = "txtAnServOff2"
        Me.txtAnServOff2.Size = New System.Drawing.Size(43, 20)
        Me.txtAnServOff2.TabIndex = 101
        Me.txtAnServOff2.TabStop = False
        '
        'txtAnServOff3
        '
        Me.txtAnServOff3.Location = New System.Drawing.Point(570, 77)
        Me.txtAnServOff3.Name = "txtAnServOff3"
        Me.txtAnServOff3.Size = New System.Drawing.Size(43, 20)
        Me.txtAnServOff3.TabIndex = 100
        Me.txtAnServOff3.TabStop = False
        '
        'txtAnServOff1
        '
        Me.txtAnServOff1.Location = New System.Drawing.Point(570, 37)
        Me.txtAnServOff1.Name = "txtAnServOff1"
        Me.txtAnServOff1.Size = New System.Drawing.Size(43, 20)
        Me.txtAnServOff1.TabIndex = 99
        Me.txtAnServOff1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(570, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 13)
        Me.Label13.TabIndex = 98
        Me.Label13.Text = "ServOff"
        '
        'txtAnSeal2
        '
        Me.txtAnSeal2.Location = New System.Drawing.Point(530, 57)
        Me.txtAnSeal2.Name = "txtAnSeal2"
        Me.txtAnSeal2.Size = New System.Drawing.Size(44, 20)
        Me.txtAnSeal2.TabIndex = 97
        Me.txtAnSeal2.TabStop = False
        '
        'txtAnSeal3
        '
        Me.txtAnSeal3.Location = New System.Drawing.Point(530, 77)
        Me.txtAnSeal3.Name = "txtAnSeal3"
        Me.txtAnSeal3.Size = New System.Drawing.Size(44, 20)
        Me.txtAnSeal3.TabIndex = 96
        Me.txtAnSeal3.TabStop = False
        '
        'txtAnSeal1
        '
        Me.txtAnSeal1.Location = New System.Drawing.Point(530, 37)
        Me.txtAnSeal1.Name = "txtAnSeal1"
        Me.txtAnSeal1.Size = New System.Drawing.Size(44, 20)
        Me.txtAnSeal1.TabIndex = 95
        Me.txtAnSeal1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(530, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 13)
        Me.Label12.TabIndex = 94
        Me.Label12.Text = "Seal"
        '
        'txtAnEndbetrag2
        '
        Me.txtAnEndbetrag2.Location = New System.Drawing.Point(999, 57)
        Me.txtAnEndbetrag2.Name = "txtAnEndbetrag2"
        Me.txtAnEndbetrag2.Size = New System.Drawing.Size(63, 20)
        Me.txtAnEndbetrag2.TabIndex = 93
        Me.txtAnEndbetrag2.TabStop = False
        Me.txtAnEndbetrag2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnEndbetrag3
        '
        Me.txtAnEndbetrag3.Location = New System.Drawing.Point(999, 77)
        Me.txtAnEndbetrag3.Name = "txtAnEndbetrag3"
        Me.txtAnEndbetrag3.Size = New System.Drawing.Size(63, 20)
        Me.txtAnEndbetrag3.TabIndex = 92
        Me.txtAnEndbetrag3.TabStop = False
        Me.txtAnEndbetrag3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnEndbetrag1
        '
        Me.txtAnEndbetrag1.Location = New System.Drawing.Point(999, 37)
        Me.txtAnEndbetrag1.Name = "txtAnEndbetrag1"
        Me.txtAnEndbetrag1.Size = New System.Drawing.Size(63, 20)
        Me.txtAnEndbetrag1.TabIndex = 91
        Me.txtAnEndbetrag1.TabStop = False
        Me.txtAnEndbetrag1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(999, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 90
        Me.Label11.Text = "Endbetrag"
        '
        'txtAnMwSt2
        '
        Me.txtAnMwSt2.Location = New System.Drawing.Point(941, 57)
        Me.txtAnMwSt2.Name = "txtAnMwSt2"
        Me.txtAnMwSt2.Size = New System.Drawing.Size(59, 20)
        Me.txtAnMwSt2.TabIndex = 89
        Me.txtAnMwSt2.TabStop = False
        Me.txtAnMwSt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnMwSt3
        '
        Me.txtAnMwSt3.Location = New System.Drawing.Point(941, 77)
        Me.txtAnMwSt3.Name = "txtAnMwSt3"
        Me.txtAnMwSt3.Size = New System.Drawing.Size(59, 20)
        Me.txtAnMwSt3.TabIndex = 88
        Me.txtAnMwSt3.TabStop = False
        Me.txtAnMwSt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnMwSt1
        '
        Me.txtAnMwSt1.Location = New System.Drawing.Point(941, 37)
        Me.txtAnMwSt1.Name = "txtAnMwSt1"
        Me.txtAnMwSt1.Size = New System.Drawing.Size(59, 20)
        Me.txtAnMwSt1.TabIndex = 87
        Me.txtAnMwSt1.TabStop = False
        Me.txtAnMwSt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(940, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "MwSt"
        '
        'txtAnSumme2
        '
        Me.txtAnSumme2.Location = New System.Drawing.Point(879, 57)
        Me.txtAnSumme2.Name = "txtAnSumme2"
        Me.txtAnSumme2.Size = New System.Drawing.Size(63, 20)
        Me.txtAnSumme2.TabIndex = 85
        Me.txtAnSumme2.TabStop = False
        Me.txtAnSumme2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnSumme3
        '
        Me.txtAnSumme3.Location = New System.Drawing.Point(879, 77)
        Me.txtAnSumme3.Name = "txtAnSumme3"
        Me.txtAnSumme3.Size = New System.Drawing.Size(63, 20)
        Me.txtAnSumme3.TabIndex = 84
        Me.txtAnSumme3.TabStop = False
        Me.txtAnSumme3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnSumme1
        '
        Me.txtAnSumme1.Location = New System.Drawing.Point(879, 37)
        Me.txtAnSumme1.Name = "txtAnSumme1"
        Me.txtAnSumme1.Size = New System.Drawing.Size(63, 20)
        Me.txtAnSumme1.TabIndex = 83
        Me.txtAnSumme1.TabStop = False
        Me.txtAnSumme1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(880, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 13)
        Me.Label9.TabIndex = 82
        Me.Label9.Text = "Summe"
        '
        'txtAnMontage2
        '
        Me.txtAnMontage2.Location = New System.Drawing.Point(835, 57)
        Me.txtAnMontage2.Name = "txtAnMontage2"
        Me.txtAnMontage2.Size = New System.Drawing.Size(45, 20)
        Me.txtAnMontage2.TabIndex = 81
        Me.txtAnMontage2.TabStop = False
        Me.txtAnMontage2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnMontage3
        '
        Me.txtAnMontage3.Location = New System.Drawing.Point(835, 77)
        Me.txtAnMontage3.Name = "txtAnMontage3"
        Me.txtAnMontage3.Size = New System.Drawing.Size(45, 20)
        Me.txtAnMontage3.TabIndex = 80
        Me.txtAnMontage3.TabStop = False
        Me.txtAnMontage3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnMontage1
        '
        Me.txtAnMontage1.Location = New System.Drawing.Point(835, 37)
        Me.txtAnMontage1.Name = "txtAnMontage1"
        Me.txtAnMontage1.Size = New System.Drawing.Size(45, 20)
        Me.txtAnMontage1.TabIndex = 79
        Me.txtAnMontage1.TabStop = False
        Me.txtAnMontage1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(835, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Montage"
        '
        'txtAnGesamt2
        '
        Me.txtAnGesamt2.Location = New System.Drawing.Point(773, 57)
        Me.txtAnGesamt2.Name = "txtAnGesamt2"
        Me.txtAnGesamt2.Size = New System.Drawing.Size(63, 20)
        Me.txtAnGesamt2.TabIndex = 77
        Me.txtAnGesamt2.TabStop = False
        Me.txtAnGesamt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnGesamt3
        '
        Me.txtAnGesamt3.Location = New System.Drawing.Point(773, 77)
        Me.txtAnGesamt3.Name = "txtAnGesamt3"
        Me.txtAnGesamt3.Size = New System.Drawing.Size(63, 20)
        Me.txtAnGesamt3.TabIndex = 76
        Me.txtAnGesamt3.TabStop = False
        Me.txtAnGesamt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnGesamt1
        '
        Me.txtAnGesamt1.Location = New System.Drawing.Point(773, 37)
        Me.txtAnGesamt1.Name = "txtAnGesamt1"
        Me.txtAnGesamt1.Size = New System.Drawing.Size(63, 20)
        Me.txtAnGesamt1.TabIndex = 75
        Me.txtAnGesamt1.TabStop = False
        Me.txtAnGesamt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(773, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "Gesamt"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(735, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "Anzahl"
        '
        'txtAnEinzelpreis2
        '
        Me.txtAnEinzelpreis2.Location = New System.Drawing.Point(681, 57)
        Me.txtAnEinzelpreis2.Name = "txtAnEinzelpreis2"
        Me.txtAnEinzelpreis2.Size = New System.Drawing.Size(56, 20)
        Me.txtAnEinzelpreis2.TabIndex = 69
        Me.txtAnEinzelpreis2.TabStop = False
        Me.txtAnEinzelpreis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnEinzelpreis3
        '
        Me.txtAnEinzelpreis3.Location = New System.Drawing.Point(681, 77)
        Me.txtAnEinzelpreis3.Name = "txtAnEinzelpreis3"
        Me.txtAnEinzelpreis3.Size = New System.Drawing.Size(56, 20)
        Me.txtAnEinzelpreis3.TabIndex = 68
        Me.txtAnEinzelpreis3.TabStop = False
        Me.txtAnEinzelpreis3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnEinzelpreis1
        '
        Me.txtAnEinzelpreis1.Location = New System.Drawing.Point(681, 37)
        Me.txtAnEinzelpreis1.Name = "txtAnEinzelpreis1"
        Me.txtAnEinzelpreis1.Size = New System.Drawing.Size(56, 20)
        Me.txtAnEinzelpreis1.TabIndex = 67
        Me.txtAnEinzelpreis1.TabStop = False
        Me.txtAnEinzelpreis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(681, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Netto"
        '
        'txtAnDimension2
        '
        Me.txtAnDimension2.Location = New System.Drawing.Point(395, 57)
        Me.txtAnDimension2.Name = "txtAnDimension2"
        Me.txtAnDimension2.Size = New System.Drawing.Size(139, 20)
        Me.txtAnDimension2.TabIndex = 65
        Me.txtAnDimension2.TabStop = False
        '
        'txtAnDimension3
        '
        Me.txtAnDimension3.Location = New System.Drawing.Point(395, 77)
        Me.txtAnDimension3.Name = "txtAnDimension3"
        Me.txtAnDimension3.Size = New System.Drawing.Size(139, 20)
        Me.txtAnDimension3.TabIndex = 64
        Me.txtAnDimension3.TabStop = False
        '
        'txtAnDimension1
        '
        Me.txtAnDimension1.Location = New System.Drawing.Point(395, 37)
        Me.txtAnDimension1.Name = "txtAnDimension1"
        Me.txtAnDimension1.Size = New System.Drawing.Size(139, 20)
        Me.txtAnDimension1.TabIndex = 63
        Me.txtAnDimension1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(395, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Dimension"
        '
        'txtAnProfil2
        '
        Me.txtAnProfil2.Location = New System.Drawing.Point(236, 57)
        Me.txtAnProfil2.Name = "txtAnProfil2"
        Me.txtAnProfil2.Size = New System.Drawing.Size(160, 20)
        Me.txtAnProfil2.TabIndex = 61
        Me.txtAnProfil2.TabStop = False
        '
        'txtAnProfil3
        '
        Me.txtAnProfil3.Location = New System.Drawing.Point(236, 77)
        Me.txtAnProfil3.Name = "txtAnProfil3"
        Me.txtAnProfil3.Size = New System.Drawing.Size(160, 20)
        Me.txtAnProfil3.TabIndex = 60
        Me.txtAnProfil3.TabStop = False
        '
        'txtAnProfil1
        '
        Me.txtAnProfil1.Location = New System.Drawing.Point(236, 37)
        Me.txtAnProfil1.Name = "txtAnProfil1"
        Me.txtAnProfil1.Size = New System.Drawing.Size(160, 20)
        Me.txtAnProfil1.TabIndex = 59
        Me.txtAnProfil1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(237, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Profil"
        '
        'txtAnFabrikat2
        '
        Me.txtAnFabrikat2.Location = New System.Drawing.Point(151, 57)
        Me.txtAnFabrikat2.Name = "txtAnFabrikat2"
        Me.txtAnFabrikat2.Size = New System.Drawing.Size(87, 20)
        Me.txtAnFabrikat2.TabIndex = 57
        Me.txtAnFabrikat2.TabStop = False
        '
        'txtAnFabrikat3
        '
        Me.txtAnFabrikat3.Location = New System.Drawing.Point(151, 77)
        Me.txtAnFabrikat3.Name = "txtAnFabrikat3"
        Me.txtAnFabrikat3.Size = New System.Drawing.Size(87, 20)
        Me.txtAnFabrikat3.TabIndex = 56
        Me.txtAnFabrikat3.TabStop = False
        '
        'txtAnFabrikat1
        '
        Me.txtAnFabrikat1.Location = New System.Drawing.Point(151, 37)
        Me.txtAnFabrikat1.Name = "txtAnFabrikat1"
        Me.txtAnFabrikat1.Size = New System.Drawing.Size(87, 20)
        Me.txtAnFabrikat1.TabIndex = 55
        Me.txtAnFabrikat1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(152, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Fabrikat"
        '
        'txtAnNummer2
        '
        Me.txtAnNummer2.Location = New System.Drawing.Point(12, 57)
        Me.txtAnNummer2.Name = "txtAnNummer2"
        Me.txtAnNummer2.Size = New System.Drawing.Size(140, 20)
        Me.txtAnNummer2.TabIndex = 53
        Me.txtAnNummer2.TabStop = False
        '
        'txtAnNummer3
        '
        Me.txtAnNummer3.Location = New System.Drawing.Point(12, 77)
        Me.txtAnNummer3.Name = "txtAnNummer3"
        Me.txtAnNummer3.Size = New System.Drawing.Size(140, 20)
        Me.txtAnNummer3.TabIndex = 52
        Me.txtAnNummer3.TabStop = False
        '
        'txtAnNummer1
        '
        Me.txtAnNummer1.Location = New System.Drawing.Point(12, 37)
        Me.txtAnNummer1.Name = "txtAnNummer1"
        Me.txtAnNummer1.Size = New System.Drawing.Size(140, 20)
        Me.txtAnNummer1.TabIndex = 51
        Me.txtAnNummer1.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Nummer"
        '
        'gbxReifenBestellen
        '
        Me.gbxReifenBestellen.Controls.Add(Me.txtMatchcode)
        Me.gbxReifenBestellen.Controls.Add(Me.lblMatchcode)
        Me.gbxReifenBestellen.Controls.Add(Me.cmdGundlach)
        Me.gbxReifenBestellen.Location = New System.Drawing.Point(1039, 98)
        Me.gbxReifenBestellen.Name = "gbxReifenBestellen"
        Me.gbxReifenBestellen.Size = New System.Drawing.Size(271, 58)
        Me.gbxReifenBestellen.TabIndex = 21
        Me.gbxReifenBestellen.TabStop = False
        Me.gbxReifenBestellen.Text = "Reifen bestellen"
        '
        'txtMatchcode
        '
        Me.txtMatchcode.Location = New System.Drawing.Point(191, 21)
        Me.txtMatchcode.Name = "txtMatchcode"
        Me.txtMatchcode.Size = New System.Drawing.Size(68, 20)
        Me.txtMatchcode.TabIndex = 17
        '
        'lblMatchcode
        '
        Me.lblMatchcode.AutoSize = True
        Me.lblMatchcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatchcode.Location = New System.Drawing.Point(125, 24)
        Me.lblMatchcode.Name = "lblMatchcode"
        Me.lblMatchcode.Size = New System.Drawing.Size(61, 13)
        Me.lblMatchcode.TabIndex = 41
        Me.lblMatchcode.Text = "Matchcode"
        '
        'cmdGundlach
        '
        Me.cmdGundlach.BackColor = System.Drawing.Color.GreenYellow
        Me.cmdGundlach.Location = New System.Drawing.Point(10, 19)
        Me.cmdGundlach.Name = "cmdGundlach"
        Me.cmdGundlach.Size = New System.Drawing.Size(97, 30)
        Me.cmdGundlach.TabIndex = 16
        Me.cmdGundlach.Text = "zu Best4Tires"
        Me.cmdGundlach.UseVisualStyleBackColor = False
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblTssAnzahlKunden_DS, Me.lblTssAnzahlKundenDS_ohne_Angebot, Me.lblTssAnzahlKundenDS_ein_Angebot, Me.lblTssAnzahlKundenDS_zwei_Angebote, Me.lblTssAnzahlKundenDS_drei_Angebote, Me.lblTssAnzahlKundenDS_Summe_Angebote, Me.pbToolStripAngeboteErstellen})
        Me.StatusStrip2.Location = New System.Drawing.Point(12, 642)
        Me.StatusStrip2.MinimumSize = New System.Drawing.Size(1327, 0)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(1327, 22)
        Me.StatusStrip2.TabIndex = 23
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'lblTssAnzahlKunden_DS
        '
        Me.lblTssAnzahlKunden_DS.Name = "lblTssAnzahlKunden_DS"
        Me.lblTssAnzahlKunden_DS.Size = New System.Drawing.Size(173, 17)
        Me.lblTssAnzahlKunden_DS.Text = "Kunden-Datensätze gesamt: 0   "
        '
        'lblTssAnzahlKundenDS_ohne_Angebot
        '
        Me.lblTssAnzahlKundenDS_ohne_Angebot.Name = "lblTssAnzahlKundenDS_ohne_Angebot"
        Me.lblTssAnzahlKundenDS_ohne_Angebot.Size = New System.Drawing.Size(118, 17)
        Me.lblTssAnzahlKundenDS_ohne_Angebot.Text = "DS ohne Angebot: 0  "
        '
        'lblTssAnzahlKundenDS_ein_Angebot
        '
        Me.lblTssAnzahlKundenDS_ein_Angebot.Name = "lblTssAnzahlKundenDS_ein_Angebot"
        Me.lblTssAnzahlKundenDS_ein_Angebot.Size = New System.Drawing.Size(145, 17)
        Me.lblTssAnzahlKundenDS_ein_Angebot.Text = "DS mit einem Angebot: 0  "
        '
        'lblTssAnzahlKundenDS_zwei_Angebote
        '
        Me.lblTssAnzahlKundenDS_zwei_Angebote.Name = "lblTssAnzahlKundenDS_zwei_Angebote"
        Me.lblTssAnzahlKundenDS_zwei_Angebote.Size = New System.Drawing.Size(148, 17)
        Me.lblTssAnzahlKundenDS_zwei_Angebote.Text = "DS mit zwei Angeboten: 0  "
        '
        'lblTssAnzahlKundenDS_drei_Angebote
        '
        Me.lblTssAnzahlKundenDS_drei_Angebote.Name = "lblTssAnzahlKundenDS_drei_Angebote"
        Me.lblTssAnzahlKundenDS_drei_Angebote.Size = New System.Drawing.Size(139, 17)
        Me.lblTssAnzahlKundenDS_drei_Angebote.Text = "DS mit drei Angeboten: 0"
        '
        'lblTssAnzahlKundenDS_Summe_Angebote
        '
        Me.lblTssAnzahlKundenDS_Summe_Angebote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTssAnzahlKundenDS_Summe_Angebote.ForeColor = System.Drawing.Color.Green
        Me.lblTssAnzahlKundenDS_Summe_Angebote.Name = "lblTssAnzahlKundenDS_Summe_Angebote"
        Me.lblTssAnzahlKundenDS_Summe_Angebote.Size = New System.Drawing.Size(150, 17)
        Me.lblTssAnzahlKundenDS_Summe_Angebote.Text = "Summe der Angeboten: 0"
        '
        'pbToolStripAngeboteErstellen
        '
        Me.pbToolStripAngeboteErstellen.Name = "pbToolStripAngeboteErstellen"
        Me.pbToolStripAngeboteErstellen.Size = New System.Drawing.Size(150, 16)
        Me.pbToolStripAngeboteErstellen.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbToolStripAngeboteErstellen.Visible = False
        '
        'gbxReifenSuchen
        '
        Me.gbxReifenSuchen.Controls.Add(Me.cmdEnergylabelAufrufen)
        Me.gbxReifenSuchen.Controls.Add(Me.dgvReifenSuche)
        Me.gbxReifenSuchen.Controls.Add(Me.gbxReifenBestellen)
        Me.gbxReifenSuchen.Location = New System.Drawing.Point(12, 457)
        Me.gbxReifenSuchen.Name = "gbxReifenSuchen"
        Me.gbxReifenSuchen.Size = New System.Drawing.Size(1327, 172)
        Me.gbxReifenSuchen.TabIndex = 26
        Me.gbxReifenSuchen.TabStop = False
        Me.gbxReifenSuchen.Text = "0 passende Reifen gefunden"
        '
        'cmdEnergylabelAufrufen
        '
        Me.cmdEnergylabelAufrufen.Location = New System.Drawing.Point(1039, 25)
        Me.cmdEnergylabelAufrufen.Name = "cmdEnergylabelAufrufen"
        Me.cmdEnergylabelAufrufen.Size = New System.Drawing.Size(271, 55)
        Me.cmdEnergylabelAufrufen.TabIndex = 22
        Me.cmdEnergylabelAufrufen.Text = "Energylabel aufrufen"
        Me.cmdEnergylabelAufrufen.UseVisualStyleBackColor = True
        '
        'dgvReifenSuche
        '
        Me.dgvReifenSuche.AllowUserToAddRows = False
        Me.dgvReifenSuche.AllowUserToDeleteRows = False
        Me.dgvReifenSuche.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvReifenSuche.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReifenSuche.Location = New System.Drawing.Point(12, 25)
        Me.dgvReifenSuche.MultiSelect = False
        Me.dgvReifenSuche.Name = "dgvReifenSuche"
        Me.dgvReifenSuche.ReadOnly = True
        Me.dgvReifenSuche.RowHeadersVisible = False
        Me.dgvReifenSuche.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReifenSuche.Size = New System.Drawing.Size(1010, 131)
        Me.dgvReifenSuche.TabIndex = 13
        '
        'dgvPassendeReifen
        '
        Me.dgvPassendeReifen.AllowUserToAddRows = False
        Me.dgvPassendeReifen.AllowUserToDeleteRows = False
        Me.dgvPassendeReifen.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvPassendeReifen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPassendeReifen.Location = New System.Drawing.Point(15, 19)
        Me.dgvPassendeReifen.MultiSelect = False
        Me.dgvPassendeReifen.Name = "dgvPassendeReifen"
        Me.dgvPassendeReifen.ReadOnly = True
        Me.dgvPassendeReifen.RowHeadersVisible = False
        Me.dgvPassendeReifen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPassendeReifen.Size = New System.Drawing.Size(1295, 110)
        Me.dgvPassendeReifen.TabIndex = 2
        '
        'ms
        '
        Me.ms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiAngebotKundenreifen, Me.smiAngebot, Me.smiAlleAngebote, Me.smiReifenAnzeigen})
        Me.ms.Location = New System.Drawing.Point(0, 0)
        Me.ms.Name = "ms"
        Me.ms.Size = New System.Drawing.Size(1360, 24)
        Me.ms.TabIndex = 27
        Me.ms.Text = "MenuStrip1"
        '
        'smiAngebotKundenreifen
        '
        Me.smiAngebotKundenreifen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKundenreifenDimensionÄndern, Me.smiKundenReifenSealÄndern, Me.smiKundenReifenFelgeWechseln})
        Me.smiAngebotKundenreifen.Name = "smiAngebotKundenreifen"
        Me.smiAngebotKundenreifen.Size = New System.Drawing.Size(90, 20)
        Me.smiAngebotKundenreifen.Text = "Kundenreifen"
        '
        'smiKundenreifenDimensionÄndern
        '
        Me.smiKundenreifenDimensionÄndern.Name = "smiKundenreifenDimensionÄndern"
        Me.smiKundenreifenDimensionÄndern.Size = New System.Drawing.Size(231, 22)
        Me.smiKundenreifenDimensionÄndern.Text = "Dimension ändern..."
        '
        'smiKundenReifenSealÄndern
        '
        Me.smiKundenReifenSealÄndern.Name = "smiKundenReifenSealÄndern"
        Me.smiKundenReifenSealÄndern.Size = New System.Drawing.Size(231, 22)
        Me.smiKundenReifenSealÄndern.Text = "Seal-Kennzeichnung ändern..."
        '
        'smiKundenReifenFelgeWechseln
        '
        Me.smiKundenReifenFelgeWechseln.Enabled = False
        Me.smiKundenReifenFelgeWechseln.Name = "smiKundenReifenFelgeWechseln"
        Me.smiKundenReifenFelgeWechseln.Size = New System.Drawing.Size(231, 22)
        Me.smiKundenReifenFelgeWechseln.Text = "Felge wechseln..."
        '
        'smiAngebot
        '
        Me.smiAngebot.AccessibleDescription = ""
        Me.smiAngebot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiAngebotErstellen, Me.smiAngebotAnzeigen, Me.smiAngebotDrucken, Me.smiAngebotVersenden, Me.smiAngebotReifenanzahlÄndern})
        Me.smiAngebot.Name = "smiAngebot"
        Me.smiAngebot.Size = New System.Drawing.Size(65, 20)
        Me.smiAngebot.Text = "Angebot"
        '
        'smiAngebotErstellen
        '
        Me.smiAngebotErstellen.Name = "smiAngebotErstellen"
        Me.smiAngebotErstellen.Size = New System.Drawing.Size(259, 22)
        Me.smiAngebotErstellen.Text = "erstellen"
        '
        'smiAngebotAnzeigen
        '
        Me.smiAngebotAnzeigen.Name = "smiAngebotAnzeigen"
        Me.smiAngebotAnzeigen.Size = New System.Drawing.Size(259, 22)
        Me.smiAngebotAnzeigen.Text = "anzeigen (PDF)"
        '
        'smiAngebotDrucken
        '
        Me.smiAngebotDrucken.Name = "smiAngebotDrucken"
        Me.smiAngebotDrucken.Size = New System.Drawing.Size(259, 22)
        Me.smiAngebotDrucken.Text = "drucken"
        '
        'smiAngebotVersenden
        '
        Me.smiAngebotVersenden.Name = "smiAngebotVersenden"
        Me.smiAngebotVersenden.Size = New System.Drawing.Size(259, 22)
        Me.smiAngebotVersenden.Text = "versenden..."
        '
        'smiAngebotReifenanzahlÄndern
        '
        Me.smiAngebotReifenanzahlÄndern.Name = "smiAngebotReifenanzahlÄndern"
        Me.smiAngebotReifenanzahlÄndern.Size = New System.Drawing.Size(259, 22)
        Me.smiAngebotReifenanzahlÄndern.Text = "Reifenanzahl (1. Angebot) ändern..."
        '
        'smiAlleAngebote
        '
        Me.smiAlleAngebote.AccessibleDescription = ""
        Me.smiAlleAngebote.AccessibleName = ""
        Me.smiAlleAngebote.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiAlleAngeboteErstellen, Me.smiAlleAngeboteDrucken, Me.smiAlleAngeboteVersenden})
        Me.smiAlleAngebote.Name = "smiAlleAngebote"
        Me.smiAlleAngebote.ShortcutKeyDisplayString = ""
        Me.smiAlleAngebote.Size = New System.Drawing.Size(94, 20)
        Me.smiAlleAngebote.Text = "Alle Angebote"
        '
        'smiAlleAngeboteErstellen
        '
        Me.smiAlleAngeboteErstellen.Name = "smiAlleAngeboteErstellen"
        Me.smiAlleAngeboteErstellen.Size = New System.Drawing.Size(180, 22)
        Me.smiAlleAngeboteErstellen.Text = "erstellen"
        '
        'smiAlleAngeboteDrucken
        '
        Me.smiAlleAngeboteDrucken.Name = "smiAlleAngeboteDrucken"
        Me.smiAlleAngeboteDrucken.Size = New System.Drawing.Size(180, 22)
        Me.smiAlleAngeboteDrucken.Text = "drucken (PDF)..."
        '
        'smiAlleAngeboteVersenden
        '
        Me.smiAlleAngeboteVersenden.Name = "smiAlleAngeboteVersenden"
        Me.smiAlleAngeboteVersenden.Size = New System.Drawing.Size(180, 22)
        Me.smiAlleAngeboteVersenden.Text = "versenden..."
        '
        'smiReifenAnzeigen
        '
        Me.smiReifenAnzeigen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiReifenListeAnzeigen})
        Me.smiReifenAnzeigen.Name = "smiReifenAnzeigen"
        Me.smiReifenAnzeigen.Size = New System.Drawing.Size(52, 20)
        Me.smiReifenAnzeigen.Text = "Reifen"
        '
        'smiReifenListeAnzeigen
        '
        Me.smiReifenListeAnzeigen.Name = "smiReifenListeAnzeigen"
        Me.smiReifenListeAnzeigen.Size = New System.Drawing.Size(148, 22)
        Me.smiReifenListeAnzeigen.Text = "Liste anzeigen"
        '
        'frmAngebote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1360, 683)
        Me.Controls.Add(Me.ms)
        Me.Controls.Add(Me.gbxReifenSuchen)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.gbxReifenAngebote)
        Me.Controls.Add(Me.gbxAngebote)
        Me.Controls.Add(Me.gbxFilterReifen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAngebote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reifen-Angebote für den Kunden"
        Me.gbxAngebote.ResumeLayout(False)
        CType(Me.dgvKundenListe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFilterReifen.ResumeLayout(False)
        Me.gbxFilterReifen.PerformLayout()
        Me.gbxReifenAngebote.ResumeLayout(False)
        Me.gbxReifenAngebote.PerformLayout()
        Me.gbxReifenBestellen.ResumeLayout(False)
        Me.gbxReifenBestellen.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.gbxReifenSuchen.ResumeLayout(False)
        CType(Me.dgvReifenSuche, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPassendeReifen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ms.ResumeLayout(False)
        Me.ms.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
