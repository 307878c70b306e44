Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Drawing
Imports System.Linq
Imports HtmlRenderer
Imports System.Management
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc


Public Class FrmStart
    ''' <summary>
    ''' Settings file for this form, under the program's startup folder. GetGrundeinstellungenXML
    ''' reads it in FrmStart_Shown, and ErstelleGrundeinstellungenXML rewrites it each time
    ''' StarteTool gets past input checking.
    ''' </summary>
    Dim m_strPfadUndDatei_KonfigStartXML As String = Application.StartupPath & "\Konfig\KonfigEinstellungen.xml"
    ''' <summary>
    ''' The order of this array matters. StarteTool's Select Case picks the attribute string by
    ''' index 0 to 20, so inserting or reordering entries shifts every mapping. Index 21, "- für
    ''' ALLE -", has no Case there.
    ''' </summary>
    Dim m_strFahrzeughersteller() As String = {"- für keinen -",
                                                "Audi/Volkswagen",
                                                "Alfa Romeo",
                                                "Aston Martin",
                                                "Bentley",
                                                "BMW",
                                                "Chrysler",
                                                "Ferrari",
                                                "Ford",
                                                "Jaguar",
                                                "Lambogini",
                                                "Land Rover",
                                                "Lancia",
                                                "McLaren",
                                                "Mercedes",
                                                "Maserati",
                                                "Opel",
                                                "Peugeot/Citroën",
                                                "Porsche",
                                                "Renault",
                                                "Toyota",
                                                "- für ALLE -"}


    ''' <summary>
    ''' Load prepares the form before it is shown: it locates the executable, sets the tool path and
    ''' folders, reads the manufacturer lists and the user data, and fills the season and maker
    ''' combos. It then writes the user's markup and fitting-cost defaults into the text boxes.
    ''' Saved form settings are applied later, in FrmStart_Shown, so they override these defaults.
    ''' </summary>
    Private Sub Start_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '*** Lizenz überprüfen
        If DateTime.Now.ToString("yy") > 26 Then
            ' The two-digit year from DateTime.Now.ToString("yy") is converted and compared with
            ' 26 by late binding. The expiry message and Application.Exit happen only when that
            ' number is greater than 26.
            MsgBox("Ihre Lizenz für FENLAFEN ist abgelaufen.",
                   MsgBoxStyle.Exclamation,
                   "Lizenz abgelaufen")
            Application.Exit()
        End If




        '*** Acrobat auf diesem Rechner suchen
        Dim asStr As String = Suche_Adobe_exe()
        ' When Suche_Adobe_exe returns an empty string, only an error box appears. g_strAcrobatExe
        ' keeps its previous value and loading carries on.
        If asStr = String.Empty Then
            MessageBox.Show("Adobe Acrobat wurde nicht gefunden. Bitte Instalieren!",
                            "Fehler",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Else
            g_strAcrobatExe = asStr
        End If


        '*** Den Pfad für das Tool ermitteln
        g_strPfadTool = Application.StartupPath

        '*** Das Verzeichnis neu erstellen und mit Dateien füllen
        SetAlleOrdner()

        '*** Die Herstellerliste in das g_DSetReifenHersteller-Set einlesen (siehe modVariablen)
        GetHerstellerListe()

        '*** Die Nuterdaten ermitteln
        SetToolNutzer()

        '*** Die Versionsnummer in der Titelleiste einfügen
        Text = g_ToolBezeichnung

        '*** Check ob aktionsware oder nicht
        '*** Settings einlesen
        GetHerstellerListeAktionsware()
        Dim ary() As String = {"Winter", "Sommer"}
        With cboSaison
            .Items.Clear()
            .Items.AddRange(ary)
            ' Months June to December (6–12) preselect index 0, "Winter". January to May preselect
            ' index 1, "Sommer". For example, month 10 is greater than 5, so Winter is selected.
            If Month(Now()) > 5 Then
                .SelectedIndex = 0
            Else
                .SelectedIndex = 1
            End If
        End With
        With cboFahrzeughersteller
            .Items.Clear()
            .Items.AddRange(m_strFahrzeughersteller)
            ' Index 0 is "- für keinen -", so no OE attributes are chosen unless the user or the
            ' saved settings in FrmStart_Shown change the selection.
            .SelectedIndex = 0
        End With


        '*** Wenn Anmelden
        If GetToolNutzer(GetSeriennummer) Then
            ' The licence box text is replaced only when GetToolNutzer returns True for the serial
            ' number. Otherwise the text set in the designer stays.
            txtLizenznehmer.Text = g_strLizenznehmer
        End If


        '*** Eingaben für die Preisberechnung und Berichterstellung den Nutzerdaten anpassen.
        txtAufschlagKlein.Text = g_dblAufschlagInProzentKlein.ToString
        ' The globals are written with ToString in the current culture. StarteTool reads them back
        ' with CDbl in the same culture, so the values round-trip.
        txtAufschlagGross.Text = g_dblAufschlagInProzentGross.ToString
        txtAufschlagBetrag.Text = g_dblAufschlagAb.ToString

        ' Called last in Load, so the four fitting-cost boxes show the gross globals and their net
        ' values are recomputed once at startup.
        SetMontagekosten()

    End Sub

    ''' <summary>
    ''' Shown runs after Load, so anything read from the settings XML here overwrites the defaults
    ''' Load put into the controls. For user level 0, the run starts automatically at the end.
    ''' </summary>
    Private Sub FrmStart_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        '***** Hier die VW-Bevorratung einlesen!
        Dim strPath As String = g_strPfadTool & "\Quellen\Bevorratung.csv"
        Try
            ' g_bolBevorratung is set to True before the CSV is parsed. If GetCsvToDataTable or
            ' the Sort on the "Teilenummern" column throws, the Catch resets it to False.
            If File.Exists(strPath) Then
                g_bolBevorratung = True
                g_dtBevorratung = GetCsvToDataTable(strPath)
                g_dvBevorratung = New DataView(g_dtBevorratung)
                ' The view is sorted on the "Teilenummern" column, so the CSV must contain that
                ' column. Otherwise the Sort assignment throws and stocking is treated as absent.
                g_dvBevorratung.Sort = "Teilenummern"
            End If
        Catch ex As Exception
            g_bolBevorratung = False
        End Try

        ' The stocking checkbox is only enabled or disabled here. It stays hidden, because the
        ' designer sets Visible to False.
        If g_bolBevorratung = True Then
            ChkNurBevorratungAnbieten.Enabled = True
        Else
            ChkNurBevorratungAnbieten.Enabled = False
        End If


        '*** Check ob die Datei "KonfigHersteller.xml" existiert,
        '    wenn nicht, Hinweis einblenden und frmKonfHerstellerFavoriten aufrufen.
        If Not File.Exists(g_strPfadTool & "\Konfig\KonfigHersteller.xml") Then
            MessageBox.Show("Bitte Favoriten hinzufügen und Priorität festlegen!",
                            "XML-Datei (Hersteller-Favoriten) erstellen",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            ' ShowDialog waits until a favourite is stored; closing the dialog hands its dataset
            ' to g_DSetHerstellerFavoriten.
            frmKonfHersteller.ShowDialog()
        Else
            g_DSetHerstellerFavoriten.ReadXml(g_strPfadTool & "\Konfig\KonfigHersteller.xml")
        End If


        '*** Anzeigen wenn vorhanden direkt in das Formular übertragen
        If File.Exists(m_strPfadUndDatei_KonfigStartXML) Then
            ' This runs before StarteTool can be reached, so a level-0 user starts with the last
            ' saved season, maker, markups and costs.
            GetGrundeinstellungenXML()
        End If

        '*** Die Reifendaten aus B4T einlesen
        If g_intNutzerStufe > 1 Then
            ' Raw data is read only for user levels above 1. Levels 0 and 1 skip it.
            GetRohdaten_b4t()
        End If

        '*** Wenn der Nutzer kein ablauf daten bzw. Stufe 0 aufweißt dann die Werte eintragen
        If g_intNutzerStufe = 0 Then

            '*** Service-Berater-Ansicht einschalten!
            g_bolAnsichtFürServiceBerater = True

            '*** Wenn der Nutzer kein ablauf daten bzw. Stufe 0 aufweißt dann die Werte eintragen
            ErstelleNutzerXML()
            ' Builds the licence text from the second column of ArrFelderKonfigToolNutzer. It uses
            ' row 0, then rows 2 and 3 on one line, row 4, then rows 5 and 6 on one line; row 1 is
            ' left out.
            g_strLizenznehmer = vbCrLf
            g_strLizenznehmer = g_strLizenznehmer & ArrFelderKonfigToolNutzer(0, 1) & vbCrLf
            g_strLizenznehmer = g_strLizenznehmer & vbCrLf & ArrFelderKonfigToolNutzer(2, 1) & " " & ArrFelderKonfigToolNutzer(3, 1)
            g_strLizenznehmer = g_strLizenznehmer & vbCrLf & ArrFelderKonfigToolNutzer(4, 1)
            g_strLizenznehmer = g_strLizenznehmer & vbCrLf & ArrFelderKonfigToolNutzer(5, 1) & " " & ArrFelderKonfigToolNutzer(6, 1)
            txtLizenznehmer.Text = g_strLizenznehmer
            ' At level 0 the start is triggered without the user pressing the button, using
            ' whatever values the controls hold at this point.
            StarteTool()
        End If

        ' Gives the Start button focus, so Enter starts the run for users above level 0.
        btnEingabenBestätigen.Select()


    End Sub
    ''' <summary>
    ''' Validates and copies the form into the globals, saves the settings XML, and builds the offer
    ''' file paths. It then maps the chosen maker to its attribute string, runs aaStart to build the
    ''' reports, opens frmMain and hides this form. Any field that fails CDbl stops the whole start
    ''' early.
    ''' </summary>
    Private Sub StarteTool()

        '*** Start
        '*** Globale Variablen mit den Formularfeldern füllen
        g_bolOTLGVorhanden = chkOTLG_ListeVorhanden.Checked

        '*** Montagekosten
        With txtMontageKostenEinenReifen
            Try
                ' CDbl follows the current culture, so in a German locale "12,50" gives 12.5. The
                ' global is assigned only if conversion succeeds, so the Catch can put the last
                ' valid value back into the box. Fields already parsed before a failing one keep
                ' their new values.
                g_dblMontageKostenBruttoEinenReifen = CDbl(.Text)
                ' The net routine for one tyre is called only after the gross value has parsed.
                ' The same pattern repeats for two, three and four tyres.
                GetNettoMontagekostenEinenReifen()
            Catch ex As Exception
                MessageBox.Show("Bitte eine Zahl eingeben!")
                .Select()
                .Text = g_dblMontageKostenBruttoEinenReifen.ToString
                Exit Sub
            End Try
        End With
        With txtMontageKostenZweiReifen
            Try
                g_dblMontageKostenBruttoZweiReifen = CDbl(.Text)
                GetNettoMontagekostenZweiReifen()
            Catch ex As Exception
                MessageBox.Show("Bitte eine Zahl eingeben!")
                .Select()
                .Text = g_dblMontageKostenBruttoZweiReifen.ToString
                Exit Sub
            End Try
        End With
        With txtMontageKostenDreiReifen
            Try
                g_dblMontageKostenBruttoDreiReifen = CDbl(.Text)
                GetNettoMontagekostenDreiReifen()
            Catch ex As Exception
                MessageBox.Show("Bitte eine Zahl eingeben!")
                .Select()
                .Text = g_dblMontageKostenBruttoDreiReifen.ToString
                Exit Sub
            End Try
        End With
        With txtMontageKostenVierReifen
            Try
                g_dblMontageKostenBruttoVierReifen = CDbl(.Text)
                GetNettoMontagekostenVierReifen()
            Catch ex As Exception
                MessageBox.Show("Bitte eine Zahl eingeben!")
                .Select()
                .Text = g_dblMontageKostenBruttoVierReifen.ToString
                Exit Sub
            End Try
        End With

        '*** Aufschlagrechner
        Try
            ' The percentage and amount boxes follow the same rule: on bad input, show a message,
            ' focus the box, restore the last good global value and abort the start.
            g_dblAufschlagInProzentKlein = CDbl(txtAufschlagKlein.Text)
        Catch ex As Exception
            MessageBox.Show("Bitte eine Zahl eingeben!")
            txtAufschlagKlein.Select()
            txtAufschlagKlein.Text = g_dblAufschlagInProzentKlein.ToString
            Exit Sub
        End Try

        Try
            g_dblAufschlagInProzentGross = CDbl(txtAufschlagGross.Text)
        Catch ex As Exception
            MessageBox.Show("Bitte eine Zahl eingeben!")
            txtAufschlagGross.Select()
            txtAufschlagGross.Text = g_dblAufschlagInProzentGross.ToString
            Exit Sub
        End Try

        Try
            g_dblAufschlagAb = CDbl(txtAufschlagBetrag.Text)
        Catch ex As Exception
            MessageBox.Show("Bitte eine Zahl eingeben!")
            txtAufschlagBetrag.Select()
            txtAufschlagBetrag.Text = g_dblAufschlagAb.ToString
            Exit Sub
        End Try


        '*** Progressbar einschalten
        StatusStrip2.Visible = True
        pbToolStrip.Visible = True
        btnEingabenBestätigen.Text = "Daten werden geladen..."
        btnEingabenBestätigen.BackColor = Color.Firebrick
        btnEingabenBestätigen.ForeColor = Color.White
        ' Forces a repaint so the red button and progress bar appear before aaStart blocks the UI
        ' thread.
        Me.Refresh()

        '*** Die globale Variable der Saison erhält die ComboBox-Information
        g_strSaison = cboSaison.Text

        '*** Die Eingaben im Formular abspeichern:
        ErstelleGrundeinstellungenXML()

        '*** Für die Saison die passende Angebots-XML erzeugen
        '    siehe auch "Erstellen von XML-Datei"!!
        g_strPfadUndDateiAngeboteSaison = "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\Mailing_Kunden_Reifen_" & g_strSaison & "_" & DateTime.Now.ToString("yy") & ".xml"
        ' The paths are relative and are prefixed with g_strPfadTool where they are used. For the
        ' season "Winter", the season file is
        ' "\Angebote\<yyyy>\Winter_<yy>\Mailing_Kunden_Reifen_Winter_<yy>.xml", and the all-season
        ' file lies in a "Winterfelge" subfolder of "Ganzjahr_<yy>".
        g_strPfadUndDateiAngeboteGanzjahr = "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Ganzjahr_" & DateTime.Now.ToString("yy") & "\" & g_strSaison & "felge\Mailing_Kunden_Reifen_Ganzjahr_" & DateTime.Now.ToString("yy") & ".xml"
        g_strPfadUndDateiAngeboteManuelle = "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Manuell_" & DateTime.Now.ToString("yy") & "\Mailing_Kunden_Reifen_Manuell_" & DateTime.Now.ToString("yy") & ".xml"

        ' Manual offers are loaded before aaStart, so the report run can see them.
        ManuelleAngeboteInDataSetEinlesen(g_strPfadTool & g_strPfadUndDateiAngeboteManuelle)

        '*** Hier die Angaben zur Fahrzeughersteller abspeichern und ein Array je nach herstellerauswahl abspeichern.
        '    siehe Array "string"
        g_strFahrzeugHersteller = cboFahrzeughersteller.Text

        ' Matching is on the displayed text, so a combo text outside the list matches no Case. The
        ' same holds for "- für ALLE -". In both cases g_strSonderAtributeFahrzeugHersteller is
        ' not assigned here. For example, "BMW" is index 5 and gives "BMW, M3,".
        Select Case cboFahrzeughersteller.Text
            Case m_strFahrzeughersteller(0).ToString
                g_strSonderAtributeFahrzeugHersteller = ""
            Case m_strFahrzeughersteller(1).ToString '<-- Keine Hersteller Favoriten als Sondernutzung
                g_strSonderAtributeFahrzeugHersteller = "AUDI, AO, AOE, RO1, RO2, AO2, RO3, VO, Volkswagen,"
            Case m_strFahrzeughersteller(2).ToString
                g_strSonderAtributeFahrzeugHersteller = "Alfa Romeo, AR, ARR,"
            Case m_strFahrzeughersteller(3).ToString
                g_strSonderAtributeFahrzeugHersteller = "Aston Martin, AMX, AMR, AML, AM6, AM4, AMP, AMS, A6A, AM5, AM9, AM8, AMV,"
            Case m_strFahrzeughersteller(4).ToString
                g_strSonderAtributeFahrzeugHersteller = "Bentley, B, BC, BL, BL1, B1,"
            Case m_strFahrzeughersteller(5).ToString
                g_strSonderAtributeFahrzeugHersteller = "BMW, M3,"
            Case m_strFahrzeughersteller(6).ToString
                g_strSonderAtributeFahrzeugHersteller = "Chrysler, C1"
            Case m_strFahrzeughersteller(7).ToString
                g_strSonderAtributeFahrzeugHersteller = "Ferrari, K2, K3, K1, F01, F, F03, F02,"
            Case m_strFahrzeughersteller(8).ToString
                g_strSonderAtributeFahrzeugHersteller = "Ford, FO, FO1, FO2,"
            Case m_strFahrzeughersteller(9).ToString
                g_strSonderAtributeFahrzeugHersteller = "Jaguar, J, JRS,"
            Case m_strFahrzeughersteller(10).ToString
                g_strSonderAtributeFahrzeugHersteller = "Lambogini, L,"
            Case m_strFahrzeughersteller(11).ToString
                g_strSonderAtributeFahrzeugHersteller = "Land Rover, LR, LR1, LRO, LRO1,"
            Case m_strFahrzeughersteller(12).ToString
                g_strSonderAtributeFahrzeugHersteller = "Lancia, LZ,"
            Case m_strFahrzeughersteller(13).ToString
                g_strSonderAtributeFahrzeugHersteller = "McLaren, MC, MC1,"
            Case m_strFahrzeughersteller(14).ToString
                g_strSonderAtributeFahrzeugHersteller = "Mercedes, MOE, MO-V, MO, MO1,"
            Case m_strFahrzeughersteller(15).ToString
                g_strSonderAtributeFahrzeugHersteller = "Maserati, MGT,"
            Case m_strFahrzeughersteller(16).ToString
                g_strSonderAtributeFahrzeugHersteller = "Opel, OP, OP1,"
            Case m_strFahrzeughersteller(17).ToString
                g_strSonderAtributeFahrzeugHersteller = "Peugeot/Citroën, SI"
            Case m_strFahrzeughersteller(18).ToString
                g_strSonderAtributeFahrzeugHersteller = "Porsche, NAO, NO, N1, N2, N3, N4, N5, N6,"
            Case m_strFahrzeughersteller(19).ToString
                g_strSonderAtributeFahrzeugHersteller = "Renault, RE"
            Case m_strFahrzeughersteller(20).ToString
                g_strSonderAtributeFahrzeugHersteller = "Toyota, A"
        End Select

        '*** Die Berichte werden erstellt.
        aaStart()

        '*** Es geht weiter mit frmMain
        frmMain.Show()

        '*** Prgressbar ausblenden
        pbToolStrip.Value = 0
        ' The progress bar is reset only after aaStart has returned and frmMain has been shown.
        pbToolStrip.Visible = False

        '*** Hier die Form_start.vb verschwinden zu lassen
        Visible = False

    End Sub

    ''' <summary>
    ''' The Start button simply runs StarteTool. Repeated clicks after a failed validation retry
    ''' with the corrected values.
    ''' </summary>
    Private Sub btnSaisonBestätigen_Click(sender As Object, e As EventArgs) Handles btnEingabenBestätigen.Click

        StarteTool()

    End Sub

    Private Sub chkNur_Gerade_Anzhal_Reifen_anbieten_CheckedChanged(sender As Object, e As EventArgs) Handles chkNur_Gerade_Anzhal_Reifen_anbieten.CheckedChanged

        ' Keeps the global in step on every toggle, including toggles caused by loading the saved
        ' settings XML.
        g_Nur_Gerade_Anzhal_Reifen_anbieten = chkNur_Gerade_Anzhal_Reifen_anbieten.Checked

    End Sub

    ''' <summary>
    ''' Switches the radio buttons and the markup label on or off, and records the choice in
    ''' g_bolOTLG_Liste_Vorhanden. The two radio handlers depend on that flag.
    ''' </summary>
    Private Sub chkOTLG_ListeVorhanden_CheckedChanged(sender As Object, e As EventArgs) Handles chkOTLG_ListeVorhanden.CheckedChanged

        If chkOTLG_ListeVorhanden.Checked Then
            ' This handler is the only place in this class that sets this flag. Until the checkbox
            ' has changed once, the radio handlers act on whatever value the flag already holds.
            g_bolOTLG_Liste_Vorhanden = True

            rbtOTLG_EK.Enabled = True
            rbtOTLG_VK.Checked = True 'als voreinstellung zu VK, da wird verhindert das beidseitig nicht angehakt ist.
            rbtOTLG_VK.Enabled = True
            lblAufschlagBis.Text = "Aufschlag bis (- ohne OTLG -):" 'als voreinstellung zu VK, lieber zu viel anzeigen als zu wenig.

        Else

            rbtOTLG_EK.Checked = False 'als voreinstellung zu VK, da wird verhindert das beidseitig nicht angehakt ist.
            rbtOTLG_VK.Checked = False

            rbtOTLG_EK.Enabled = False
            rbtOTLG_VK.Enabled = False
            ' Set after the radio buttons are cleared, because clearing a checked radio button
            ' fires its handler, which rewrites this label.
            lblAufschlagBis.Text = "Aufschlag bis:" 'als voreinstellung zu VK, lieber zu viel anzeigen als zu wenig.

            g_bolOTLG_Liste_Vorhanden = False

        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so the label is rewritten on either
    ''' transition. g_bolOTLG_Einkaufspreis changes only while g_bolOTLG_Liste_Vorhanden is True.
    ''' </summary>
    Private Sub rbtOTLG_EK_CheckedChanged(sender As Object, e As EventArgs) Handles rbtOTLG_EK.CheckedChanged

        lblAufschlagBis.Text = "Aufschlag bis (- incl. OTLG -):"

        If g_bolOTLG_Liste_Vorhanden Then
            g_bolOTLG_Einkaufspreis = True
        End If

    End Sub

    ''' <summary>
    ''' The mirror of the purchase-price handler. It sets g_bolOTLG_Einkaufspreis to False, under
    ''' the same condition.
    ''' </summary>
    Private Sub rbtOTLG_VK_CheckedChanged(sender As Object, e As EventArgs) Handles rbtOTLG_VK.CheckedChanged

        lblAufschlagBis.Text = "Aufschlag bis (- ohne OTLG -):"

        If g_bolOTLG_Liste_Vorhanden Then
            g_bolOTLG_Einkaufspreis = False
        End If

    End Sub

    Private Sub smiInfoFeadback_Click(sender As Object, e As EventArgs) Handles smiInfoFeedback.Click
        ' Hands a fixed recipient and the subject "Feedback FENLAFEN" to EmailMitOutlookVersenden,
        ' with an empty body and the remaining arguments as shown.
        EmailMitOutlookVersenden("feedback@support.example",
                                 "Feedback FENLAFEN",
                                 "",
                                 False,
                                 "")

    End Sub

    Private Sub smiInfoProgrammversion_Click(sender As Object, e As EventArgs) Handles smiInfoProgrammversion.Click
        MessageBox.Show(g_ToolBezeichnung, "Programmversion")
    End Sub

    Private Sub smiHerstellerFavoriten_Click_1(sender As Object, e As EventArgs) Handles smiHerstellerFavoriten.Click
        frmKonfHersteller.Show()
    End Sub

    Private Sub smiReifenBadListe_Click(sender As Object, e As EventArgs) Handles smiReifenBadListe.Click
        frmBadList.Show()
    End Sub

    Private Sub smiKonfigNutzerDaten_Click(sender As Object, e As EventArgs) Handles smiKonfigAngebotsdaten.Click
        frmAngebotsDaten.Show()
    End Sub

    ''' <summary>
    ''' Writes the four gross fitting-cost globals into their boxes and recomputes each net value,
    ''' in the order one to four tyres.
    ''' </summary>
    Private Sub SetMontagekosten()

        With txtMontageKostenEinenReifen
            .Text = g_dblMontageKostenBruttoEinenReifen.ToString
            GetNettoMontagekostenEinenReifen()
        End With
        With txtMontageKostenZweiReifen
            .Text = g_dblMontageKostenBruttoZweiReifen.ToString
            GetNettoMontagekostenZweiReifen()
        End With
        With txtMontageKostenDreiReifen
            .Text = g_dblMontageKostenBruttoDreiReifen.ToString
            GetNettoMontagekostenDreiReifen()
        End With
        With txtMontageKostenVierReifen
            .Text = g_dblMontageKostenBruttoVierReifen.ToString
            GetNettoMontagekostenVierReifen()
        End With

    End Sub
    ''' <summary>
    ''' Restores saved settings into controls inside group boxes placed directly on the form. The
    ''' XML element name is the control name without its three-character prefix, so
    ''' "txtAufschlagKlein" reads "AufschlagKlein". Controls without a matching element, such as
    ''' "Lizenznehmer" or "NurBevorratungAnbieten", keep their current values.
    ''' </summary>
    Private Sub GetGrundeinstellungenXML()

        '*** Datei einlesen
        Dim xmlDoc As New XmlDocument()

        xmlDoc.Load(m_strPfadUndDatei_KonfigStartXML)

        '*** Alle TextBoxen, CheckBoxen, RadioButtons, ComobBoxen durchsuchen und ausfüllen
        For Each ctrl As Control In Me.Controls

            If TypeOf ctrl Is GroupBox Then
                For Each tgb As Control In ctrl.Controls
                    If TypeOf tgb Is TextBox Then
                        Dim tb As TextBox = DirectCast(tgb, TextBox)
                        Dim node As XmlNode = xmlDoc.SelectSingleNode("//" & tb.Name.Substring(3))
                        If node IsNot Nothing Then
                            tb.Text = node.InnerText
                        End If
                    End If
                    If TypeOf tgb Is CheckBox Then
                        Dim tcb As CheckBox = DirectCast(tgb, CheckBox)
                        Dim node As XmlNode = xmlDoc.SelectSingleNode("//" & tcb.Name.Substring(3))
                        If node IsNot Nothing Then
                            ' The element text, such as "True" or "False", is converted to Boolean
                            ' by VB's implicit conversion. Changing Checked fires the
                            ' CheckedChanged handlers, which update the globals and labels.
                            tcb.Checked = node.InnerText
                        End If
                    End If
                    If TypeOf tgb Is RadioButton Then
                        Dim trb As RadioButton = DirectCast(tgb, RadioButton)
                        Dim node As XmlNode = xmlDoc.SelectSingleNode("//" & trb.Name.Substring(3))
                        If node IsNot Nothing Then
                            trb.Checked = node.InnerText
                        End If
                    End If
                    If TypeOf tgb Is ComboBox Then
                        Dim tcbo As ComboBox = DirectCast(tgb, ComboBox)
                        Dim node As XmlNode = xmlDoc.SelectSingleNode("//" & tcbo.Name.Substring(3))
                        If node IsNot Nothing Then
                            ' Setting Text on an editable combo also accepts a value that is not
                            ' in the list. StarteTool's Select Case then finds no match for it.
                            tcbo.Text = node.InnerText
                        End If
                    End If
                Next
            End If

        Next ' Ende Alle TextBoxen, CheckBoxen, RadioButtons, ComobBoxen durchsuchen und ausfüllen

    End Sub

    ''' <summary>
    ''' Writes one element per input, named to match the control names without their prefixes, so
    ''' GetGrundeinstellungenXML can read them back. Renaming a control or an element here breaks
    ''' that round trip.
    ''' </summary>
    Private Sub ErstelleGrundeinstellungenXML()

        '*** Einstellungen für die XML-Datei
        Dim settings As XmlWriterSettings = New XmlWriterSettings()
        With settings
            .Indent = True
            .IndentChars = ("    ")
            .Encoding = Encoding.UTF8
            .OmitXmlDeclaration = False
        End With

        '# create XmlWriter
        Try


            Using writer As XmlWriter = XmlWriter.Create(m_strPfadUndDatei_KonfigStartXML, settings)

                With writer
                    .WriteStartDocument()

                    ' Begin Table
                    .WriteStartElement("Einstellungen")
                    .WriteAttributeString("Version", "1.0")

                    '*** Hier alle Felder in die XML-Datei schreiben

                    .WriteStartElement("Saison")
                    .WriteString(cboSaison.Text)
                    .WriteEndElement()

                    .WriteStartElement("Fahrzeughersteller")
                    .WriteString(cboFahrzeughersteller.Text)
                    .WriteEndElement()


                    .WriteStartElement("Nur_Gerade_Anzhal_Reifen_anbieten")
                    .WriteString(chkNur_Gerade_Anzhal_Reifen_anbieten.Checked.ToString)
                    .WriteEndElement()

                    .WriteStartElement("OTLG_ListeVorhanden")
                    .WriteString(chkOTLG_ListeVorhanden.Checked.ToString)
                    .WriteEndElement()

                    .WriteStartElement("OTLG_VK")
                    .WriteString(rbtOTLG_VK.Checked.ToString)
                    .WriteEndElement()

                    .WriteStartElement("OTLG_EK")
                    .WriteString(rbtOTLG_EK.Checked.ToString)
                    .WriteEndElement()

                    .WriteStartElement("AufschlagBetrag")
                    .WriteString(txtAufschlagBetrag.Text)
                    .WriteEndElement()

                    .WriteStartElement("AufschlagGross")
                    .WriteString(txtAufschlagGross.Text)
                    .WriteEndElement()

                    .WriteStartElement("AufschlagKlein")
                    .WriteString(txtAufschlagKlein.Text)
                    .WriteEndElement()

                    .WriteStartElement("MontageKostenEinenReifen")
                    .WriteString(txtMontageKostenEinenReifen.Text)
                    .WriteEndElement()

                    .WriteStartElement("MontageKostenZweiReifen")
                    .WriteString(txtMontageKostenZweiReifen.Text)
                    .WriteEndElement()

                    .WriteStartElement("MontageKostenDreiReifen")
                    .WriteString(txtMontageKostenDreiReifen.Text)
                    .WriteEndElement()

                    .WriteStartElement("MontageKostenVierReifen")
                    .WriteString(txtMontageKostenVierReifen.Text)
                    .WriteEndElement()


                    .WriteEndElement()
                    .WriteEndDocument()

                End With  ' Ende End Table
                ' End Document
            End Using
        Catch ex As Exception
            ' A write failure only shows a message. StarteTool continues with the run.
            MessageBox.Show("Fehler beim Erstellen der XML-Datei: " & ex.Message)
        End Try


    End Sub

    Private Sub ChkNurBevorratungAnbieten_CheckedChanged(sender As Object, e As EventArgs) Handles ChkNurBevorratungAnbieten.CheckedChanged

        ' g_bolBevorratungBevorzugt follows this checkbox, which is not saved in the settings XML.
        If ChkNurBevorratungAnbieten.Checked = True Then
            g_bolBevorratungBevorzugt = True
        Else
            g_bolBevorratungBevorzugt = False
        End If

    End Sub

    Private Sub smiMangelListeErstellenCross_Click(sender As Object, e As EventArgs) Handles smiMangelListeErstellenCross.Click

        ' Chooses the reader by g_strQuelleDerEinlagerung. "Cross" is the default case. Any other
        ' value reads nothing.
        Select Case g_strQuelleDerEinlagerung

            Case "CrossLorredex"
                GetRohdatenReifenEinlagerungAusSelektionCrossLorredex()
            Case "Cross" 'Standart
                GetRohdatenReifenEinlagerungAusCross()

        End Select

        '*** Menüpunkt deaktiveren, da die Datei bereits eingelesen wurde!
        smiMangelListeErstellenCross.Enabled = False

    End Sub

    Private Sub smiMangelListeErstellenRLV_Click(sender As Object, e As EventArgs) Handles smiMangelListeErstellenRLV.Click
        ' Unlike the Cross item, the RLV item stays enabled after use, so it can be run again.
        GetRohdatenReifenEinlagerungAusRLV()
    End Sub
End Class
