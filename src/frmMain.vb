Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Main window that lists the customers' defective stored tyres (or the hand-made offers) and, for
''' the selected row, shows either an HTML offer preview or expert grids of matching favourite tyres
''' and computed offers. Entering a customer row clears all dependent views, records the row
''' position and offer row, and then either rebuilds the season tyre search and offer grid or loads
''' the manual offer preview. The chosen entry in cboAktionAngebot then opens, prints or mails the
''' offer file, which is found by a folder path built from the current year, the season or "Manuell"
''' and the file name stored in the row. Menu handlers open the other forms, and the create handler
''' runs the season and all-season exports and saves them as XML. The form reads and writes many
''' global g_ values, and several steps depend on a customer row having been entered first.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Module name for this form; not read by any code in this class.
    ''' </summary>
    Private m_strModulName As String = "frmMain"
    Private m_bKundendatenGeladen As Boolean = False
    Private m_intKundendatensatz As Integer
    ''' <summary>
    ''' Season customer row for the selected record; its Größe, Marke and other columns feed
    ''' clsReifen and the tyre search in SetKundenReifenSaison.
    ''' </summary>
    Private m_drKundenExport As DataRow
    ''' <summary>
    ''' Offer row for the selected record, set in KontextMenuKundenSteuern; its "Angebot" column
    ''' holds the offer file name ("offen" when none exists) that the show, print and mail actions
    ''' use, so a customer row must have been entered before any action runs.
    ''' </summary>
    Private m_drKundenReifen_Angebot As DataRow
    ''' <summary>
    ''' Zero-based row position in the season or manual table, taken from column 0 of the grid minus
    ''' one.
    ''' </summary>
    Private m_intGewählterDatensatzKundenreifen As Integer

    'für Kontextmenu
    Dim m_contextMenuReifenDGV As New ContextMenuStrip

    'Neu 30.4.2024
#Region "Form-Init und Form_Evemts"
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    ''' <summary>
    ''' Instanz unbedingt beenden, sonst bleibt sie im Speicher
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' 312 is the height used when expert view is off, so the form starts in the preview layout
        ' that chkExpertenmodus_CheckedChanged also restores.
        gbxReifenAngebotMain.Height = 312
        ' The status bar is filled first because it only reads the globals that hold the loaded
        ' data sets.
        LadeStatusleiste()
        LadeAktionAngebote()
        AktiviereSchalterNachNutzerStufe()
        Me.Text = g_ToolBezeichnung
        ' Binding the customer grid fires RowEnter for the first row, which already loads that
        ' customer's preview.
        KundendatenInDgvLaden()

        'das Kontextmenu für die Reifen vorbereiten
        Erstelle_Kontextmenu_Reifen()

    End Sub
    Private Sub LadeAktionAngebote()
        ' The order of these entries is the order of the Select Case in cmdAktionAusführen_Click:
        ' 0 HTML, 1 PDF, 2 print, 3 mail.
        Dim arrAktion() As String = New String() {"Angebot als HTML anzeigen",
                                                  "Angebot als PDF anzeigen",
                                                  "Angebot auf dem Standard-Drucker drucken",
                                                  "Angebot mit Outlook versenden..."}
        With cboAktionAngebot
            .Items.AddRange(arrAktion)
            ' Index 2 makes printing the default action.
            .SelectedIndex = 2
        End With

    End Sub

    Private Sub Erstelle_Kontextmenu_Reifen()
        ' Einträge hinzufügen
        m_contextMenuReifenDGV.Items.Add("Energylabel anzeigen", Nothing, AddressOf Energylabel_anzeigen_Click)

        ' Rechtsklick-Handler definieren (mit Lambda)
        AddHandler dgvReifenMain.CellMouseDown, Sub(s, ev)
                                                    ' Only the right button opens the menu, at the
                                                    ' screen position of the pointer; the grid's current
                                                    ' row is not changed by this click.
                                                    If ev.Button = MouseButtons.Right Then
                                                        m_contextMenuReifenDGV.Show(Cursor.Position)
                                                    End If
                                                End Sub

    End Sub

    Private Sub Energylabel_anzeigen_Click(sender As Object, e As EventArgs)

        Dim rowIndex As Integer
        Dim row As DataRow


        ' g_intIdReifenListe is the tyre ID that DgvReifenMain_RowEnter stored, so the label
        ' opened is for the last entered tyre row; Find searches on the view's sort key and gives
        ' -1 when the ID is missing.
        rowIndex = g_dvFindeReifenDatensatzAus_Saison.Find(g_intIdReifenListe)
        Try
            ' A -1 position makes this lookup throw, and that error, like a failure to start the
            ' link, is only written to the console.
            row = g_dsReifenListe_Saison.Tables(0).Rows(rowIndex)
            ' The "Link" column is handed to the shell, which opens it with the program registered
            ' for it.
            Process.Start(row("Link").ToString())
        Catch ex As Exception
            ' Fehlerbehandlung
            Console.WriteLine("Fehler beim Öffnen der URL: " & ex.Message)
        End Try


    End Sub


    Private Sub AktiviereSchalterNachNutzerStufe()

        'nur für interne Nutzerstufe
        If g_intNutzerStufe = 9 Then
            ' Level 9 is the only level that sees the user overview menu.
            smiKonfigNutzerÜbersicht.Visible = True
        End If

        ' Any level above 0 may create offers, both from the list and by hand.
        If g_intNutzerStufe > 0 Then
            smiAngeboteErstellen.Enabled = True
            smiAngeboteManuellErstellen.Visible = True
        End If

        ' When both the season and the all-season offer data already exist, offers can be shown
        ' and deleted but not created again; And evaluates both checks even when the first is
        ' false.
        If DatenAngeboteFürSaison(g_strPfadUndDateiAngeboteSaison) = True And
           DatenExportGanzjahrVorhanden(g_strPfadUndDateiAngeboteGanzjahr) = True Then

            If g_intNutzerStufe > 0 Then
                smiAngeboteAnzeigen.Enabled = True
                smiAngeboteLöschen.Enabled = True
                smiAngeboteErstellen.Enabled = False
            End If
        Else

        End If

        'wenn Serviceberater
        If g_bolAnsichtFürServiceBerater = True Then
            ' Service advisors get a reduced window without menu, status bar or expert view, but
            ' with the button for manual offers.
            chkExpertenAnsicht.Visible = False
            StatusStrip2.Visible = False
            ms.Visible = False
            CmdManuellesAngebot.Visible = True
        End If

    End Sub
    Private Sub LadeStatusleiste()
        'Infoleiste
        lblToolStripStatus3.Text = " Reifen-Datensätze (" & g_strSaison & "): " & g_dsReifenListe_Saison.Tables(0).Rows.Count & " "
        lblToolStripStatus4.Text = " Kunden-Datensätze: " & g_dsMangelKundenReifen.Tables(0).Rows.Count & " "
        lblToolStripStatus5.Text = " Saison: " & g_strSaison & " "
        lblToolStripStatus6.Text = " Geräte-Seriennummer: " & GetSeriennummer()

        ' "- für keinen -" is the value meaning no original-equipment maker is chosen, so no OE
        ' offers are made.
        If g_strFahrzeugHersteller = "- für keinen -" Then
            lblToolStripStatus7.Text = "  Original Equipment-Reifen: keine Angebote! "
        Else
            ' Every "für " in the value is removed, so "für Marke" is shown as "Marke".
            lblToolStripStatus7.Text = "  Original Equipment-Reifen für: " & Regex.Replace(g_strFahrzeugHersteller, "für ", "") & " "
        End If


    End Sub
