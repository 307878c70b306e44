Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp
Imports System.Security

Partial Public Class frmAngebote
    Inherits Form


    ''' <summary>
    ''' Builds a DataView RowFilter from the search fields and combo boxes and binds a filtered copy
    ''' of the current mode's table to the customer grid. Empty text fields become LIKE '%' clauses,
    ''' which keep every row with a value; rows whose column is DBNull do not match. For example,
    ''' name "Mey" with the other fields empty gives: Dimension LIKE '%' AND Name LIKE '%Mey%' AND
    ''' Firma LIKE '%' AND Kennzeichen LIKE '%'.
    ''' </summary>
    Public Sub GetFilterAngebote()

        Dim dvAngeboteKundenReifen As DataView
        Dim strFilterAnzahlKundenangebote As String = cboSucheAnzahlAngebote.Text
        Dim strFilterStückZahlReifen As String = cboSucheStückZahlReifen.Text
        Dim strFilterEinzelAngebot As String = ""
        Dim strFilterName As String = txtSucheName.Text
        Dim strFilterFirma As String = txtSucheFirma.Text
        Dim strFilterKennzeichen As String = txtSucheKennzeichen.Text
        Dim strFilter As String = ""


        ' m_bolGanzjahr picks between the all-season and the seasonal dataset, and the same choice
        ' is made again in GetKundenAngebot and AngebotLöschen, so all three always work on the
        ' same table.
        If m_bolGanzjahr Then
            dvAngeboteKundenReifen = New DataView(g_dsAngeboteKundenReifenFürGanzjahr.Tables(0))
        Else
            dvAngeboteKundenReifen = New DataView(g_dsAngeboteKundenReifenFürSaison.Tables(0))
        End If

        gbxAngebote.Text = "Liste der Angebote"

        'Die DataGridView mit einem Leerstring zurücksetzen, sonst friert das Programm ein
        dgvKundenListe.DataSource = Nothing

        'Button mit Status für den Suchvorgang
        cmdFiltern.Text = "Bitte warten..."
        ' The red "please wait" look is set before the filter runs and reset at the end of the
        ' method.
        cmdFiltern.BackColor = Color.Firebrick
        cmdFiltern.ForeColor = Color.White

        ' Forces a repaint now, because the filtering below runs on the UI thread and the button
        ' change would otherwise not show until it finishes.
        Me.Refresh()


        '***************************** FILTER - Erstellung ************************************
        If strFilterName = "" Then
            strFilterName = " AND Name LIKE '%'"
        Else
            strFilterName = " AND Name LIKE '%" & strFilterName.Replace("'", "''") & "%'"
        End If

        If strFilterFirma = "" Then
            strFilterFirma = " AND Firma LIKE '%'"
        Else
            strFilterFirma = " AND Firma LIKE '%" & strFilterFirma.Replace("'", "''") & "%'"
        End If

        If strFilterKennzeichen = "" Then
            strFilterKennzeichen = " AND Kennzeichen LIKE '%'"
        Else
            strFilterKennzeichen = " AND Kennzeichen LIKE '%" & strFilterKennzeichen.Replace("'", "''") & "%'"
        End If

        ' The leading Dimension LIKE '%' gives every later clause a term to attach its " AND " to,
        ' so the pieces can always be concatenated without checking which ones are present.
        strFilter = "Dimension LIKE '%'" & strFilterName & strFilterFirma & strFilterKennzeichen      ' Filter für den DataView erstellen


        ' Filter anhand der Angeboteanzahl erstellen
        Try
            ' "x" means no restriction. Empty offer slots hold " - ", and the count is read from
            ' which slots are filled, assuming they fill in order: "2" means slot 2 is filled and
            ' slot 3 is empty.
            If strFilterAnzahlKundenangebote <> "x" Then
                If strFilterAnzahlKundenangebote = "0" Then
                    strFilterEinzelAngebot = " AND Einzelpreis1 LIKE ' - '"
                ElseIf strFilterAnzahlKundenangebote = "1" Then
                    strFilterEinzelAngebot = " AND Einzelpreis1 NOT LIKE ' - ' AND Einzelpreis2 LIKE ' - '"
                ElseIf strFilterAnzahlKundenangebote = "2" Then
                    strFilterEinzelAngebot = " AND Einzelpreis2 NOT LIKE ' - ' AND Einzelpreis3 LIKE ' - '"
                ElseIf strFilterAnzahlKundenangebote = "3" Then
                    strFilterEinzelAngebot = " AND Einzelpreis3 NOT LIKE ' - '"
                End If

                ' A value other than "x" or "0" to "3" leaves strFilterEinzelAngebot empty, so
                ' nothing is added.
                strFilter = strFilter & strFilterEinzelAngebot
            End If
        Catch ex As Exception

        End Try

        ' Filter anhand der Stückzahl der Reifen
        Try
            ' This reuses strFilterEinzelAngebot, so a value other than "x" or "1" to "4" appends
            ' the offer-count clause from above a second time, which does not change the result of
            ' the AND chain.
            If strFilterStückZahlReifen <> "x" Then
                If strFilterStückZahlReifen = "1" Then
                    strFilterEinzelAngebot = " AND Stück = 1"
                ElseIf strFilterStückZahlReifen = "2" Then
                    strFilterEinzelAngebot = " AND Stück= 2"
                ElseIf strFilterStückZahlReifen = "3" Then
                    strFilterEinzelAngebot = " AND Stück = 3"
                ElseIf strFilterStückZahlReifen = "4" Then
                    strFilterEinzelAngebot = " AND Stück = 4"
                End If

                strFilter = strFilter & strFilterEinzelAngebot
            End If
        Catch ex As Exception

        End Try

        ' Setting RowFilter is the point where the assembled expression is parsed and evaluated.
        dvAngeboteKundenReifen.RowFilter = strFilter

        With dgvKundenListe
            ' ToTable copies only the filtered rows into a new table, so grid row indexes are not
            ' row indexes of the source table; RowEnter therefore works from the ID in column 0.
            .DataSource = dvAngeboteKundenReifen.ToTable()        ' Nur die gefilterten Spalten anzeigen

            ' Autosizing first lets the visible columns below take their content width as a
            ' starting value.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            ' Überflüssige Spalten ausblenden
            For i As Integer = 0 To .Columns.Count - 1
                ' Hides columns 1, 2 and 6 and everything after 17, except column 22, which is
                ' kept for the Fill mode below. This needs at least 23 columns, or the indexes
                ' below throw.
                If (i > 17 Or i = 1 Or i = 2 Or i = 6) And i <> 22 Then
                    .Columns(i).Visible = False
                Else
                    ' Fixes each visible column at its autosized width plus one pixel and turns
                    ' off autosizing, so later rows do not resize it.
                    Dim breite As Integer = .Columns(i).Width
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Columns(i).Width = breite + 1
                End If
            Next

            ' These fixed widths then override the frozen widths for the listed columns.
            .Columns(3).Width = 55      'Reifenproduktion
            .Columns(4).Width = 55      'Prozesszeit
            .Columns(5).Width = 55      'Pause
            .Columns(8).Width = 65      'Einzelpreis
            .Columns(9).Width = 65      'Gesamt
            .Columns(10).Width = 75     'Montage
            .Columns(12).Width = 120     'Montage
            .Columns(14).Width = 40      'Seal
            .Columns(15).Width = 40      'ServOff
            .Columns(16).Width = 55     'Quelle
            .Columns(17).Width = 150     'Teilenr

            ' Column 22 takes up the remaining grid width.
            .Columns(22).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            If .RowCount = 0 Then
                gbxAngebote.Text = "Kein Datensatz gefunden"

            ElseIf .RowCount = 1 Then
                gbxAngebote.Text = "Ein Datensatz in List"
            Else
                gbxAngebote.Text = .RowCount & " Datensätze in Liste"
            End If
        End With

        cmdFiltern.Text = "Suche starten"
        cmdFiltern.BackColor = SystemColors.Control
        cmdFiltern.ForeColor = SystemColors.ControlText

    End Sub

    ''' <summary>
    ''' Loads the offer of the customer whose row was entered. Column 0 holds the ID, and ID minus
    ''' one is used as the row index in the unfiltered table, so this relies on the row at index n
    ''' having ID n+1. For example, ID 12 reads row 11.
    ''' </summary>
    Private Sub dgvAngebote_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvKundenListe.RowEnter
        If e.RowIndex < 0 Then Exit Sub 'Spaltentitel anklicken verhindern

        m_intKundenID = CInt(dgvKundenListe.Rows(e.RowIndex).Cells(0).Value) - 1

        GetKundenAngebot()

    End Sub

    ''' <summary>
    ''' Gives odd data rows a Honeydew background. Selected rows keep the system highlight.
    ''' </summary>
    Private Sub dgvAngebote_CellPainting(sender As Object,
                                     e As DataGridViewCellPaintingEventArgs) Handles dgvKundenListe.CellPainting
        ' Nur Datenzellen behandeln (keine Kopf-/Randbereiche)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        ' Nur ungerade Zeilen (Index 1, 3, 5, …)
        If (e.RowIndex And 1) = 0 Then Exit Sub
        ' Ausgewählte Zeilen weiterhin System-Selektion zeigen lassen
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then Exit Sub

        ' Hintergrund selbst zeichnen und alles andere normal zeichnen
        Dim parts = e.PaintParts And Not DataGridViewPaintParts.Background
        ' Only the background is drawn by hand. e.Paint then draws content, borders and so on with
        ' the Background flag masked out, and Handled = True stops the grid from painting the cell
        ' again over it.
        e.Graphics.FillRectangle(Brushes.Honeydew, e.CellBounds)
        e.Paint(e.CellBounds, parts)
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Resets the three offer buttons' colours, clears the text boxes directly inside the order and
    ''' offer group boxes, and empties the tyre search grid and its caption. Text boxes nested
    ''' deeper in those group boxes are not reached by OfType.
    ''' </summary>
    Private Sub FelderLeeren()

        cmdÄndern1.BackColor = SystemColors.Control
        cmdÄndern2.BackColor = SystemColors.Control
        cmdÄndern3.BackColor = SystemColors.Control
        cmdÄndern1.ForeColor = SystemColors.ControlText
        cmdÄndern2.ForeColor = SystemColors.ControlText
        cmdÄndern3.ForeColor = SystemColors.ControlText

        For Each txt As TextBox In gbxReifenBestellen.Controls.OfType(Of TextBox)()
            txt.Clear()
        Next

        For Each txt As TextBox In gbxReifenAngebote.Controls.OfType(Of TextBox)()
            txt.Clear()
        Next

        gbxReifenSuchen.Text = ""

        dgvReifenSuche.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' m_intKundenID must be set first; it is used directly as the row index in the table of the
    ''' current mode.
    ''' </summary>
    Private Sub GetKundenAngebot()
        ' Füllt das Formular mit den entsprechenden Kundendaten

        FelderLeeren()

        If m_bolGanzjahr Then
            m_drKundenAngebot = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKundenID)    ' Grid Zeile mit dem aktivierten Kunden auswählen
        Else
            m_drKundenAngebot = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(m_intKundenID)
        End If

        ' Convert.ToSByte accepts only -128 to 127, so Stück must hold a value in that range. The
        ' menu item to change the tyre count is enabled only in seasonal mode with fewer than 4
        ' tyres.
        If Convert.ToSByte(m_drKundenAngebot("Stück")) < 4 And m_bolGanzjahr = False Then
            smiAngebotReifenanzahlÄndern.Enabled = True
        Else
            smiAngebotReifenanzahlÄndern.Enabled = False
        End If

        ' Matchcode aus nur aus Grösse und Dimension zusammensetzen
        Dim strKundenReifengröße As String = CStr(m_drKundenAngebot("Dimension"))

        strKundenReifengröße = ZeichenEnfernen(strKundenReifengröße, " ")
        strKundenReifengröße = ZeichenEnfernen(strKundenReifengröße, "R")
        strKundenReifengröße = ZeichenEnfernen(strKundenReifengröße, "/")

        ' Substring(0, 7) throws if the reduced size string has fewer than 7 characters.
        strKundenReifengröße = strKundenReifengröße.Substring(0, 7)

        ' The matchcode is the first character of g_strSaison, then the 7 characters above, then
        ' the last character of the raw Dimension. For example, season "S", reduced "2055516" and
        ' Dimension ending in "V" give "S2055516V". g_strSaison must not be empty.
        txtMatchcode.Text = g_strSaison.Substring(0, 1) & strKundenReifengröße & CStr(m_drKundenAngebot("Dimension")).Substring(CStr(m_drKundenAngebot("Dimension")).Length - 1)

        Dim strKennzeichen As String

        ' CStr on DBNull throws InvalidCastException. It is caught here, so
        ' g_strReifengröße_Kundenreifen keeps its previous value when Größe is empty.
        Try
            g_strReifengröße_Kundenreifen = CStr(m_drKundenAngebot("Größe"))
        Catch ex As Exception

        End Try

        ' Text für die Schaltfläche DS löschen oder erstellen
        If CStr(m_drKundenAngebot("Nummer1")) = " - " Then
            cmdÄndern1.Text = "erstellen"
        Else
            cmdÄndern1.Text = "löschen"
        End If

        If CStr(m_drKundenAngebot("Nummer2")) = " - " Then
            cmdÄndern2.Text = "erstellen"
        Else
            cmdÄndern2.Text = "löschen"
        End If

        If CStr(m_drKundenAngebot("Nummer3")) = " - " Then
            cmdÄndern3.Text = "erstellen"
        Else
            cmdÄndern3.Text = "löschen"
        End If

        ' These CStr calls are not guarded, so every offer column read here must hold a value;
        ' AngebotLöschen writes " - " rather than DBNull for that reason.
        txtAnNummer1.Text = CStr(m_drKundenAngebot("Nummer1"))
        txtAnNummer2.Text = CStr(m_drKundenAngebot("Nummer2"))
        txtAnNummer3.Text = CStr(m_drKundenAngebot("Nummer3"))
        txtAnFabrikat1.Text = CStr(m_drKundenAngebot("Fabrikat1"))
        txtAnFabrikat2.Text = CStr(m_drKundenAngebot("Fabrikat2"))
        txtAnFabrikat3.Text = CStr(m_drKundenAngebot("Fabrikat3"))
        txtAnProfil1.Text = CStr(m_drKundenAngebot("Profil1"))
        txtAnProfil2.Text = CStr(m_drKundenAngebot("Profil2"))
        txtAnProfil3.Text = CStr(m_drKundenAngebot("Profil3"))
        txtAnDimension1.Text = CStr(m_drKundenAngebot("Dimension1"))
        txtAnDimension2.Text = CStr(m_drKundenAngebot("Dimension2"))
        txtAnDimension3.Text = CStr(m_drKundenAngebot("Dimension3"))
        txtAnEinzelpreis1.Text = CStr(m_drKundenAngebot("Einzelpreis1"))
        txtAnEinzelpreis2.Text = CStr(m_drKundenAngebot("Einzelpreis2"))
        txtAnEinzelpreis3.Text = CStr(m_drKundenAngebot("Einzelpreis3"))
        txtAnAnzahl1.Text = CStr(m_drKundenAngebot("Anzahl1"))
        txtAnAnzahl2.Text = CStr(m_drKundenAngebot("Anzahl2"))
        txtAnAnzahl3.Text = CStr(m_drKundenAngebot("Anzahl3"))
        txtAnGesamt1.Text = CStr(m_drKundenAngebot("Gesamt1"))
        txtAnGesamt2.Text = CStr(m_drKundenAngebot("Gesamt2"))
        txtAnGesamt3.Text = CStr(m_drKundenAngebot("Gesamt3"))
        txtAnMontage1.Text = CStr(m_drKundenAngebot("Montage1"))
        txtAnMontage2.Text = CStr(m_drKundenAngebot("Montage2"))
        txtAnMontage3.Text = CStr(m_drKundenAngebot("Montage3"))
        txtAnSumme1.Text = CStr(m_drKundenAngebot("Summe1"))
        txtAnSumme2.Text = CStr(m_drKundenAngebot("Summe2"))
        txtAnSumme3.Text = CStr(m_drKundenAngebot("Summe3"))
        txtAnMwSt1.Text = CStr(m_drKundenAngebot("MwSt1"))
        txtAnMwSt2.Text = CStr(m_drKundenAngebot("MwSt2"))
        txtAnMwSt3.Text = CStr(m_drKundenAngebot("MwSt3"))
        txtAnEndbetrag1.Text = CStr(m_drKundenAngebot("Endbetrag1"))
        txtAnEndbetrag2.Text = CStr(m_drKundenAngebot("Endbetrag2"))
        txtAnEndbetrag3.Text = CStr(m_drKundenAngebot("Endbetrag3"))
        txtAnSeal1.Text = CStr(m_drKundenAngebot("Seal1"))
        txtAnSeal2.Text = CStr(m_drKundenAngebot("Seal2"))
        txtAnSeal3.Text = CStr(m_drKundenAngebot("Seal3"))
        txtAnServOff1.Text = CStr(m_drKundenAngebot("ServOff1"))
        txtAnServOff2.Text = CStr(m_drKundenAngebot("ServOff2"))
        txtAnServOff3.Text = CStr(m_drKundenAngebot("ServOff3"))
        txtAnQuelle1.Text = CStr(m_drKundenAngebot("Quelle1"))
        txtAnQuelle2.Text = CStr(m_drKundenAngebot("Quelle2"))
        txtAnQuelle3.Text = CStr(m_drKundenAngebot("Quelle3"))
        txtAnTeilenummer1.Text = CStr(m_drKundenAngebot("Teilenummer1"))
        txtAnTeilenummer2.Text = CStr(m_drKundenAngebot("Teilenummer2"))
        txtAnTeilenummer3.Text = CStr(m_drKundenAngebot("Teilenummer3"))

        SetKundenReifen(False)

        strKennzeichen = CStr(m_drKundenAngebot("Kennzeichen"))

        KontextMenuAngebotSteuern()

    End Sub

    ''' <summary>
    ''' Clears the detail fields first so nothing from the previously selected customer stays
    ''' visible next to the new list.
    ''' </summary>
    Private Sub cmdFiltern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFiltern.Click

        FelderLeeren()

        GetFilterAngebote()

    End Sub

    ''' <summary>
    ''' Fills the status bar labels. The customer count comes from g_dsMangelKundenReifen, while all
    ''' offer counts come from the seasonal table through GetAnzahlAngebote.
    ''' </summary>
    Private Sub StatusAusgeben()

        Dim intGesamtsumme As Integer = 0

        lblTssAnzahlKunden_DS.Text = g_dsMangelKundenReifen.Tables(0).Rows.Count & " Kunden-Datensätze  "

        ' If any row has no offer, the user is warned, the offer-count filter is set to "0" and
        ' the list is re-filtered, so those rows are shown at once.
        If GetAnzahlAngebote("Einzelpreis1 LIKE ' - '") <> 0 Then
            MsgBox("Bitte prüfen Sie die Reifen-Angebote mit der Anzahl Angebote = 0!", MsgBoxStyle.Exclamation, "Reifen-Angebote prüfen")
            cboSucheAnzahlAngebote.Text = "0"
            cboSucheAnzahlAngebote.ForeColor = Color.OrangeRed
            GetFilterAngebote()
            With lblTssAnzahlKundenDS_ohne_Angebot
                .ForeColor = Color.Red
                .Font = New Font(.Font.FontFamily, .Font.Size, FontStyle.Bold)
            End With
        End If

        ' Each count is fetched again for the label text; the test for 1 picks the singular
        ' wording.
        If GetAnzahlAngebote("Einzelpreis1 LIKE ' - '") = 1 Then
            lblTssAnzahlKundenDS_ohne_Angebot.Text = GetAnzahlAngebote("Einzelpreis1 LIKE ' - '") & " Datensatz ohne Angebot  "
        Else
            lblTssAnzahlKundenDS_ohne_Angebot.Text = GetAnzahlAngebote("Einzelpreis1 LIKE ' - '") & " Datensätze ohne Angebot  "
        End If

        If GetAnzahlAngebote("Einzelpreis1 NOT LIKE ' - ' AND Einzelpreis2 LIKE ' - '") = 1 Then
            lblTssAnzahlKundenDS_ein_Angebot.Text = GetAnzahlAngebote("Einzelpreis1 NOT LIKE ' - ' AND Einzelpreis2 LIKE ' - '") & " Datensatz mit nur einem Angebot  "
        Else
            lblTssAnzahlKundenDS_ein_Angebot.Text = GetAnzahlAngebote("Einzelpreis1 NOT LIKE ' - ' AND Einzelpreis2 LIKE ' - '") & " Datensätze mit nur einem Angebot  "
        End If

        If GetAnzahlAngebote("Einzelpreis2 NOT LIKE ' - ' AND Einzelpreis3 LIKE ' - '") = 1 Then
            lblTssAnzahlKundenDS_zwei_Angebote.Text = GetAnzahlAngebote("Einzelpreis2 NOT LIKE ' - ' AND Einzelpreis3 LIKE ' - '") & " Datensatz mit nur zwei Angeboten  "
        Else
            lblTssAnzahlKundenDS_zwei_Angebote.Text = GetAnzahlAngebote("Einzelpreis2 NOT LIKE ' - ' AND Einzelpreis3 LIKE ' - '") & " Datensätze mit nur zwei Angeboten  "
        End If

        lblTssAnzahlKundenDS_drei_Angebote.Text = GetAnzahlAngebote("Einzelpreis3 NOT LIKE ' - '") & " Datensätze mit drei Angeboten  "

        ' The total is weighted by offers per row. For example, 5 rows with one offer, 3 with two
        ' and 2 with three give 5 + 3*2 + 2*3 = 17.
        intGesamtsumme = intGesamtsumme + GetAnzahlAngebote("Einzelpreis1 NOT LIKE ' - 'AND Einzelpreis2 LIKE ' - '")
        intGesamtsumme = intGesamtsumme + GetAnzahlAngebote("Einzelpreis2 NOT LIKE ' - 'AND Einzelpreis3 LIKE ' - '") * 2
        intGesamtsumme = intGesamtsumme + GetAnzahlAngebote("Einzelpreis3 NOT LIKE ' - '") * 3

        lblTssAnzahlKundenDS_Summe_Angebote.Text = intGesamtsumme & " Angebote insgesamt"
    End Sub

    ''' <summary>
    ''' Counts the rows of the seasonal table that match strFilter, using a new DataView on each
    ''' call. The sort order does not change the count.
    ''' </summary>
    Private Function GetAnzahlAngebote(strFilter As String) As Integer
        Dim dvAngebote As DataView = New DataView(g_dsAngeboteKundenReifenFürSaison.Tables(0))
        dvAngebote.Sort = "ID ASC"

        dvAngebote.RowFilter = strFilter

        Return dvAngebote.Count

    End Function

    ''' <summary>
    ''' The three handlers open the Link column of their slot for the currently loaded customer row.
    ''' </summary>
    Private Sub cmdBestellen1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnzeigen1.Click

        ZumReifenHändler(CStr(m_drKundenAngebot("Link1")))

    End Sub

    Private Sub cmdBestellen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnzeigen2.Click

        ZumReifenHändler(CStr(m_drKundenAngebot("Link2")))

    End Sub

    Private Sub cmdBestellen3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnzeigen3.Click

        ZumReifenHändler(CStr(m_drKundenAngebot("Link3")))

    End Sub


    ''' <summary>
    ''' Process.Start with a URL string hands it to the shell on .NET Framework, which opens it in
    ''' the default browser.
    ''' </summary>
    Private Sub ZumReifenHändler(strURL As String)
        '*****************************************************************************************************************************
        '   Springt auf die Internetseite des Reifenhändlers
        '*****************************************************************************************************************************

        Process.Start(strURL)   ' Sprng auf die Internetseite des Reifenhändlers

    End Sub

    ''' <summary>
    ''' WriteXml replaces the file at the joined path with the full dataset of the current mode.
    ''' g_strPfadTool must already end in a separator if the file part does not start with one.
    ''' </summary>
    Public Sub ÄnderungenSpeichern()

        If m_bolGanzjahr Then
            Try
                g_dsAngeboteKundenReifenFürGanzjahr.WriteXml(g_strPfadTool & g_strPfadUndDateiAngeboteGanzjahr)
            Catch ex As Exception
                MsgBox("Der Export ist nicht möglich, da die Datei von einem anderer Programm verwendet wird.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Achtung")
            End Try
        Else
            ' In seasonal mode, StatusAusgeben runs before the write, so a warning box and a
            ' re-filter can appear first. An exception from it lands in the same Catch, shows the
            ' same message, and the file is not written.
            Try
                StatusAusgeben()
                g_dsAngeboteKundenReifenFürSaison.WriteXml(g_strPfadTool & g_strPfadUndDateiAngeboteSaison)
            Catch ex As Exception
                MsgBox("Der Export ist nicht möglich, da die Datei von einem anderer Programm verwendet wird.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Achtung")
            End Try
        End If

    End Sub

    Private Sub cmdÄndern1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdÄndern1.Click

        SetNeueReifenAuswahl(1, cmdÄndern1.Text, cmdÄndern1)

    End Sub

    Private Sub cmdÄndern2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdÄndern2.Click

        SetNeueReifenAuswahl(2, cmdÄndern2.Text, cmdÄndern2)

    End Sub

    Private Sub cmdÄndern3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdÄndern3.Click

        SetNeueReifenAuswahl(3, cmdÄndern3.Text, cmdÄndern3)

    End Sub

    ''' <summary>
    ''' Branches on the button caption set in GetKundenAngebot. "erstellen" fills the slot from the
    ''' tyre chosen in g_intIdReifenListe; "löschen" blanks the slot. Both paths then save and
    ''' reload the customer, so the captions and fields match the row again.
    ''' </summary>
    Private Sub SetNeueReifenAuswahl(intAngebotsNummer As Integer, strSchalterBeschriftung As String, strSchalterName As Control)

        ' Neue Kundenreifen zum Angebot hinzufügen
        If strSchalterBeschriftung = "erstellen" Then
            ' A value of 0 means no tyre has been selected, and nothing is created.
            If g_intIdReifenListe <> 0 Then

                If m_bolGanzjahr Then
                    GetAngebotAusReifenDatenFürGanzjahr(m_intKundenID, g_intIdReifenListe, intAngebotsNummer)
                Else
                    GetAngebotAusReifenDatenFürSaison(m_intKundenID, g_intIdReifenListe, intAngebotsNummer)
                End If

            End If

            ' Reset after every "erstellen" click, so a chosen tyre is used for one slot only.
            g_intIdReifenListe = 0

            ' Kundenangebot löschen
        ElseIf strSchalterBeschriftung = "löschen" Then
            AngebotLöschen(intAngebotsNummer)
            strSchalterName.BackColor = SystemColors.Control
            strSchalterName.ForeColor = SystemColors.ControlText
        End If

        ÄnderungenSpeichern()

        GetKundenAngebot()

    End Sub

    ''' <summary>
    ''' Writes " - " into all 16 columns of one slot in the current customer's row. This is the
    ''' empty marker that the filters, the status counts and the button captions test for. The
    ''' change stays in memory until ÄnderungenSpeichern writes the dataset. intAngebotsNummer is
    ''' not changed, although it is passed ByRef.
    ''' </summary>
    Public Sub AngebotLöschen(ByRef intAngebotsNummer As Integer)
        Dim drKundenAngebote As DataRow

        If m_bolGanzjahr Then
            ' The row index is m_intKundenID, the same index GetKundenAngebot used to load the
            ' row.
            drKundenAngebote = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKundenID)    ' Grid Zeile mit dem aktivierten Kunden auswählen

            With drKundenAngebote
                .Item("Nummer" & intAngebotsNummer) = " - "
                .Item("Fabrikat" & intAngebotsNummer) = " - "
                .Item("Profil" & intAngebotsNummer) = " - "
                .Item("Dimension" & intAngebotsNummer) = " - "
                .Item("Seal" & intAngebotsNummer) = " - "
                .Item("ServOff" & intAngebotsNummer) = " - "
                .Item("Quelle" & intAngebotsNummer) = " - "
                .Item("Link" & intAngebotsNummer) = " - "
                .Item("Anzahl" & intAngebotsNummer) = " - "
                .Item("Einzelpreis" & intAngebotsNummer) = " - "
                .Item("Gesamt" & intAngebotsNummer) = " - "
                .Item("Montage" & intAngebotsNummer) = " - "
                .Item("Summe" & intAngebotsNummer) = " - "
                .Item("MwSt" & intAngebotsNummer) = " - "
                .Item("Endbetrag" & intAngebotsNummer) = " - "
                .Item("Teilenummer" & intAngebotsNummer) = " - "
            End With

        Else
            drKundenAngebote = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(m_intKundenID)    ' Grid Zeile mit dem aktivierten Kunden auswählen

            With drKundenAngebote
                ' The same 16 columns as in the all-season branch, so both tables keep the same
                ' empty-slot marker.
                .Item("Nummer" & intAngebotsNummer) = " - "
                .Item("Fabrikat" & intAngebotsNummer) = " - "
                .Item("Profil" & intAngebotsNummer) = " - "
                .Item("Dimension" & intAngebotsNummer) = " - "
                .Item("Seal" & intAngebotsNummer) = " - "
                .Item("ServOff" & intAngebotsNummer) = " - "
                .Item("Quelle" & intAngebotsNummer) = " - "
                .Item("Link" & intAngebotsNummer) = " - "
                .Item("Anzahl" & intAngebotsNummer) = " - "
                .Item("Einzelpreis" & intAngebotsNummer) = " - "
                .Item("Gesamt" & intAngebotsNummer) = " - "
                .Item("Montage" & intAngebotsNummer) = " - "
                .Item("Summe" & intAngebotsNummer) = " - "
                .Item("MwSt" & intAngebotsNummer) = " - "
                .Item("Endbetrag" & intAngebotsNummer) = " - "
                .Item("Teilenummer" & intAngebotsNummer) = " - "
            End With

        End If

    End Sub

End Class
