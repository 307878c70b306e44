Public Class frmReifen
    ''' <summary>
    ''' Holds the grid's right-click menu; it is built once on load, so adding its item again would
    ''' show a duplicate entry.
    ''' </summary>
    Private m_contextMenuReifenDGV As New ContextMenuStrip

    ''' <summary>
    ''' The order matters: the season label is set first, then ComboBoxenFüllen reads
    ''' optSaison.Checked, which the designer starts as True, so the first fill always uses the
    ''' seasonal list, and the context menu is wired last.
    ''' </summary>
    Private Sub frmReifen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Anzeige "Saison" an g_strSaison anpassen

        optSaison.Text = g_strSaison & "-Reifen"
        'Füllen der Combos ausserhalb des Konstruktors/Load-Events
        ComboBoxenFüllen()

        'Ruft das Kontext-Menu auf 
        Erstelle_Kontextmenu_Reifen()

    End Sub

    ''' <summary>
    ''' Must run only once per form, because each call adds another menu item and another
    ''' CellMouseDown handler to the grid.
    ''' </summary>
    Private Sub Erstelle_Kontextmenu_Reifen()
        ' Kontextmenüeinträge hinzufügen
        m_contextMenuReifenDGV.Items.Add("Energylabel anzeigen", Nothing, Sub(sender, e) Me.Energylabel_anzeigen_Click(sender, e))

        ' Rechtsklick-Event hinzufügen
        With Me.dgvReifen
            ' Any right mouse-down on a cell, header cells included, opens the menu at the screen
            ' cursor. A right-click alone does not move the current row, so the menu acts on
            ' whatever row RowEnter recorded last.
            AddHandler .CellMouseDown, Sub(s, ev)
                                           If ev.Button = MouseButtons.Right Then
                                               m_contextMenuReifenDGV.Show(Cursor.Position)
                                           End If
                                       End Sub
        End With
    End Sub
    ''' <summary>
    ''' Finds the record whose ID RowEnter stored in g_intIdReifenListe, reads its "Link" column and
    ''' hands it to Process.Start. Under .NET Framework this goes through the shell, so a URL opens
    ''' in the default browser.
    ''' </summary>
    Private Sub Energylabel_anzeigen_Click(sender As Object, e As EventArgs)
        Dim row As DataRow
        Dim r As Integer
        ' DataView.Find returns -1 when no row has that key; Rows(-1) then throws inside the Try
        ' and only a console message results.
        If optSaison.Checked = True Then
            r = g_dvFindeReifenDatensatzAus_Saison.Find(g_intIdReifenListe)
        Else
            r = g_dvFindeReifenDatensatzAus_Ganzjahr.Find(g_intIdReifenListe)
        End If
        Try
            If optSaison.Checked = True Then
                row = g_dsReifenListe_Saison.Tables(0).Rows(r)
            Else
                row = g_dsReifenListe_Ganzjahr.Tables(0).Rows(r)
            End If
            Dim strLink As String = row("Link").ToString
            Process.Start(strLink)
        Catch ex As Exception
            ' Fehlerbehandlung, falls die URL ungültig ist
            Console.WriteLine("Fehler beim Öffnen der URL: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the five filter lists from whichever list optSaison selects. Each list is a
    ''' one-column DataTable seeded with "- Alle -" and then given every distinct value from the
    ''' source rows. Each list is then sorted through a DataView and bound to its ComboBox.
    ''' </summary>
    Private Sub ComboBoxenFüllen()
        'Füllt die "übergebenen" ComboBoxen mit entsprechenden Daten

        Dim dtFab As New DataTable
        Dim drFab As DataRow
        Dim strFab As String = "Fabrikat"
        Dim strFabAlle As String = "- Alle -"
        Dim dtProfil As New DataTable
        Dim drProfil As DataRow
        Dim strProfil As String = "Profil"
        Dim strProfilAlle As String = "- Alle -"
        Dim dtSpeed As New DataTable
        Dim drSpeed As DataRow
        Dim strSpeed As String = "SP"
        Dim strSpeedAlle As String = "- Alle -"
        Dim dtLastIndex As New DataTable
        Dim drLastIndex As DataRow
        Dim strLastIndex As String = "LD"
        Dim strLastIndexAlle As String = "- Alle -"
        Dim dtDatenquelle As New DataTable
        Dim drDatenquelle As DataRow
        Dim strDatenquelle As String = "Quelle"
        Dim strDatenquelleAlle As String = "- Alle -"
        'DataTables
        dtFab.Columns.Add(strFab, Type.GetType("System.String"))
        ' Each table's first row is the "- Alle -" entry, which cmdStartReifenSuche_Click turns
        ' into the wildcard "%".
        drFab = dtFab.NewRow
        drFab.Item(strFab) = strFabAlle
        dtFab.Rows.Add(drFab)
        dtProfil.Columns.Add(strProfil, Type.GetType("System.String"))
        drProfil = dtProfil.NewRow
        drProfil.Item(strProfil) = strProfilAlle
        dtProfil.Rows.Add(drProfil)
        dtSpeed.Columns.Add(strSpeed, Type.GetType("System.String"))
        drSpeed = dtSpeed.NewRow
        drSpeed.Item(strSpeed) = strSpeedAlle
        dtSpeed.Rows.Add(drSpeed)
        dtLastIndex.Columns.Add(strLastIndex, Type.GetType("System.String"))
        drLastIndex = dtLastIndex.NewRow
        drLastIndex.Item(strLastIndex) = strLastIndexAlle
        dtLastIndex.Rows.Add(drLastIndex)
        dtDatenquelle.Columns.Add(strDatenquelle, Type.GetType("System.String"))
        drDatenquelle = dtDatenquelle.NewRow
        drDatenquelle.Item(strDatenquelle) = strDatenquelleAlle
        dtDatenquelle.Rows.Add(drDatenquelle)


        ' The freshly created DataSet is only a placeholder; it is replaced right away by one of
        ' the two global lists.
        Dim ds As DataSet = New DataSet
        If optSaison.Checked = True Then
            ds = g_dsReifenListe_Saison
        Else
            ds = g_dsReifenListe_Ganzjahr
        End If

        ' The *Alle variables are reused here as holders for the current row's value; they no
        ' longer contain "- Alle -".
        For Each r As DataRow In ds.Tables(0).Rows
            'Fabrikat
            strFabAlle = DirectCast(r.Item(strFab), String)
            ' hier wird geprüft, ob das Fabrikat evtl. bereits in der Liste vorhanden ist
            Dim idx As Dictionary(Of String, DataRow) = BuildIndex(dtFab, 0) ' 0 -> Spalte 1
            ' und hier, ob der Wert bereits im Dictionary ist
            Dim existing As DataRow = Nothing
            ' BuildIndex is called again for each source row, so the lookup includes values added
            ' on earlier passes. With brands A, B, A, the third row finds A and adds nothing.
            ' Unlike the other fields, an empty brand is not filtered out.
            If Not idx.TryGetValue(strFabAlle, existing) Then
                ' Wert ist noch nicht vorhanden!
                drFab = dtFab.NewRow
                drFab.Item(strFab) = strFabAlle
                dtFab.Rows.Add(drFab)
            End If


            'Profil
            Try
                ' Profil is the only field read inside a Try. A row whose Profil cannot be cast to
                ' String, such as DBNull, is skipped silently instead of ending the whole fill.
                strProfilAlle = DirectCast(r.Item(strProfil), String)
                If strProfilAlle <> "" Then
                    ' hier wird geprüft, ob sich der Profil evtl. bereits in der Liste vorhanden ist
                    Dim idx1 As Dictionary(Of String, DataRow) = BuildIndex(dtProfil, 0)
                    Dim existing1 As DataRow = Nothing
                    If Not idx1.TryGetValue(strProfilAlle, existing1) Then
                        ' Wert ist noch nicht vorhanden!
                        drProfil = dtProfil.NewRow
                        drProfil.Item(strProfil) = strProfilAlle
                        dtProfil.Rows.Add(drProfil)
                    End If
                End If
            Catch ex As Exception
            End Try


            'SpeedIndex
            strSpeedAlle = DirectCast(r.Item(strSpeed), String)
            ' Empty speed, load and source values are left out, so no blank choice appears in
            ' those lists.
            If strSpeedAlle <> "" Then
                ' hier wird geprüft, ob der SI evtl. bereits in der Liste vorhanden ist
                Dim idx2 As Dictionary(Of String, DataRow) = BuildIndex(dtSpeed, 0)
                Dim existing2 As DataRow = Nothing
                If Not idx2.TryGetValue(strSpeedAlle, existing2) Then
                    ' Wert ist noch nicht vorhanden!
                    drSpeed = dtSpeed.NewRow
                    drSpeed.Item(strSpeed) = strSpeedAlle
                    dtSpeed.Rows.Add(drSpeed)
                End If
            End If

            'LastIndex
            strLastIndexAlle = DirectCast(r.Item(strLastIndex), String)
            If strLastIndexAlle <> "" Then
                ' hier wird geprüft, ob der LI evtl. bereits in der Liste vorhanden ist
                Dim idx3 As Dictionary(Of String, DataRow) = BuildIndex(dtLastIndex, 0)
                Dim existing3 As DataRow = Nothing
                If Not idx3.TryGetValue(strLastIndexAlle, existing3) Then
                    ' Wert ist noch nicht vorhanden!
                    drLastIndex = dtLastIndex.NewRow
                    drLastIndex.Item(strLastIndex) = strLastIndexAlle
                    dtLastIndex.Rows.Add(drLastIndex)
                End If
            End If

            'Datenquelle
            strDatenquelleAlle = DirectCast(r.Item(strDatenquelle), String)
            If strDatenquelleAlle <> "" Then
                ' hier wird geprüft, ob der Datenquelle evtl. bereits in der Liste vorhanden ist
                Dim idx4 As Dictionary(Of String, DataRow) = BuildIndex(dtDatenquelle, 0)
                Dim existing4 As DataRow = Nothing
                If Not idx4.TryGetValue(strDatenquelleAlle, existing4) Then
                    ' Wert ist noch nicht vorhanden!
                    drDatenquelle = dtDatenquelle.NewRow
                    drDatenquelle.Item(strDatenquelle) = strDatenquelleAlle
                    dtDatenquelle.Rows.Add(drDatenquelle)
                End If
            End If
        Next

        'Jetzt die Combos abfüllen und sortieren in aufsteigender Reihenfolge

        'Fabrikat
        Dim dt As DataTable
        Dim dv As DataView
        ' ToTable copies the rows in sorted order, so the bound list keeps that order.
        dv = New DataView(dtFab)
        dv.Sort = "Fabrikat"
        dt = dv.ToTable
        With Me.cboFabrikat
            .DataSource = dt
            .ValueMember = strFab
        End With

        'Profil
        dv = New DataView(dtProfil)
        dv.Sort = "Profil"
        dt = dv.ToTable
        With Me.cboProfil
            .DataSource = dt
            .ValueMember = strProfil
        End With

        'SpeedIndex
        dv = New DataView(dtSpeed)
        dv.Sort = "SP"
        dt = dv.ToTable
        With Me.cboSpeedIndex
            .DataSource = dt
            .ValueMember = strSpeed
        End With

        'LastIndex
        dv = New DataView(dtLastIndex)
        dv.Sort = "LD"
        dt = dv.ToTable
        With Me.cboLastIndex
            .DataSource = dt
            .ValueMember = strLastIndex
        End With

        'Datenquelle
        dv = New DataView(dtDatenquelle)
        dv.Sort = "Quelle"
        dt = dv.ToTable
        With Me.cboDatenquelle
            .DataSource = dt
            .ValueMember = strDatenquelle
        End With


    End Sub

    Private Sub dgvReifen_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvReifen.CellPainting
        'Durch dieses Event wird jeder Datensatz in der Tabelle unterschiedlich eingefärbt, aber
        'nicht der selektierte.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        ' Nur ungerade Zeilen einfärben
        If (e.RowIndex And 1) = 0 Then Exit Sub
        ' Wenn die Zeile selektiert ist, lassen wir die Default-Darstellung gewinnen
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then Exit Sub
        ' Hintergrund selbst zeichnen — aber ohne Background-Bit:
        '    wir nehmen die vorgegebenen PaintParts und entfernen `Background`
        Dim parts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background
        '    1. Hintergrund füllen
        e.Graphics.FillRectangle(Brushes.AliceBlue, e.CellBounds)
        '    2. Rest nativ zeichnen (ohne neuen Hintergrund)
        e.Paint(e.CellBounds, parts)
        ' markieren, dass das Event vollständig behandelt wurde
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Builds a DataView.RowFilter from every filter control, applies it to the selected list,
    ''' binds a snapshot copy to the grid, fixes column widths and hides some columns, then writes
    ''' the hit count into the group box caption.
    ''' </summary>
    Private Sub cmdStartReifenSuche_Click(sender As Object, e As EventArgs) Handles cmdStartReifenSuche.Click

        Dim dv As DataView
        Dim strFab As String = cboFabrikat.Text
        Dim strProfil As String = cboProfil.Text
        Dim strSI As String = cboSpeedIndex.Text
        Dim strLI As String = cboLastIndex.Text
        Dim strQuelle As String = cboDatenquelle.Text
        Dim strMatchCode As String = txtMatchCode.Text
        Dim strKennzeichen As String = txtKennzeichen.Text

        'Löscht die Gridview-Liste und schreibt der Kopfzeile "0 Datensätze"
        gbxReifen.Text = "0 Datensätze"
        ' Clears the grid before the new search runs.
        dgvReifen.DataSource = Nothing

        'Passt die Beschreibung des Buttons an und schreibt ihn in roter Farbe, 
        '=> damit der User während der vorhandenen Suchzeit nicht dauernd auf den Button 
        '   drückt und damit das Programm scheinbar blockiert
        cmdStartReifenSuche.Text = "Bitte warten..."
        cmdStartReifenSuche.BackColor = System.Drawing.Color.Red
        ' Forces an immediate repaint so the red "Bitte warten..." button shows before the
        ' filtering blocks the UI thread.
        Me.Refresh()

        If optSaison.Checked = True Then
            dv = New DataView(g_dsReifenListe_Saison.Tables(0))
        Else
            dv = New DataView(g_dsReifenListe_Ganzjahr.Tables(0))
        End If
        dv.Sort = "Fabrikat"


        ' "- Alle -" becomes "%", which LIKE matches against any non-null value, so that field
        ' stops narrowing the result.
        If strFab = "- Alle -" Then
            strFab = "%"
        End If
        If strProfil = "- Alle -" Then
            strProfil = "%"
        End If
        If strSI = "- Alle -" Then
            strSI = "%"
        End If
        If strLI = "- Alle -" Then
            strLI = "%"
        End If
        If strQuelle = "- Alle -" Then
            strQuelle = "%"
        End If

        ' Hochkommas in den Filterwerten maskieren
        strFab = Replace(strFab, "'", "''")
        strProfil = Replace(strProfil, "'", "''")
        strSI = Replace(strSI, "'", "''")
        strLI = Replace(strLI, "'", "''")
        strQuelle = Replace(strQuelle, "'", "''")
        strMatchCode = Replace(strMatchCode, "'", "''")

        ' The filter deliberately ends with an open MatchCode literal; the closing quote comes
        ' from the Dimension or Kennzeichen suffix below. With match code 205 the text becomes
        ' "MatchCode LIKE'205%' AND ...", a prefix match, and an empty match code becomes '%',
        ' which matches everything.
        Dim strFilter As String = "Fabrikat LIKE '" & strFab & "'" &
        " AND Profil LIKE'" & strProfil & "'" &
        " AND SP LIKE'" & strSI & "'" &
        " AND LD LIKE'" & strLI & "'" &
        " AND Quelle LIKE'" & strQuelle & "'" &
        " AND MatchCode LIKE'" & strMatchCode & "%"

        ' Überprüfen, ob die Eingabe wie ein verkürztes/vollständiges Kennzeichen oder eine Dimension aussieht
        If GetDimensionFormat(strKennzeichen) = True Then
            ' For the dimension format, the text is matched as a whole pattern on Dimension.
            ' Otherwise it is matched as a substring of Kennzeichen, and an empty box gives '%%',
            ' which matches all non-null plates.
            dv.RowFilter = strFilter & "' AND Dimension LIKE'" & Replace(strKennzeichen, "'", "''") & "'"
        Else
            dv.RowFilter = strFilter & "' AND Kennzeichen LIKE'%" & Replace(strKennzeichen, "'", "''") & "%'"
        End If

        ' Datenquelle an DataGridView binden:
        With dgvReifen
            ' ToTable binds a copy, so the grid does not follow later changes to the global
            ' DataSet.
            .DataSource = dv.ToTable
            ' Jede Spalte soll sich automatisch an ihren Inhalt anpassen Title-inklusiv:
            For i As Integer = 0 To .Columns.Count - 1
                ' This first pass lets every column size itself to its header and cells, so Width
                ' holds the fitted value.
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
            ' Jetzt sperren wir die Breite und - bei kleinerer Breite - die Spalten nebeneinander
            For n As Integer = 0 To .Columns.Count - 1
                ' Hides columns 5–7, 10, 11, 16, 19 and 21. Each visible column has its fitted
                ' width read and then pinned as a fixed width under AutoSizeMode None. For
                ' example, column 6 is hidden, while column 3 keeps the width AllCells gave it.
                If (n > 4 And n < 8) Or n = 10 Or n = 11 Or n = 16 Or n = 19 Or n = 21 Then
                    .Columns(n).Visible = False
                Else
                    Dim w As Integer = .Columns(n).Width
                    .Columns(n).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Columns(n).Width = w
                End If
            Next

            ' Als allerletzter Schritt lassen wir "Quelle" die gesamt restliche Breite einnehmen
            .Columns(20).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            'Und zum Schluss zeigen wir die Anzahl gefundener Datensätze an
            If .RowCount = 0 Then
                ' A search with no hits leaves the caption empty, not "0 Datensätze".
                gbxReifen.Text = ""
            ElseIf .RowCount = 1 Then
                gbxReifen.Text = "Einen Datensatz gefunden"
            Else
                gbxReifen.Text = .RowCount & " Datensätze in Liste"
            End If
        End With

        'Passt die Beschreibung des Buttons an und schreibt ihn in original-Farbe, 
        'weil nun die Suche abgeschlossen ist.
        cmdStartReifenSuche.Text = "Suche starten"
        cmdStartReifenSuche.BackColor = SystemColors.Control
    End Sub
    ''' <summary>
    ''' Clears the grid, sets the five lists back to "- Alle -" and empties the plate/size box.
    ''' txtMatchCode keeps its text, so the next search still applies that prefix.
    ''' </summary>
    Private Sub cmdZurücksetzen_Click(sender As Object, e As EventArgs) Handles cmdZurücksetzen.Click
        'Löscht die Gridview-Liste und schreibt der Kopfzeile "0 Datensätze"
        gbxReifen.Text = "0 Datensätze"
        dgvReifen.DataSource = Nothing
        'Setzt alle Comboboxen auf "- Alle -"
        cboFabrikat.Text = "- Alle -"
        cboProfil.Text = "- Alle -"
        cboSpeedIndex.Text = "- Alle -"
        cboLastIndex.Text = "- Alle -"
        cboDatenquelle.Text = "- Alle -"
        txtKennzeichen.Text = ""
        gbxReifen.Text = ""
    End Sub

    Private Sub dgvReifen_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvReifen.RowEnter
        'Diese Funktion liest die ID des angeklickten Datensatzes nach g_intIdReifenListe zurück
        If e.RowIndex >= 0 Then
            ' Column 0 of the bound table is taken as the record ID; Energylabel_anzeigen_Click
            ' looks this value up later.
            g_intIdReifenListe = dgvReifen.Rows(e.RowIndex).Cells(0).Value
        End If
    End Sub

    ''' <summary>
    ''' Copies g_strReifengröße_Kundenreifen into the match-code box and then runs the search with
    ''' whatever the lists currently show, so the customer's code is applied as a MatchCode prefix.
    ''' </summary>
    Private Sub cmdMatchCodeÜbergeben_Click(sender As Object, e As EventArgs) Handles cmdMatchCodeÜbergeben.Click

        txtMatchCode.Text = g_strReifengröße_Kundenreifen

        ' Trigger what happens when uer clicks cmdStartReifenSuche-button
        cmdStartReifenSuche.PerformClick()
    End Sub


    Private Sub optSaison_Click(sender As Object, e As EventArgs) Handles optSaison.Click
        ' Switching lists rebinds all five ComboBoxes from the other DataSet, so the earlier
        ' selections are not kept.
        ComboBoxenFüllen()
    End Sub

    Private Sub optGanzjahr_Click(sender As Object, e As EventArgs) Handles optGanzjahr.Click
        ComboBoxenFüllen()
    End Sub

End Class