#End Region
#Region "dgvKundenMain: Kundendatenliste"
    Private Sub smiDatenKunden_Click(sender As Object, e As EventArgs) Handles smiKundenReifenAnzeigen.Click
        frmKundenMangelListe.Show()
    End Sub
    Private Sub KundendatenInDgvLaden()
        Dim dvKunden As DataView

        If ChkManuelleAngebote.Checked = True Then
            ' Manual mode lists the hand-made offers; otherwise the season offer table is listed.
            dvKunden = New DataView(g_dsAngeboteKundenReifenManuell.Tables(0))
        Else
            dvKunden = New DataView(g_dsAngeboteKundenReifenFürSaison.Tables(0))
        End If

        With dgvKundenMain

            .Rows.Clear()
            ' ToTable copies the view into a new table, so sorting in the grid does not reorder
            ' the global table that row positions index into.
            .DataSource = dvKunden.ToTable()

        End With

        SetSpaltenbreitenKundenListe()

        ' Kundendaten wurden geladen und sind jetzt im DataView (Flag setzen für Löschen nach Sortierung)
        m_bKundendatenGeladen = True

    End Sub
    Private Sub SetSpaltenbreitenKundenListe()

        With dgvKundenMain
            Dim intBreite As Integer

            '  Zuerst alle Spalten auf automatisch anpassen, um die Breite zu maximieren
            For intIndex As Integer = 0 To .Columns.Count - 1
                ' AllCells first lets the grid measure each column by its content before the
                ' widths are frozen below.
                dgvKundenMain.Columns(intIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            '16 Spaltenbreiten anpassen
            For intIndex As Integer = 0 To dgvKundenMain.Columns.Count - 1

                ' Hier die Spalten einstellen, die nicht angezeigt werden sollen
                If intIndex > 16 Or intIndex = 1 Or intIndex = 2 Or intIndex = 6 Then
                    dgvKundenMain.Columns(intIndex).Visible = False
                Else

                    Dim breite As Integer = .Columns(intIndex).Width
                    dgvKundenMain.Columns(intIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    ' Switching to None keeps the measured width plus 2 pixels and stops the grid
                    ' from measuring again on every change.
                    dgvKundenMain.Columns(intIndex).Width = breite + 2

                End If
            Next

            ' Columns 3, 4, 5, 8 and 9 get 100 pixels, columns 14 and 15 get 45 (100 - 55),
            ' whatever their content.
            intBreite = 100
            dgvKundenMain.Columns(3).Width = intBreite
            dgvKundenMain.Columns(4).Width = intBreite
            dgvKundenMain.Columns(5).Width = intBreite

            dgvKundenMain.Columns(8).Width = intBreite
            dgvKundenMain.Columns(9).Width = intBreite

            dgvKundenMain.Columns(14).Width = intBreite - 55
            dgvKundenMain.Columns(15).Width = intBreite - 55

            ' für die letzte Spaltenbreite mit Auffüllen
            dgvKundenMain.Columns(16).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

    End Sub
    Public Sub FilterKundenListe()
        Dim dvKunden As DataView

        'Kundentabelle filtern
        m_bKundendatenGeladen = False
        ' Blanking both browsers keeps a stale preview of the old selection from showing while the
        ' list is rebuilt.
        WbAngebot.Navigate("")
        WbKunde.Navigate("")

        If ChkManuelleAngebote.Checked = True Then
            dvKunden = New DataView(g_dsAngeboteKundenReifenManuell.Tables(0))
        Else
            dvKunden = New DataView(g_dsAngeboteKundenReifenFürSaison.Tables(0))
        End If


        Dim strSuchName As String = txtSucheName.Text
        Dim strSucheVorname As String = txtSucheVorname.Text
        Dim strSucheFirma As String = txtSucheFirma.Text
        Dim strSucheKennzeichen As String = txtSucheKennzeichen.Text
        Dim strFilterausdruck As String = ""
        ' Clearing the binding first lets the grid take the new table as a fresh source.
        dgvKundenMain.DataSource = Nothing

        If strSucheVorname = "" Then
            strSucheVorname = " AND Vorname LIKE '%'"
        Else
            ' Single quotes are doubled so the text stays inside the filter literal; for example
            ' O'Neil gives Vorname LIKE '%O''Neil%'.
            strSucheVorname = " AND Vorname LIKE '%" & strSucheVorname.Replace("'", "''") & "%'"
        End If

        If strSuchName = "" Then
            strSuchName = " AND Name LIKE '%'"
        Else
            strSuchName = " AND Name LIKE '%" & strSuchName.Replace("'", "''") & "%'"
        End If

        If strSucheFirma = "" Then
            strSucheFirma = " AND Firma LIKE '%'"
        Else
            strSucheFirma = " AND Firma LIKE '%" & strSucheFirma.Replace("'", "''") & "%'"
        End If

        If strSucheKennzeichen = "" Then
            strSucheKennzeichen = " AND Kennzeichen LIKE '%'"
        Else
            strSucheKennzeichen = " AND Kennzeichen LIKE '%" & strSucheKennzeichen.Replace("'", "''") & "%'"
        End If

        ' The leading Dimension clause lets every part start with " AND"; with only Name "Mai"
        ' filled, the filter is Dimension LIKE '%' AND Vorname LIKE '%' AND Name LIKE '%Mai%' AND
        ' Firma LIKE '%' AND Kennzeichen LIKE '%'.
        strFilterausdruck = "Dimension LIKE '%'" & strSucheVorname & strSuchName & strSucheFirma & strSucheKennzeichen

        dvKunden.RowFilter = strFilterausdruck

        dgvKundenMain.DataSource = dvKunden.ToTable()

        SetSpaltenbreitenKundenListe()

        ' Kundendaten wurden geladen und sind jetzt im DataView (Flag setzen für Löschen nach Sortierung)
        m_bKundendatenGeladen = True
        ' Focusing the grid puts keyboard input back on the list after clicking a filter button.
        dgvKundenMain.Select()

    End Sub
    Private Sub dgvKundenMain_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvKundenMain.CellPainting

        ' ungültige Zeile überspringen
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        End If

        ' Gerade Zeilen (0, 2, 4, …) überspringen → Ungerade (1, 3, 5, …) gefärbt
        If (e.RowIndex And 1) = 0 Then
            Return ' gerade Zeile → nicht färben
        End If

        ' Wenn die Zelle ausgewählt ist, nichts tun (Standard-Highlight beibehalten)
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then
            Return
        End If

        ' Füllung manuell zeichnen
        Dim paintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background
        e.Graphics.FillRectangle(Brushes.Honeydew, e.CellBounds)
        e.Paint(e.CellBounds, paintParts)
        ' Handled stops the grid's default painting, which would paint over the tint.
        e.Handled = True
    End Sub
    Private Sub dgvReifenMain_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvReifenMain.CellPainting

        ' ungültige Zeile überspringen
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        End If

        ' Gerade Zeilen (0, 2, 4, …) überspringen → Ungerade (1, 3, 5, …) gefärbt
        If (e.RowIndex And 1) = 0 Then
            Return ' gerade Zeile → nicht färben
        End If

        ' Wenn die Zelle ausgewählt ist, nichts tun (Standard-Highlight beibehalten)
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then
            Return
        End If

        ' Füllung manuell zeichnen
        Dim paintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background
        ' Same striping as the customer list, with a different colour so the two grids are told
        ' apart.
        e.Graphics.FillRectangle(Brushes.AliceBlue, e.CellBounds)
        e.Paint(e.CellBounds, paintParts)
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Runs on RowEnter, which also fires when the grid is rebound, so every new binding reloads
    ''' the first customer.
    ''' </summary>
    Private Sub dgvKundenMain_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvKundenMain.RowEnter

        Dim intRowIndex As Integer = e.RowIndex

        'Alle Informationen zur Datenübertragung löschen 
        dgvReifenMain.DataSource = Nothing
        dgvReifenAngebotMain.DataSource = Nothing
        WbAngebot.Navigate("")
        WbKunde.Navigate("")
        g_intIDKundenAngebotManuell = 0
        gbxReifenAngebotMain.Text = "Reifen-Angebote für den Kunden"

        'das Verlassen der DataGridView nach Header soll nicht zu Funktion weiterleiten
        If intRowIndex >= 0 Then

            ' Column 0 holds a 1-based record number that must equal the row's position in the
            ' global table; a value of 5 selects table row 4.
            m_intGewählterDatensatzKundenreifen = CInt(dgvKundenMain.Rows(intRowIndex).Cells(0).Value) - 1

            'Kontextmenü für Kunden aktiviieren
            KontextMenuKundenSteuern()

            If ChkManuelleAngebote.Checked = True Then
                ' nur die manuell erstellten Angebote anzeigen                        
                Dim strDateiPfad As String = g_strPfadTool & g_strPfadUndDateiAngeboteManuelle
                Dim strText As String = "Reifen-Angebot erstellt: "
                ' The record number is passed back as 1-based to read the creator and date
                ' attributes of the manual offer file.
                strText = strText & ErmittleWertAusAtribut(strDateiPfad, m_intGewählterDatensatzKundenreifen + 1, "Ersteller")
                strText = strText & " "
                strText = strText & ErmittleWertAusAtribut(strDateiPfad, m_intGewählterDatensatzKundenreifen + 1, "Vom")
                gbxReifenAngebotMain.Text = strText

                ' The preview is built before the browsers navigate to the fixed files under
                ' \Angebote.
                SetAngebotsVorschauHTML_FürHauptFenster(m_intGewählterDatensatzKundenreifen)

                'Vorschau anzeigen
                WbAngebot.Navigate(g_strPfadTool & "\Angebote\Angebotsvorschau.html")
                WbKunde.Navigate(g_strPfadTool & "\Angebote\Kunde.html")

            Else

                gbxReifenAngebotMain.Text = "Reifen-Angebote für den Kunden"


                'Reifendaten in g_dsKundenReifen aufbauen
                SetKundenReifenSaison()

                'Vorschau anzeigen nur wenn kein Expertenmodus aktiv ist
                If chkExpertenAnsicht.Checked = False Then
                    SetAngebotsVorschauHTML()
                    WbAngebot.Navigate(g_strPfadTool & "\Angebote\Angebotsvorschau.html")
                    WbKunde.Navigate(g_strPfadTool & "\Angebote\Kunde.html")
                End If

            End If


        End If

    End Sub

    Private Sub KontextMenuKundenSteuern()

        ' The row is taken from the manual or the season offer table by the position found in RowEnter.
        m_drKundenReifen_Angebot = If(ChkManuelleAngebote.Checked, g_dsAngeboteKundenReifenManuell, g_dsAngeboteKundenReifenFürSaison).Tables(0).Rows(m_intGewählterDatensatzKundenreifen)

        ' And binds tighter than Or, so actions are enabled when an offer file exists (not
        ' "offen") outside expert view, or whenever manual mode is on.
        If CStr(m_drKundenReifen_Angebot("Angebot")) <> "offen" And chkExpertenAnsicht.Checked = False Or ChkManuelleAngebote.Checked = True Then

            cmdAktionAusführen.Enabled = True
            cboAktionAngebot.Enabled = True
            lblAngebot.Enabled = True
        Else
            cmdAktionAusführen.Enabled = False
            cboAktionAngebot.Enabled = False
            lblAngebot.Enabled = False

        End If
    End Sub
    Private Sub SetKundenReifenSaison()
        'Funktion ruft alle Reifen des Kunden für ein Angebot auf

        g_bytAnzahlAngeboteProKunde = 0

        '############ AB HIER für Saisonreifen ###########
        'ab 29.12.2021
        m_drKundenExport = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(m_intGewählterDatensatzKundenreifen)

        ' für Abholer kann es vorkommen, dass die Dimension nicht gesetzt ist. in der Abholerliste der Import Dimension noch nicht ausgefülllt. Das wird hier überprüft. Ich verwende Exception, weil diese kommt automatisch, wenn die Spalte "Größe" leer ist.
        Try
            ' An empty Größe makes the conversion throw; the method then stops after the message,
            ' so no tyre search or offers are built for this customer.
            g_strReifengröße_Kundenreifen = CStr(m_drKundenExport!Größe)
        Catch ex As Exception
            MessageBox.Show("Die Dimension des Kundenreifen ist nicht korrekt. Bitte ändern!", "Dimension nicht korrekt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        'ID des Kundenreifen für Preisberechnung beim Angebot
        g_intID_Kundenreifen = CInt(m_drKundenExport!ID)


        cls_ReifenDesKunden = New clsReifen(CStr(m_drKundenExport!Marke),
                                             CStr(m_drKundenExport!Reifenmodell),
                                             CStr(m_drKundenExport!Größe),
                                             CInt(m_drKundenExport!kmh),
                                             CInt(m_drKundenExport!LdWert),
                                             CStr(m_drKundenExport!RF),
                                             CStr(m_drKundenExport!Seal),
                                             CInt(m_drKundenExport!Stück))

        'Angeboteanzahl für den Saisonreifen vergrößern
        If g_bolAnzahlReifenDesKundenPlusEins = True Then
            g_intAnzahlReifenDesKunden += 1
        End If

        'Bei Reifenwechsel nur gerade Anzahl Reifen anbieten
        If g_Nur_Gerade_Anzhal_Reifen_anbieten = True Then
            ' Only 1 or 3 are raised, giving 2 or 4; a count of 2 or 4 stays as it is.
            If g_intAnzahlReifenDesKunden = 1 Or g_intAnzahlReifenDesKunden = 3 Then
                g_intAnzahlReifenDesKunden += 1
            End If
        End If

        ' The search must run first, because GetReifenSucheAnzeigen then reads
        ' g_dvErgebnisAusFilterFavoritenAus_Saison and the offers are loaded last.
        GetReifenSucheFavoritenSaison(SetReifenFilter(cls_ReifenDesKunden.Fabrikat, cls_ReifenDesKunden.Profil, cls_ReifenDesKunden.Größe, cls_ReifenDesKunden.WertSpeedIndex, cls_ReifenDesKunden.LastIndex, cls_ReifenDesKunden.RF, cls_ReifenDesKunden.SealReifen, False, False, True))
        GetReifenSucheAnzeigen()
        LadeAngeboteFürKundeFürDieSaison()

    End Sub

    Private Sub LadeAngeboteFürKundeFürDieSaison()
        'Angebote in dgvReifenAngebotMain laden

        Try
            ' When the customer tyre fails validation, the offer grid stays empty from the
            ' clearing in RowEnter.
            If getDaten_Validierung(g_intID_Kundenreifen) = False Then Exit Sub

            GetReifenAngeboteFürSaison(True)

            With dgvReifenAngebotMain
                ' Ziel-DataGridView mit Ergebnissen aus der Zwischen-DataTable befüllen
                .DataSource = g_dsKundenReifenAngebot.Tables(0)

                ' automtische Spaltenbreite einstellen
                For intIndex As Integer = 0 To .Columns.Count - 1
                    dgvReifenAngebotMain.Columns(intIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next

                For intIndex As Integer = 0 To dgvReifenAngebotMain.Columns.Count - 1

                    'automtische Spaletbreite festsetzen
                    Dim breite As Integer = .Columns(intIndex).Width
                    dgvReifenAngebotMain.Columns(intIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    dgvReifenAngebotMain.Columns(intIndex).Width = breite + 1

                Next

                ' The last column fills the rest of the grid width.
                .Columns(.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With

        Catch ex As Exception

        End Try

    End Sub
    Private Sub GetReifenSucheAnzeigen()

        gbxReifenMain.Text = ""

        ' Reifen anzeigen
        dgvReifenMain.DataSource = Nothing
        ' Repainting now shows the emptied grid while the new result is being bound.
        Me.Refresh()

        With dgvReifenMain

            ' Ziel-DataGridView mit Ergebnissen aus der Zwischen-DataTable befüllen
            .DataSource = g_dvErgebnisAusFilterFavoritenAus_Saison.ToTable()


            ' automtische Spaltenbreite einstellen
            For intIndex As Integer = 0 To .Columns.Count - 1
                dgvReifenMain.Columns(intIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            For intIndex As Integer = 0 To dgvReifenMain.Columns.Count - 1

                ' nicht gewünschte Spalten ausblenden        
                If intIndex > 3 And intIndex < 8 Or intIndex = 10 Or intIndex = 14 Then
                    dgvReifenMain.Columns(intIndex).Visible = False

                Else
                    'automtische Spaletbreite festsetzen
                    Dim breite As Integer = .Columns(intIndex).Width
                    dgvReifenMain.Columns(intIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    dgvReifenMain.Columns(intIndex).Width = breite + 1

                End If
            Next

            'Spalte Kommentar
            .Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Überschrift für tblReifenMain
            If .RowCount = 0 Then
                gbxReifenMain.Text = ""
            ElseIf .RowCount = 1 Then
                gbxReifenMain.Text = "Einen passenden Reifen in den Favoriten gefunden"
            Else
                gbxReifenMain.Text = .RowCount & " passende Reifen in den Favoriten gefunden"
            End If

        End With

    End Sub
    Private Function BuildIndex(table As DataTable, keyColumnIndex As Integer) As Dictionary(Of String, DataRow)
        Dim index = New Dictionary(Of String, DataRow)(table.Rows.Count)

        For Each row As DataRow In table.Rows
            index(row(keyColumnIndex)) = row
        Next

        Return index
    End Function

#End Region
    Private Sub smiReifenFavoriten_Click(sender As Object, e As EventArgs)
        frmKonfHersteller.Show()
    End Sub
    Private Sub smiReifenAnzeigenNeu_Click(sender As Object, e As EventArgs) Handles smiReifenAnzeigenNeu.Click
        frmReifen.Show()
    End Sub
    Private Sub smiAngeboteAnzeigen_Click(sender As Object, e As EventArgs) Handles smiAngeboteAnzeigen.Click
        frmAngebote.Show()
    End Sub
    Private Sub smiAngeboteExportieren_Click(sender As Object, e As EventArgs) Handles smiAngeboteErstellen.Click

        Dim saisonAlt As String
        ' The season is saved because it is switched to "Ganzjahr" below and must be restored for
        ' the rest of the form.
        saisonAlt = g_strSaison


        'Menge des Angebotes in g_dsAngebote berechnen
        pbToolStrip.Visible = True
        ' On success, show and delete become available and the season offers are written to XML
        ' for the offer list and for deletion.
        If StarteExportFürSaison() = True Then
            pbToolStrip.Value = 0
            pbToolStrip.Visible = False
            smiAngeboteAnzeigen.Enabled = True
            smiAngeboteLöschen.Enabled = True


            'g_dsAngebote in XML speichern zum Abruf für anzeigen und löschen
            g_dsAngeboteKundenReifenFürSaison.WriteXml(g_strPfadTool & g_strPfadUndDateiAngeboteSaison)
            ' Marks the revenue as computed, so the revenue menu does not run the season export
            ' again.
            bolUmsatzBerechnet = True
            ' The switch happens only after a successful season export, before the all-season
            ' export runs.
            g_strSaison = "Ganzjahr"



        End If


        'Menge des Angebotes in g_dsAngebote berechnen
        pbToolStrip.Visible = True

        If StarteExportFürGanzjahr() = True Then
            pbToolStrip.Value = 0
            pbToolStrip.Visible = False

            'g_dsAngebote in XML speichern zum Abruf für anzeigen und löschen
            g_dsAngeboteKundenReifenFürGanzjahr.WriteXml(g_strPfadTool & g_strPfadUndDateiAngeboteGanzjahr)

        End If

        g_strSaison = saisonAlt

        'Angebotsliste ÖFFNEN
        frmAngebote.Show()


        'Button ausschalten, da jetzt keine Angebote mehr erstellt werden sollen
        smiAngeboteErstellen.Enabled = False

    End Sub

    Private Sub smiReifenBadList_Click(sender As Object, e As EventArgs)
        frmBadList.show()
    End Sub

    Private Sub smiInfoBudgetvorschau_Click(sender As Object, e As EventArgs) Handles smiInfoMaxUmsatz.Click

        'Berechnung des Angebotsumsatzes
        If bolUmsatzBerechnet = False Then
            pbToolStrip.Visible = True
            If StarteExportFürSaison() = True Then
                pbToolStrip.Visible = False
                smiAngeboteAnzeigen.Enabled = True
                smiAngeboteLöschen.Enabled = True

                bolUmsatzBerechnet = True
            End If

        End If

        frmMaxUmsatz.Show()

    End Sub

#Region "Filtern der Kundenliste"

    Private Sub cmdFiltern_Click(sender As Object, e As EventArgs) Handles cmdFiltern.Click
        FilterKundenListe()
    End Sub

    Private Sub cmdFilternLöschen_Click(sender As Object, e As EventArgs) Handles cmdFilternLöschen.Click
        txtSucheName.Text = ""
        txtSucheVorname.Text = ""
        txtSucheFirma.Text = ""
        txtSucheKennzeichen.Text = ""
        FilterKundenListe()
        dgvKundenMain.Select()


    End Sub
#End Region


#Region "Expertmodus"
    Private Sub chkExpertenmodus_CheckedChanged(sender As Object, e As EventArgs) Handles chkExpertenAnsicht.CheckedChanged
        WbAngebot.Navigate("")
        WbKunde.Navigate("")
        If chkExpertenAnsicht.Checked = True Then
            ' Expert view shrinks the offer box to 125 to make room for the tyre grid and shows
            ' raw grids instead of the HTML previews.
            gbxReifenAngebotMain.Height = 125
            dgvReifenAngebotMain.Visible = True
            gbxReifenMain.Visible = True
            WbAngebot.Visible = False
            WbKunde.Visible = False

            ' Actions are turned off here because expert view shows no offer data.
            cmdAktionAusführen.Enabled = False
            cboAktionAngebot.Enabled = False
            lblAngebot.Enabled = False

        Else
            ' 312 returns to the preview layout; this must match the height set in frmMain_Load.
            gbxReifenAngebotMain.Height = 312
            dgvReifenAngebotMain.Visible = False
            gbxReifenMain.Visible = False
            WbAngebot.Visible = True
            WbKunde.Visible = True

            cmdAktionAusführen.Enabled = True
            cboAktionAngebot.Enabled = True
            lblAngebot.Enabled = True
        End If

        dgvKundenMain.Select()

    End Sub

    Private Sub DgvReifenMain_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvReifenMain.RowEnter
        Dim intRowIndex As Integer = e.RowIndex
        If intRowIndex >= 0 Then
            ' Column 0 holds the tyre ID that the energy label menu later looks up.
            g_intIdReifenListe = CInt(dgvReifenMain.Rows(intRowIndex).Cells(0).Value) 'ID des Reifen in der Liste
        End If


    End Sub
#End Region


#Region "1 Konfiguration"
    Private Sub smiKonfigFavoriten_Click(sender As Object, e As EventArgs) Handles smiKonfigFavoriten.Click
        frmKonfHersteller.Show()
    End Sub

    Private Sub smiKonfigBadList_Click(sender As Object, e As EventArgs) Handles smiKonfigBadList.Click
        frmBadList.Show()
    End Sub

    Private Sub smiKonfigNutzerÜbersicht_Click(sender As Object, e As EventArgs) Handles smiKonfigNutzerÜbersicht.Click
        frmToolNutzerÜbersicht.Show()
    End Sub
    Private Sub smiInfoFeedback_Click(sender As Object, e As EventArgs) Handles smiInfoFeedback.Click
        EmailMitOutlookVersenden("feedback@fenlafen.example", "Feedback FENLAFEN", "", False, "")
    End Sub
    Private Sub smiInfoProgrammversion_Click(sender As Object, e As EventArgs) Handles smiInfoProgrammversion.Click
        MessageBox.Show(g_ToolBezeichnung, "Programmversion")
    End Sub

    Private Sub SmiKonfigNutzerDaten_Click(sender As Object, e As EventArgs) Handles smiKonfigAngebotsdaten.Click
        frmAngebotsDaten.Show()
    End Sub
#End Region


    Private Sub AngebotPerHTML_Anzeigen()

        ' Outside manual mode the offer file comes from the row entered in the customer list.
        If ChkManuelleAngebote.Checked = False Then
            ZeigeAngebotAusMangelListe()
            Exit Sub
        End If

        ' nur die manuell erstellten Angebote anzeigen
        With dgvKundenMain
            If .SelectedRows.Count > 0 Then
                If .CurrentRow IsNot Nothing Then

                    Dim strAngebot As String
                    ' Column 21 of a manual offer row holds the offer file name.
                    strAngebot = .CurrentRow.Cells(21).Value.ToString()

                    Try
                        Dim url As String
                        ' The folder is \Angebote\ + four-digit year + \Manuell_ + two-digit year,
                        ' always from the current clock year.
                        url = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Manuell_" & DateTime.Now.ToString("yy") & "\" & strAngebot

                        ' Öffnet die URL im Standardbrowser
                        Process.Start(url.Replace(".pdf", ".html"))
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Öffnen der URL: " & ex.Message)
                    End Try

                End If
            End If
        End With


    End Sub

    ''' <summary>
    ''' das Angebot wird aus der Angebotsliste generiert - Mangelliste anhand des vereinbarten Termins abarbeiten
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ZeigeAngebotAusMangelListe()

        Dim strDateiPfad As String
        ' The folder is \Angebote\ + year + \ + season + _ + two-digit year, e.g.
        ' \Angebote\<yyyy>\Ganzjahr_<yy>\ when the season is "Ganzjahr".
        strDateiPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot("Angebot"))

        Try

            ' The flag is cleared so the offer is shown and not printed.
            g_bolAngebotDrucken = False
            Process.Start(strDateiPfad.Replace(".pdf", ".html"))

        Catch ex As Exception
            MessageBox.Show("Fehler beim Öffnen der URL: " & ex.Message)
        End Try

    End Sub


    Private Sub AngebotVersenden()
        g_bolAngebotDrucken = False

        If ChkManuelleAngebote.Checked = False Then
            ' The season offer is mailed by its row position and the current season.
            sende_E_Mail(m_intGewählterDatensatzKundenreifen, False, False, g_strSaison)
            Exit Sub
        End If


        With dgvKundenMain
            If .SelectedRows.Count > 0 Then
                If .CurrentRow IsNot Nothing Then

                    ' Manual offers are mailed by their ID from column 0 with an empty season.
                    Dim id As Integer = Convert.ToInt32(.CurrentRow.Cells(0).Value)
                    Dim strAngebot As String
                    strAngebot = .CurrentRow.Cells(21).Value.ToString()

                    Try
                        Dim url As String
                        url = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Manuell_" & DateTime.Now.ToString("yy") & "\" & strAngebot

                        sende_E_Mail(id, False, False, "")
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Öffnen der URL: " & ex.Message)
                    End Try

                End If
            End If
        End With

    End Sub

    Private Sub smiAngeboteManuellErstellen_Click(sender As Object, e As EventArgs) Handles smiAngeboteManuellErstellen.Click
        frmManuellesAngebot.Show()
    End Sub

    Private Sub smiAngeboteLöschen_Click(sender As Object, e As EventArgs) Handles smiAngeboteLöschen.Click
        'Alle *.xml-Datei im Verzeichnis löschen

        AlleAktuellenSaisonAngeboteLöschen()

    End Sub

    Private Sub AlleAktuellenSaisonAngeboteLöschen()
        'Amgebotsaten für aktuelle Saison löschen
        Dim strPfadGanzjahr As String
        Dim strPfadSaison As String

        strPfadSaison = g_strPfadTool & g_strPfadUndDateiAngeboteSaison
        strPfadGanzjahr = g_strPfadTool & g_strPfadUndDateiAngeboteGanzjahr

        'nur den Ordner angeben
        strPfadSaison = strPfadSaison.Substring(0, strPfadSaison.LastIndexOf("\"c))
        strPfadGanzjahr = strPfadGanzjahr.Substring(0, strPfadGanzjahr.LastIndexOf("\"c))

        Select Case MessageBox.Show("Wollen Sie alle Angebote unwiederruflich löschen?", "Angebote löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case MsgBoxResult.Yes

                ' And runs both deletions even if the first fails; the menus are switched back to
                ' "create" only when both succeed.
                If LöscheAlleDatei(strPfadSaison) = True And LöscheAlleDatei(strPfadGanzjahr) = True Then

                    'Angebote anzeigen
                    smiAngeboteAnzeigen.Enabled = False
                    smiAngeboteLöschen.Enabled = False

                    smiAngeboteErstellen.Enabled = True


                End If

            Case MsgBoxResult.No

        End Select

        'Programm beenden
        MessageBox.Show("Das Programm wird beendet, bitte neu starten!", "Achtung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End

    End Sub

#Region "PDF funktionen"

    Private Sub cmdAngebotDrucken_Click(sender As Object, e As EventArgs)
        g_bolAngebotDrucken = True

        Dim strAngebot As String

        strAngebot = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot("Angebot"))
        Angebot_Lokal_Drucken(strAngebot)

    End Sub

#End Region

    Private Sub ChkManuelleAngebote_CheckedChanged(sender As Object, e As EventArgs) Handles ChkManuelleAngebote.CheckedChanged

        If ChkManuelleAngebote.Checked = True Then
            ' Manual mode forces expert view off and locks it, because manual offers are only
            ' shown as previews.
            chkExpertenAnsicht.Checked = False
            chkExpertenAnsicht.Enabled = False
            gbxKundendatenMain.Text = "Manuell erstellte Angebote"
            gbxKundendatenMain.ForeColor = Color.Red
        Else
            chkExpertenAnsicht.Enabled = True
            gbxKundendatenMain.Text = "Räder Mangel-Liste aus Einlagerung"
            gbxKundendatenMain.ForeColor = Color.Black
        End If

        'Daten filtern
        txtSucheName.Text = ""
        txtSucheVorname.Text = ""
        txtSucheFirma.Text = ""
        txtSucheKennzeichen.Text = ""

        ' The filter is cleared and reapplied, which rebinds the grid from the data set chosen by
        ' the checkbox.
        FilterKundenListe()
        dgvKundenMain.Select()
    End Sub

    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' gibt es manuelle Angebote??
        If File.Exists(Path.Combine(g_strPfadTool & g_strPfadUndDateiAngeboteManuelle)) = True Then
            ChkManuelleAngebote.Visible = True
        End If
    End Sub

    Private Sub CmdManuellesAngebot_Click(sender As Object, e As EventArgs) Handles CmdManuellesAngebot.Click
        frmManuellesAngebot.Show()
    End Sub
    Private Sub smiKundenReifenMengengerüstNachMarkenUndDimensionen_Click(sender As Object, e As EventArgs) Handles smiKundenReifenMengengerüstNachMarkenUndDimensionen.Click
        frmMengengerüst1.Show()
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        frmMengengerüst2.Show()
    End Sub
    Private Sub cmdAnzeigen_PDF_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub AngebotPerPDF_Anzeigen()
        'am 6.2.25 Funktion aus dem Menü entfernt und in cboAktionAngebot gelegt.

        Dim strDateiPfad As String = ""

        If ChkManuelleAngebote.Checked = False Then

            ' Same folder rule as the HTML view, but the PDF file itself is opened.
            strDateiPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot("Angebot"))

        Else
            'Angebot aus manuell erstellten Angeboten
            Dim strAngebot As String
            ' Manual mode needs a current row in the customer grid.
            strAngebot = dgvKundenMain.CurrentRow.Cells(21).Value.ToString()
            strDateiPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Manuell_" & DateTime.Now.ToString("yy") & "\" & strAngebot
        End If

        'Angebotsdatei als PDF anzeigen und zum Drucken freigeben


        PdfMitAcrobatAnzeigen(strDateiPfad)

    End Sub

    Private Sub AngebotDrucken()

        Dim strDateiPfad As String = ""

        If ChkManuelleAngebote.Checked = False Then

            ' Printing uses the same path rules as the PDF view.
            strDateiPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot("Angebot"))

        Else
            'Angebot aus manuell erstellten Angeboten
            Dim strAngebot As String
            strAngebot = dgvKundenMain.CurrentRow.Cells(21).Value.ToString()
            strDateiPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Manuell_" & DateTime.Now.ToString("yy") & "\" & strAngebot
        End If

        'Angebotsdatei drucken

        PdfDrucken(strDateiPfad)

    End Sub

    Private Sub cmdAktionAusführen_Click(sender As Object, e As EventArgs) Handles cmdAktionAusführen.Click

        ' The indices follow the entries from LadeAktionAngebote; with no entry selected (-1)
        ' nothing happens.
        Select Case cboAktionAngebot.SelectedIndex
            Case 0
                AngebotPerHTML_Anzeigen()
            Case 1
                AngebotPerPDF_Anzeigen()
            Case 2
                AngebotDrucken()
            Case 3
                AngebotVersenden()
        End Select
    End Sub
End Class
