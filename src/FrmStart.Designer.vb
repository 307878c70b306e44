<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStart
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStart))
        Me.txtLizenznehmer = New System.Windows.Forms.TextBox()
        Me.cboSaison = New System.Windows.Forms.ComboBox()
        Me.btnEingabenBestätigen = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gpReifenDaten = New System.Windows.Forms.GroupBox()
        Me.cboFahrzeughersteller = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSaison = New System.Windows.Forms.Label()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.pbToolStrip = New System.Windows.Forms.ToolStripProgressBar()
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten = New System.Windows.Forms.CheckBox()
        Me.gpKundenDaten = New System.Windows.Forms.GroupBox()
        Me.lblAufschlagBis = New System.Windows.Forms.Label()
        Me.txtAufschlagKlein = New System.Windows.Forms.TextBox()
        Me.gpOptionen = New System.Windows.Forms.GroupBox()
        Me.ChkNurBevorratungAnbieten = New System.Windows.Forms.CheckBox()
        Me.lblMontageKostenFür = New System.Windows.Forms.Label()
        Me.lblMontageKostenVierReifen = New System.Windows.Forms.Label()
        Me.rbtOTLG_VK = New System.Windows.Forms.RadioButton()
        Me.rbtOTLG_EK = New System.Windows.Forms.RadioButton()
        Me.txtMontageKostenVierReifen = New System.Windows.Forms.TextBox()
        Me.chkOTLG_ListeVorhanden = New System.Windows.Forms.CheckBox()
        Me.lblAufschlagDarüber = New System.Windows.Forms.Label()
        Me.lblMontageKostenDreiReifen = New System.Windows.Forms.Label()
        Me.lblWährungAufschlag = New System.Windows.Forms.Label()
        Me.txtAufschlagBetrag = New System.Windows.Forms.TextBox()
        Me.txtMontageKostenDreiReifen = New System.Windows.Forms.TextBox()
        Me.lblAufschlagProzentGross = New System.Windows.Forms.Label()
        Me.txtAufschlagGross = New System.Windows.Forms.TextBox()
        Me.lblMontageKostenZweiReifen = New System.Windows.Forms.Label()
        Me.lblAufschlagProzentKlein = New System.Windows.Forms.Label()
        Me.txtMontageKostenZweiReifen = New System.Windows.Forms.TextBox()
        Me.txtMontageKostenEinenReifen = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMontageKostenEinenReifen = New System.Windows.Forms.Label()
        Me.ms = New System.Windows.Forms.MenuStrip()
        Me.smiRohdaten = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiMangelListeErstellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiMangelListeErstellenCross = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiMangelListeErstellenRLV = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiEinstellungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiKonfigAngebotsdaten = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiHerstellerFavoriten = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiReifenBadListe = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfoProgrammversion = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiInfoFeedback = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.gpReifenDaten.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.gpKundenDaten.SuspendLayout()
        Me.gpOptionen.SuspendLayout()
        Me.ms.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLizenznehmer
        '
        Me.txtLizenznehmer.BackColor = System.Drawing.Color.White
        Me.txtLizenznehmer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLizenznehmer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenznehmer.Location = New System.Drawing.Point(9, 18)
        Me.txtLizenznehmer.Multiline = True
        Me.txtLizenznehmer.Name = "txtLizenznehmer"
        Me.txtLizenznehmer.ReadOnly = True
        Me.txtLizenznehmer.Size = New System.Drawing.Size(273, 96)
        Me.txtLizenznehmer.TabIndex = 9
        Me.txtLizenznehmer.TabStop = False
        Me.txtLizenznehmer.Text = "++++ DEMO ++++"
        '
        'cboSaison
        '
        Me.cboSaison.FormattingEnabled = True
        Me.cboSaison.Location = New System.Drawing.Point(350, 23)
        Me.cboSaison.Name = "cboSaison"
        Me.cboSaison.Size = New System.Drawing.Size(83, 21)
        Me.cboSaison.TabIndex = 1
        '
        'btnEingabenBestätigen
        '
        Me.btnEingabenBestätigen.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.btnEingabenBestätigen.Location = New System.Drawing.Point(732, 503)
        Me.btnEingabenBestätigen.Name = "btnEingabenBestätigen"
        Me.btnEingabenBestätigen.Size = New System.Drawing.Size(167, 35)
        Me.btnEingabenBestätigen.TabIndex = 13
        Me.btnEingabenBestätigen.Text = "Start"
        Me.btnEingabenBestätigen.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.txtLizenznehmer)
        Me.GroupBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GroupBox1.Location = New System.Drawing.Point(370, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 120)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lizenziert für"
        '
        'gpReifenDaten
        '
        Me.gpReifenDaten.Controls.Add(Me.cboFahrzeughersteller)
        Me.gpReifenDaten.Controls.Add(Me.Label1)
        Me.gpReifenDaten.Controls.Add(Me.lblSaison)
        Me.gpReifenDaten.Controls.Add(Me.cboSaison)
        Me.gpReifenDaten.Location = New System.Drawing.Point(370, 162)
        Me.gpReifenDaten.Name = "gpReifenDaten"
        Me.gpReifenDaten.Size = New System.Drawing.Size(529, 87)
        Me.gpReifenDaten.TabIndex = 0
        Me.gpReifenDaten.TabStop = False
        Me.gpReifenDaten.Text = "Bitte wählen Sie wie die Reifendaten verarbeitet werden sollen!"
        '
        'cboFahrzeughersteller
        '
        Me.cboFahrzeughersteller.FormattingEnabled = True
        Me.cboFahrzeughersteller.Location = New System.Drawing.Point(350, 50)
        Me.cboFahrzeughersteller.Name = "cboFahrzeughersteller"
        Me.cboFahrzeughersteller.Size = New System.Drawing.Size(158, 21)
        Me.cboFahrzeughersteller.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(334, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Für welchen Fahrzeughersteller sollen OE-Reifen angeboten werden?"
        '
        'lblSaison
        '
        Me.lblSaison.AutoSize = True
        Me.lblSaison.Location = New System.Drawing.Point(100, 26)
        Me.lblSaison.Name = "lblSaison"
        Me.lblSaison.Size = New System.Drawing.Size(244, 13)
        Me.lblSaison.TabIndex = 41
        Me.lblSaison.Text = "Für welche Saison wurden Ihre Daten aufbereitet?"
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pbToolStrip})
        Me.StatusStrip2.Location = New System.Drawing.Point(370, 509)
        Me.StatusStrip2.MinimumSize = New System.Drawing.Size(327, 0)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(327, 22)
        Me.StatusStrip2.TabIndex = 45
        Me.StatusStrip2.Text = "StatusStrip2"
        Me.StatusStrip2.Visible = False
        '
        'pbToolStrip
        '
        Me.pbToolStrip.Name = "pbToolStrip"
        Me.pbToolStrip.Size = New System.Drawing.Size(300, 16)
        Me.pbToolStrip.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbToolStrip.Visible = False
        '
        'chkNur_Gerade_Anzhal_Reifen_anbieten
        '
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.AutoSize = True
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.Location = New System.Drawing.Point(13, 25)
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.Name = "chkNur_Gerade_Anzhal_Reifen_anbieten"
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.Size = New System.Drawing.Size(402, 17)
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.TabIndex = 3
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.Text = "Anstelle von 1 bzw. 3 Kundenreifen mit einem Mangel, 2 bzw. 4 Reifen anbieten"
        Me.chkNur_Gerade_Anzhal_Reifen_anbieten.UseVisualStyleBackColor = True
        '
        'gpKundenDaten
        '
        Me.gpKundenDaten.Controls.Add(Me.chkNur_Gerade_Anzhal_Reifen_anbieten)
        Me.gpKundenDaten.Location = New System.Drawing.Point(370, 261)
        Me.gpKundenDaten.Name = "gpKundenDaten"
        Me.gpKundenDaten.Size = New System.Drawing.Size(529, 57)
        Me.gpKundenDaten.TabIndex = 1
        Me.gpKundenDaten.TabStop = False
        Me.gpKundenDaten.Text = "Bitte wählen Sie wie die Kundendaten verarbeitet werden sollen!"
        '
        'lblAufschlagBis
        '
        Me.lblAufschlagBis.AutoSize = True
        Me.lblAufschlagBis.Location = New System.Drawing.Point(14, 72)
        Me.lblAufschlagBis.Name = "lblAufschlagBis"
        Me.lblAufschlagBis.Size = New System.Drawing.Size(73, 13)
        Me.lblAufschlagBis.TabIndex = 51
        Me.lblAufschlagBis.Text = "Aufschlag bis:"
        '
        'txtAufschlagKlein
        '
        Me.txtAufschlagKlein.Location = New System.Drawing.Point(389, 69)
        Me.txtAufschlagKlein.MaxLength = 2
        Me.txtAufschlagKlein.Name = "txtAufschlagKlein"
        Me.txtAufschlagKlein.Size = New System.Drawing.Size(38, 20)
        Me.txtAufschlagKlein.TabIndex = 5
        '
        'gpOptionen
        '
        Me.gpOptionen.Controls.Add(Me.ChkNurBevorratungAnbieten)
        Me.gpOptionen.Controls.Add(Me.lblMontageKostenFür)
        Me.gpOptionen.Controls.Add(Me.lblMontageKostenVierReifen)
        Me.gpOptionen.Controls.Add(Me.rbtOTLG_VK)
        Me.gpOptionen.Controls.Add(Me.rbtOTLG_EK)
        Me.gpOptionen.Controls.Add(Me.txtMontageKostenVierReifen)
        Me.gpOptionen.Controls.Add(Me.chkOTLG_ListeVorhanden)
        Me.gpOptionen.Controls.Add(Me.lblAufschlagDarüber)
        Me.gpOptionen.Controls.Add(Me.lblMontageKostenDreiReifen)
        Me.gpOptionen.Controls.Add(Me.lblWährungAufschlag)
        Me.gpOptionen.Controls.Add(Me.txtAufschlagBetrag)
        Me.gpOptionen.Controls.Add(Me.txtMontageKostenDreiReifen)
        Me.gpOptionen.Controls.Add(Me.lblAufschlagProzentGross)
        Me.gpOptionen.Controls.Add(Me.txtAufschlagGross)
        Me.gpOptionen.Controls.Add(Me.lblMontageKostenZweiReifen)
        Me.gpOptionen.Controls.Add(Me.lblAufschlagProzentKlein)
        Me.gpOptionen.Controls.Add(Me.txtAufschlagKlein)
        Me.gpOptionen.Controls.Add(Me.txtMontageKostenZweiReifen)
        Me.gpOptionen.Controls.Add(Me.lblAufschlagBis)
        Me.gpOptionen.Controls.Add(Me.txtMontageKostenEinenReifen)
        Me.gpOptionen.Controls.Add(Me.Label2)
        Me.gpOptionen.Controls.Add(Me.lblMontageKostenEinenReifen)
        Me.gpOptionen.Location = New System.Drawing.Point(370, 331)
        Me.gpOptionen.Name = "gpOptionen"
        Me.gpOptionen.Size = New System.Drawing.Size(529, 160)
        Me.gpOptionen.TabIndex = 2
        Me.gpOptionen.TabStop = False
        Me.gpOptionen.Text = "Optionen"
        '
        'ChkNurBevorratungAnbieten
        '
        Me.ChkNurBevorratungAnbieten.AutoSize = True
        Me.ChkNurBevorratungAnbieten.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkNurBevorratungAnbieten.ForeColor = System.Drawing.Color.Red
        Me.ChkNurBevorratungAnbieten.Location = New System.Drawing.Point(13, 132)
        Me.ChkNurBevorratungAnbieten.Name = "ChkNurBevorratungAnbieten"
        Me.ChkNurBevorratungAnbieten.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ChkNurBevorratungAnbieten.Size = New System.Drawing.Size(414, 17)
        Me.ChkNurBevorratungAnbieten.TabIndex = 80
        Me.ChkNurBevorratungAnbieten.Text = "Bevorratung anbieten (Der Kunde bekommt nur ein Angebot aus der Bevorratung!)"
        Me.ChkNurBevorratungAnbieten.UseVisualStyleBackColor = True
        Me.ChkNurBevorratungAnbieten.Visible = False
        '
        'lblMontageKostenFür
        '
        Me.lblMontageKostenFür.AutoSize = True
        Me.lblMontageKostenFür.Location = New System.Drawing.Point(14, 104)
        Me.lblMontageKostenFür.Name = "lblMontageKostenFür"
        Me.lblMontageKostenFür.Size = New System.Drawing.Size(136, 13)
        Me.lblMontageKostenFür.TabIndex = 79
        Me.lblMontageKostenFür.Text = "Montagekosten (Brutto) für:"
        '
        'lblMontageKostenVierReifen
        '
        Me.lblMontageKostenVierReifen.AutoSize = True
        Me.lblMontageKostenVierReifen.Location = New System.Drawing.Point(380, 104)
        Me.lblMontageKostenVierReifen.Name = "lblMontageKostenVierReifen"
        Me.lblMontageKostenVierReifen.Size = New System.Drawing.Size(24, 13)
        Me.lblMontageKostenVierReifen.TabIndex = 78
        Me.lblMontageKostenVierReifen.Text = "vier"
        '
        'rbtOTLG_VK
        '
        Me.rbtOTLG_VK.AutoSize = True
        Me.rbtOTLG_VK.Checked = True
        Me.rbtOTLG_VK.Location = New System.Drawing.Point(190, 44)
        Me.rbtOTLG_VK.Name = "rbtOTLG_VK"
        Me.rbtOTLG_VK.Size = New System.Drawing.Size(156, 17)
        Me.rbtOTLG_VK.TabIndex = 1
        Me.rbtOTLG_VK.TabStop = True
        Me.rbtOTLG_VK.Text = "OTLG Verkaufspreis (Netto)"
        Me.rbtOTLG_VK.UseVisualStyleBackColor = True
        '
        'rbtOTLG_EK
        '
        Me.rbtOTLG_EK.AutoSize = True
        Me.rbtOTLG_EK.Location = New System.Drawing.Point(352, 44)
        Me.rbtOTLG_EK.Name = "rbtOTLG_EK"
        Me.rbtOTLG_EK.Size = New System.Drawing.Size(120, 17)
        Me.rbtOTLG_EK.TabIndex = 2
        Me.rbtOTLG_EK.Text = "OTLG Einkaufspreis"
        Me.rbtOTLG_EK.UseVisualStyleBackColor = True
        '
        'txtMontageKostenVierReifen
        '
        Me.txtMontageKostenVierReifen.Location = New System.Drawing.Point(406, 101)
        Me.txtMontageKostenVierReifen.MaxLength = 5
        Me.txtMontageKostenVierReifen.Name = "txtMontageKostenVierReifen"
        Me.txtMontageKostenVierReifen.Size = New System.Drawing.Size(38, 20)
        Me.txtMontageKostenVierReifen.TabIndex = 12
        '
        'chkOTLG_ListeVorhanden
        '
        Me.chkOTLG_ListeVorhanden.AutoSize = True
        Me.chkOTLG_ListeVorhanden.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOTLG_ListeVorhanden.Checked = True
        Me.chkOTLG_ListeVorhanden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOTLG_ListeVorhanden.Location = New System.Drawing.Point(13, 21)
        Me.chkOTLG_ListeVorhanden.Name = "chkOTLG_ListeVorhanden"
        Me.chkOTLG_ListeVorhanden.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkOTLG_ListeVorhanden.Size = New System.Drawing.Size(395, 17)
        Me.chkOTLG_ListeVorhanden.TabIndex = 0
        Me.chkOTLG_ListeVorhanden.Text = "OTLG-Liste (Volkswagen Original Teile Logistik GmbH und Co. KG) vorhanden"
        Me.chkOTLG_ListeVorhanden.UseVisualStyleBackColor = True
        '
        'lblAufschlagDarüber
        '
        Me.lblAufschlagDarüber.AutoSize = True
        Me.lblAufschlagDarüber.Location = New System.Drawing.Point(336, 72)
        Me.lblAufschlagDarüber.Name = "lblAufschlagDarüber"
        Me.lblAufschlagDarüber.Size = New System.Drawing.Size(46, 13)
        Me.lblAufschlagDarüber.TabIndex = 60
        Me.lblAufschlagDarüber.Text = "darüber:"
        '
        'lblMontageKostenDreiReifen
        '
        Me.lblMontageKostenDreiReifen.AutoSize = True
        Me.lblMontageKostenDreiReifen.Location = New System.Drawing.Point(309, 104)
        Me.lblMontageKostenDreiReifen.Name = "lblMontageKostenDreiReifen"
        Me.lblMontageKostenDreiReifen.Size = New System.Drawing.Size(24, 13)
        Me.lblMontageKostenDreiReifen.TabIndex = 76
        Me.lblMontageKostenDreiReifen.Text = "drei"
        '
        'lblWährungAufschlag
        '
        Me.lblWährungAufschlag.AutoSize = True
        Me.lblWährungAufschlag.Location = New System.Drawing.Point(234, 72)
        Me.lblWährungAufschlag.Name = "lblWährungAufschlag"
        Me.lblWährungAufschlag.Size = New System.Drawing.Size(29, 13)
        Me.lblWährungAufschlag.TabIndex = 59
        Me.lblWährungAufschlag.Text = "Euro"
        '
        'txtAufschlagBetrag
        '
        Me.txtAufschlagBetrag.Location = New System.Drawing.Point(190, 69)
        Me.txtAufschlagBetrag.Name = "txtAufschlagBetrag"
        Me.txtAufschlagBetrag.Size = New System.Drawing.Size(38, 20)
        Me.txtAufschlagBetrag.TabIndex = 3
        '
        'txtMontageKostenDreiReifen
        '
        Me.txtMontageKostenDreiReifen.Location = New System.Drawing.Point(335, 101)
        Me.txtMontageKostenDreiReifen.MaxLength = 5
        Me.txtMontageKostenDreiReifen.Name = "txtMontageKostenDreiReifen"
        Me.txtMontageKostenDreiReifen.Size = New System.Drawing.Size(38, 20)
        Me.txtMontageKostenDreiReifen.TabIndex = 11
        '
        'lblAufschlagProzentGross
        '
        Me.lblAufschlagProzentGross.AutoSize = True
        Me.lblAufschlagProzentGross.Location = New System.Drawing.Point(315, 72)
        Me.lblAufschlagProzentGross.Name = "lblAufschlagProzentGross"
        Me.lblAufschlagProzentGross.Size = New System.Drawing.Size(15, 13)
        Me.lblAufschlagProzentGross.TabIndex = 57
        Me.lblAufschlagProzentGross.Text = "%"
        '
        'txtAufschlagGross
        '
        Me.txtAufschlagGross.Location = New System.Drawing.Point(271, 69)
        Me.txtAufschlagGross.MaxLength = 2
        Me.txtAufschlagGross.Name = "txtAufschlagGross"
        Me.txtAufschlagGross.Size = New System.Drawing.Size(38, 20)
        Me.txtAufschlagGross.TabIndex = 4
        '
        'lblMontageKostenZweiReifen
        '
        Me.lblMontageKostenZweiReifen.AutoSize = True
        Me.lblMontageKostenZweiReifen.Location = New System.Drawing.Point(234, 104)
        Me.lblMontageKostenZweiReifen.Name = "lblMontageKostenZweiReifen"
        Me.lblMontageKostenZweiReifen.Size = New System.Drawing.Size(28, 13)
        Me.lblMontageKostenZweiReifen.TabIndex = 74
        Me.lblMontageKostenZweiReifen.Text = "zwei"
        '
        'lblAufschlagProzentKlein
        '
        Me.lblAufschlagProzentKlein.AutoSize = True
        Me.lblAufschlagProzentKlein.Location = New System.Drawing.Point(433, 72)
        Me.lblAufschlagProzentKlein.Name = "lblAufschlagProzentKlein"
        Me.lblAufschlagProzentKlein.Size = New System.Drawing.Size(15, 13)
        Me.lblAufschlagProzentKlein.TabIndex = 55
        Me.lblAufschlagProzentKlein.Text = "%"
        '
        'txtMontageKostenZweiReifen
        '
        Me.txtMontageKostenZweiReifen.Location = New System.Drawing.Point(264, 101)
        Me.txtMontageKostenZweiReifen.MaxLength = 5
        Me.txtMontageKostenZweiReifen.Name = "txtMontageKostenZweiReifen"
        Me.txtMontageKostenZweiReifen.Size = New System.Drawing.Size(38, 20)
        Me.txtMontageKostenZweiReifen.TabIndex = 10
        '
        'txtMontageKostenEinenReifen
        '
        Me.txtMontageKostenEinenReifen.Location = New System.Drawing.Point(190, 101)
        Me.txtMontageKostenEinenReifen.MaxLength = 5
        Me.txtMontageKostenEinenReifen.Name = "txtMontageKostenEinenReifen"
        Me.txtMontageKostenEinenReifen.Size = New System.Drawing.Size(38, 20)
        Me.txtMontageKostenEinenReifen.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(451, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "Reifen"
        '
        'lblMontageKostenEinenReifen
        '
        Me.lblMontageKostenEinenReifen.AutoSize = True
        Me.lblMontageKostenEinenReifen.Location = New System.Drawing.Point(155, 104)
        Me.lblMontageKostenEinenReifen.Name = "lblMontageKostenEinenReifen"
        Me.lblMontageKostenEinenReifen.Size = New System.Drawing.Size(33, 13)
        Me.lblMontageKostenEinenReifen.TabIndex = 71
        Me.lblMontageKostenEinenReifen.Text = "einen"
        '
        'ms
        '
        Me.ms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiRohdaten, Me.smiEinstellungen, Me.smiInfo})
        Me.ms.Location = New System.Drawing.Point(0, 0)
        Me.ms.Name = "ms"
        Me.ms.Size = New System.Drawing.Size(920, 24)
        Me.ms.TabIndex = 55
        Me.ms.Text = "MenuStrip1"
        '
        'smiRohdaten
        '
        Me.smiRohdaten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiMangelListeErstellen})
        Me.smiRohdaten.Name = "smiRohdaten"
        Me.smiRohdaten.Size = New System.Drawing.Size(70, 20)
        Me.smiRohdaten.Text = "Rohdaten"
        '
        'smiMangelListeErstellen
        '
        Me.smiMangelListeErstellen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiMangelListeErstellenCross, Me.smiMangelListeErstellenRLV})
        Me.smiMangelListeErstellen.Name = "smiMangelListeErstellen"
        Me.smiMangelListeErstellen.Size = New System.Drawing.Size(190, 22)
        Me.smiMangelListeErstellen.Text = "Mangel-Liste erstellen"
        '
        'smiMangelListeErstellenCross
        '
        Me.smiMangelListeErstellenCross.Name = "smiMangelListeErstellenCross"
        Me.smiMangelListeErstellenCross.Size = New System.Drawing.Size(269, 22)
        Me.smiMangelListeErstellenCross.Text = "aus Cross-Datenexport (CSV UTF-8)..."
        '
        'smiMangelListeErstellenRLV
        '
        Me.smiMangelListeErstellenRLV.Name = "smiMangelListeErstellenRLV"
        Me.smiMangelListeErstellenRLV.Size = New System.Drawing.Size(269, 22)
        Me.smiMangelListeErstellenRLV.Text = "aus RLV-Datenexport (CSV UTF-8)..."
        '
        'smiEinstellungen
        '
        Me.smiEinstellungen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiKonfigAngebotsdaten, Me.smiHerstellerFavoriten, Me.smiReifenBadListe})
        Me.smiEinstellungen.Name = "smiEinstellungen"
        Me.smiEinstellungen.Size = New System.Drawing.Size(90, 20)
        Me.smiEinstellungen.Text = "Einstellungen"
        '
        'smiKonfigAngebotsdaten
        '
        Me.smiKonfigAngebotsdaten.Name = "smiKonfigAngebotsdaten"
        Me.smiKonfigAngebotsdaten.Size = New System.Drawing.Size(176, 22)
        Me.smiKonfigAngebotsdaten.Text = "Angebotsdaten"
        '
        'smiHerstellerFavoriten
        '
        Me.smiHerstellerFavoriten.Name = "smiHerstellerFavoriten"
        Me.smiHerstellerFavoriten.Size = New System.Drawing.Size(176, 22)
        Me.smiHerstellerFavoriten.Text = "Hersteller Favoriten"
        '
        'smiReifenBadListe
        '
        Me.smiReifenBadListe.Name = "smiReifenBadListe"
        Me.smiReifenBadListe.Size = New System.Drawing.Size(176, 22)
        Me.smiReifenBadListe.Text = "Hersteller Bad-Liste"
        '
        'smiInfo
        '
        Me.smiInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiInfoProgrammversion, Me.smiInfoFeedback})
        Me.smiInfo.Name = "smiInfo"
        Me.smiInfo.Size = New System.Drawing.Size(40, 20)
        Me.smiInfo.Text = "Info"
        '
        'smiInfoProgrammversion
        '
        Me.smiInfoProgrammversion.Name = "smiInfoProgrammversion"
        Me.smiInfoProgrammversion.Size = New System.Drawing.Size(169, 22)
        Me.smiInfoProgrammversion.Text = "Programmversion"
        '
        'smiInfoFeedback
        '
        Me.smiInfoFeedback.Name = "smiInfoFeedback"
        Me.smiInfoFeedback.Size = New System.Drawing.Size(169, 22)
        Me.smiInfoFeedback.Text = "Feedback"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources._260219_Logo_fenlafen1
        Me.PictureBox2.Location = New System.Drawing.Point(678, 34)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(221, 113)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 56
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = My.Resources.Resources.img4
        Me.PictureBox1.Location = New System.Drawing.Point(17, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(338, 504)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'FrmStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(920, 556)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.ms)
        Me.Controls.Add(Me.gpOptionen)
        Me.Controls.Add(Me.gpKundenDaten)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.gpReifenDaten)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnEingabenBestätigen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStart"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gpReifenDaten.ResumeLayout(False)
        Me.gpReifenDaten.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.gpKundenDaten.ResumeLayout(False)
        Me.gpKundenDaten.PerformLayout()
        Me.gpOptionen.ResumeLayout(False)
        Me.gpOptionen.PerformLayout()
        Me.ms.ResumeLayout(False)
        Me.ms.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLizenznehmer As TextBox
    Friend WithEvents cboSaison As ComboBox
    Friend WithEvents btnEingabenBestätigen As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents gpReifenDaten As GroupBox
    Friend WithEvents lblSaison As Label
    Friend WithEvents cboFahrzeughersteller As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents StatusStrip2 As StatusStrip
    Friend WithEvents pbToolStrip As ToolStripProgressBar
    Friend WithEvents chkNur_Gerade_Anzhal_Reifen_anbieten As CheckBox
    Friend WithEvents gpKundenDaten As GroupBox
    Friend WithEvents lblAufschlagBis As Label
    Friend WithEvents txtAufschlagKlein As TextBox
    Friend WithEvents gpOptionen As GroupBox
    Friend WithEvents lblAufschlagProzentKlein As Label
    Friend WithEvents ms As MenuStrip
    Friend WithEvents smiInfo As ToolStripMenuItem
    Friend WithEvents smiInfoFeedback As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblAufschlagProzentGross As Label
    Friend WithEvents txtAufschlagGross As TextBox
    Friend WithEvents lblWährungAufschlag As Label
    Friend WithEvents txtAufschlagBetrag As TextBox
    Friend WithEvents lblAufschlagDarüber As Label
    Friend WithEvents chkOTLG_ListeVorhanden As CheckBox
    Friend WithEvents rbtOTLG_VK As RadioButton
    Friend WithEvents rbtOTLG_EK As RadioButton
    Friend WithEvents smiEinstellungen As ToolStripMenuItem
    Friend WithEvents smiHerstellerFavoriten As ToolStripMenuItem
    Friend WithEvents smiReifenBadListe As ToolStripMenuItem
    Friend WithEvents smiKonfigAngebotsdaten As ToolStripMenuItem
    Friend WithEvents smiInfoProgrammversion As ToolStripMenuItem
    Friend WithEvents lblMontageKostenVierReifen As Label
    Friend WithEvents txtMontageKostenVierReifen As TextBox
    Friend WithEvents lblMontageKostenDreiReifen As Label
    Friend WithEvents txtMontageKostenDreiReifen As TextBox
    Friend WithEvents lblMontageKostenZweiReifen As Label
    Friend WithEvents txtMontageKostenZweiReifen As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lblMontageKostenEinenReifen As Label
    Friend WithEvents txtMontageKostenEinenReifen As TextBox
    Friend WithEvents lblMontageKostenFür As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents smiRohdaten As ToolStripMenuItem
    Friend WithEvents smiMangelListeErstellen As ToolStripMenuItem
    Friend WithEvents ChkNurBevorratungAnbieten As CheckBox
    Friend WithEvents smiMangelListeErstellenCross As ToolStripMenuItem
    Friend WithEvents smiMangelListeErstellenRLV As ToolStripMenuItem
End Class
