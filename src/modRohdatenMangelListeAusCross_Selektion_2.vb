Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Xml

''' <summary>
''' Turns a semicolon-separated CSV export of stored tyres into an XML defect list, started from
''' GetRohdatenReifenEinlagerungAusSelektionCrossLorredex. The CSV is loaded into
''' m_dt_ReifenSelektion, and DatenAufbereiten then runs a fixed sequence of steps on it. That
''' sequence builds m_dtJüngstesProfil, drops rows outside the tread and DOT limits, builds one
''' m_dtMängel row per Dimension-plus-Lagerort key and one m_dtAdresse row per Lagerort, and writes
''' the grouped values back so that only one row per key remains. All steps share the module-level
''' tables and limits, so each step depends on the columns and rows that earlier steps created. The
''' remaining rows are written to m_strPfadDateiMangelListe.
''' </summary>
Module modRohdatenMangelListeAusCross_Selektion_2

    'Strings für Dateipfade ################################################################################
    Private m_strPfadDateiMangelListe As String = g_strPfadTool & "\Quellen\Mangel_Kunden_Reifen.xml"

    'Datatables ############################################################################################

    Private m_dt_ReifenSelektion As New DataTable("ReifenSelektion")
    ''' <summary>
    ''' Holds one row per trimmed Lagerort with the customer's address; SetKeyAdressDaten fills it
    ''' and AdresseInQuelleZurueckschreiben copies it back.
    ''' </summary>
    Private m_dtAdresse As New DataTable("Adressen")
    ''' <summary>
    ''' Holds one row per Dimension-plus-Lagerort key with the joined defect text and tyre count;
    ''' SetKeyMangelUndAnzhalReifen adds its columns and keys, and SchluesselInfoFuellen fills the
    ''' values.
    ''' </summary>
    Private m_dtMängel As New DataTable("Mängel")
    ''' <summary>
    ''' Per Dimension and Lagerort, holds the Marke and Reifenmodell of the tyre whose DOT ends in
    ''' the highest two digits; these values later overwrite the same columns in the selection.
    ''' </summary>
    Private m_dtJüngstesProfil As New DataTable("Profil")

    'Ranges ################################################################################################

    'Arrays ################################################################################################

    'Dictionarys ###########################################################################################

    'Variablen #############################################################################################

    Private m_dblMaximaleProfilTiefe As Double = 4.5
    ''' <summary>
    ''' Both limits keep their defaults of 4.5 mm and 6 unless frmProfilDOT closes with OK.
    ''' LöscheÜberflüssigeDaten removes rows above the tread limit or with a two-digit DOT year
    ''' below the current two-digit year minus this value.
    ''' </summary>
    Private m_intMaximaleDOT As Integer = 6

    'Konstanten ############################################################################################

    Public Sub GetRohdatenReifenEinlagerungAusSelektionCrossLorredex()

        ' Asks for confirmation first; the default button is No, so pressing Enter cancels without
        ' opening any file.
        Dim result As DialogResult = MessageBox.Show("Möchten Sie die Mangel-Liste der eigelagerten Reifen-Liste aus Ihren (geprüften!) Einlagerungsdaten erstellen?",
                                "Datei zum einlesen im CSV-Format (UTF-8) auswählen",
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            ' The file dialog is disposed when the block ends, and only .csv files are offered.
            Using m_opf As New OpenFileDialog
                m_opf.Filter = "CSV-Dateien (*.csv)|*.csv"

                If m_opf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Any exception from reading, column checks, processing or XML writing lands
                    ' in the catches below and is only shown to the user, so the run stops at the
                    ' failing step and no later step runs.
                    Try

                        'Import der csv-Datei in einen Datatable
                        m_dt_ReifenSelektion = CsvToDataTable(m_opf.FileName)

                        'Abrufen der Mindesprofiltiefe und Maximalen DOT aus der frmProfilDOT
                        Using frm_ProfilDOT As New frmProfilDOT()
                            ' If the limits dialog is cancelled, processing still runs with the
                            ' limits currently held in the module fields.
                            If frm_ProfilDOT.ShowDialog() = DialogResult.OK Then
                                m_intMaximaleDOT = frm_ProfilDOT.intReifenalter
                                m_dblMaximaleProfilTiefe = frm_ProfilDOT.dblMindesProfilTiefe
                            End If
                        End Using

                        'Daten aufbereiten und Mangel-Liste erstellen
                        DatenAufbereiten()

                    Catch ex As FileIO.MalformedLineException
                        ' ReadFields raises MalformedLineException when a line cannot be split,
                        ' for example because of an unclosed quote; only its message is shown.
                        MessageBox.Show($"Fehler in Zeile {ex.Message}", "CSV-Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Catch ex As Exception
                        ' Catches the exceptions thrown by CsvToDataTable for an empty file or a
                        ' missing required column, as well as errors from the processing steps.
                        MessageBox.Show(ex.Message)
                        Exit Sub
                    End Try

                End If

            End Using
        End If


    End Sub

    ''' <summary>
    ''' Reads the CSV into a new DataTable. The columns take the target names from columnMappings,
    ''' in mapping order, followed by the empty Titel, Firma, SEAL and Stück columns that later
    ''' steps fill. Columns in the file that are not mapped are ignored.
    ''' </summary>
    Private Function CsvToDataTable(fileName As String) As DataTable

        Dim dt As New DataTable

        ' Key aus Datei, Value Zielspalte
        Dim columnMappings As New Dictionary(Of String, String) From {
        {"Briefanrede", "Anrede"},
        {"Name2", "Vorname"},
        {"Name1", "Name"},
        {"E-Mail", "Mailadresse"},
        {"Straße", "Straße"},
        {"PLZ", "PLZ"},
        {"Ort", "Ort"},
        {"Amtl. Kz", "Kennzeichen"},
        {"Marke", "Marke"},
        {"Lagerort", "Lagerort"},
        {"Pos", "Pos"},
        {"Profil", "Profiltiefe"},
        {"Prod", "DOT"},
        {"Reifenmod.", "Reifenmodell"},
        {"Dimension", "Dimension"},
        {"Mangel", "Mangelbeschreibung"}
    }

        ' Fields are split on semicolons and may be quoted, so a quoted field can contain a
        ' semicolon.
        Using parser As New FileIO.TextFieldParser(fileName)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(";")
            parser.HasFieldsEnclosedInQuotes = True

            ' An empty file is rejected before the header read, because ReadFields returns Nothing
            ' at the end of the data.
            If parser.EndOfData Then
                Throw New Exception("Die CSV-Datei ist leer.")
            End If

            ' Headerzeile einlesen
            Dim headerLine As String() = parser.ReadFields()

            ' Mapping von Dateispaltenname → Index in der Datei
            Dim indexMap As New Dictionary(Of String, Integer)

            ' Every mapped header is required. The first header cell that matches after trimming,
            ' ignoring case, gives the position, so ' marke ' matches Marke; a missing header
            ' aborts the whole import.
            For Each key In columnMappings.Keys
                ' Suche nach dem Index in headerLine (exakt, aber Case-Tolerant)
                Dim index = Array.FindIndex(headerLine, Function(h) String.Equals(h.Trim(), key, StringComparison.OrdinalIgnoreCase))

                If index = -1 Then
                    Throw New Exception($"Pflichtspalte '{key}' fehlt. Die Datei wird nicht eingelesen!")
                Else
                    indexMap.Add(key, index)
                    ' Columns are added without a type, so every column is String and values keep
                    ' their file text; for example, a tread of '3,5' stays text until it is parsed
                    ' later.
                    dt.Columns.Add(columnMappings(key))
                End If
            Next

            ' Zeilen einlesen
            While Not parser.EndOfData
                Dim currentFields = parser.ReadFields()
                Dim newRow = dt.NewRow()

                For Each dateiFeld In columnMappings.Keys
                    Dim expectedColumn = columnMappings(dateiFeld)
                    Dim index = indexMap(dateiFeld)
                    ' A line with fewer fields than the header leaves the missing cells DBNull
                    ' instead of throwing; fields beyond the mapped positions are dropped.
                    If index < currentFields.Length Then
                        newRow(expectedColumn) = currentFields(index)
                    End If
                Next

                dt.Rows.Add(newRow)
            End While
        End Using

        ' Arrays mit zu erzeugenden Leerspalten:
        Dim zusätzlicheLeerSpalten As String() = {"Titel", "Firma", "SEAL", "Stück"}

        ' These columns start as DBNull in every row. Stück stays DBNull in the rows that
        ' MangelUndAnzahlInQuelleZurueckschreiben does not write, and that is how
        ' LeereDatensaetzeAusQuelleLoeschen later finds the rows to drop.
        For Each spaltenName In zusätzlicheLeerSpalten
            dt.Columns.Add(spaltenName)
        Next


        Return dt

    End Function

    ''' <summary>
    ''' The order of the steps matters. m_dtJüngstesProfil is built before filtering, so brand and
    ''' model are chosen from all tyres of a group, while keys, counts and addresses are built after
    ''' filtering and reflect only the remaining tyres. The write-back of defects and counts must
    ''' come before the deletion step, which relies on the empty Stück cells it leaves.
    ''' </summary>
    Private Sub DatenAufbereiten()

        'Vorbereiten des Datatables mit Mindestens benötigten Informationen
        'Zweck: Nur die relevanten Zeilen sollen in der Mängelliste stehen (z.B. ohne die unzureichenden
        'Profil- oder DOT-Informationen)

        'Datatable Jüngstes Profil inklusive Key-Spalte bestückn. Key-Spalte ist die Verbindung zum Datatable Selektion und Mängel
        m_dtJüngstesProfil = New DataTable("Profil")
        m_dtMängel = New DataTable("Mängel")
        m_dtAdresse = New DataTable("Adressen")
        SetKeyDimensionUndLagerortNachJüngsterDOT()

        'Löschen der Zeilen welche nicht in die Mängelliste müssen
        LöscheÜberflüssigeDaten()

        'Datatable Mängel mit Schlüsselspalte und Mangel-Text befüllen
        SetKeyMangelUndAnzhalReifen()

        'Datatable Adresse befüllen
        SetKeyAdressDaten()

        'Anschliessend in der Datatable Selektion Schlüsselspalte mit Werten der DatatableMängel füllen
        SchluesselInfoFuellen()

        'Informationen aus dem Datatable Mängel in den Datatable Selektion überführen
        MangelUndAnzahlInQuelleZurueckschreiben(m_dtMängel, m_dt_ReifenSelektion)

        'Löschen der Datensätze welche nicht in die Liste müssen, weil keine Stückzahl vorhanden ist
        LeereDatensaetzeAusQuelleLoeschen(m_dt_ReifenSelektion)

        'Eintrag in der Spalte SEAL vornehmen
        SetSeal()

        'Adresse in Datatable Selektion zurückschreiben
        AdresseInQuelleZurueckschreiben(m_dtAdresse, m_dt_ReifenSelektion)

        'Marke und Profiltiefe gemäss Datatable überprüfen und ggf. nachtragen
        MarkeUndProfilInQuelleZurueckschreiben(m_dtJüngstesProfil, m_dt_ReifenSelektion)

        ' Runs after the address write-back because it reads and rewrites the copied Anrede, Name
        ' and Vorname values.
        FirmaAusNameInFirmaVerschiebenUndBriefanredeBereinigen()

        'Definitive Mangelliste als Xml-Datei erstellen (Quellen -> Mangel_Kunden_Reifen.xml)
        XmlMangelListeAusDataTableErstellen()

        ' Counts the rows left after deletion, which is one row per Dimension-plus-Lagerort key.
        MessageBox.Show($"{m_dt_ReifenSelektion.Rows.Count} Datensätze wurden in der Mangel-Liste gespeichert.")
        ' This warning is shown on every run, whatever values SetSeal wrote.
        MessageBox.Show("Einige SEAL-Kennzeichnung wurden auf ''Nein'' gesetzt. Bitte prüfen!", "SEAL-Kennzeichnung prüfen!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub

    ''' <summary>
    ''' For each key in m_dtMängel, finds the remaining selection rows whose trimmed Dimension and
    ''' Lagerort, joined together, equal the key. It stores their number in ReifenAnzahl and builds
    ''' one text part per tyre.
    ''' </summary>
    Private Sub SchluesselInfoFuellen()

        For Each rowMangel As DataRow In m_dtMängel.Rows

            Dim strSchlüssel As String = rowMangel("Schlüssel").ToString().Trim()

            ' Linq um neue Kriterien für die Tabelle mit Reifenbestand zu erhalten
            Dim reifenSelektion = From r In m_dt_ReifenSelektion
                                  Where (r("Dimension").ToString().Trim() & r("Lagerort").ToString().Trim()) = strSchlüssel
                                  Select r

            ' The count is stored as text because ReifenAnzahl is a String column; each key has at
            ' least one match, since the keys were built from these same rows.
            rowMangel("ReifenAnzahl") = reifenSelektion.Count()

            ' Mängelliste fürs Ergebniss
            Dim mangelListe As New List(Of String)()

            For Each rowReifen As DataRow In reifenSelektion
                Dim strPos As String = ""
                Dim strProfil As String = ""
                Dim strProd As String = ""

                ' Verzweigung DBNull aus der Selektion Datatable
                If Not IsDBNull(rowReifen("Pos")) Then strPos = rowReifen("Pos").ToString().Trim()
                If Not IsDBNull(rowReifen("Profiltiefe")) Then strProfil = rowReifen("Profiltiefe").ToString().Trim()
                If Not IsDBNull(rowReifen("DOT")) Then strProd = rowReifen("DOT").ToString().Trim()

                ' Each part has the form position, tread, DOT; for example, Pos 'VL', Profiltiefe
                ' '3' and DOT '319' give 'VL: 3,0 mm DOT 0319'.
                Dim strMangeln As String = strPos & ": "
                ' Verzweigung für Formatierung Profiltiefe
                If Len(strProfil.ToString()) = 1 Then
                    strMangeln = strMangeln & strProfil & ",0 " & "mm "
                Else
                    strMangeln = strMangeln & strProfil & " " & "mm "
                End If
                ' Verzweigung für Formatierung DOT
                If Len(strProd.ToString()) = 3 Then
                    strMangeln = strMangeln & "DOT " & "0" & strProd
                Else
                    strMangeln = strMangeln & "DOT " & strProd
                End If

                If strMangeln <> "" Then
                    mangelListe.Add(strMangeln)
                End If
            Next

            ' Mängel-Zelle beschreiben
            rowMangel("Mangel") = String.Join("; ", mangelListe)
        Next

    End Sub

    ''' <summary>
    ''' Copies the Mangel text and ReifenAnzahl of each key into the first dtQuelle row with that
    ''' key only. For example, with three rows sharing key X, the first gets Stück '3' and the
    ''' joined text, while the other two keep a DBNull Stück and are removed afterwards.
    ''' </summary>
    Private Sub MangelUndAnzahlInQuelleZurueckschreiben(dtSchluessel As DataTable, dtQuelle As DataTable)

        'Anlegen von HashSet um die Durchläufe bei mehrfach vorhandenen Schlüssel-Ids zu minimieren
        ' (erpackt die Strings und sagt: True, wenn dieser String schon durch ist)
        Dim geprüfteSchlüssel As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        For Each row As DataRow In dtQuelle.Rows

            Dim strSchlüssel As String = ""

            ' Verzweigung DBNull aus der Quelle Datatable
            If IsDBNull(row("Dimension")) = False And IsDBNull(row("Lagerort")) = False Then
                ' The key is built exactly as in SetKeyMangelUndAnzhalReifen so that it matches
                ' Schlüssel; a row missing either part gets no key, and nothing is written to it.
                strSchlüssel = row("Dimension").ToString().Trim() & row("Lagerort").ToString().Trim()
            End If

            ' Verzweigung Schlüssel-Id in der Quelle Datatable vorhanden?
            If strSchlüssel = "" Then Continue For ' vorzeitiger Abbruch in diesem Durchgang, weil es keine Übereinstimmung in 'strSchlüssel' gibt

            ' Verzweigung Schlüsel-Id schon durch?
            If geprüfteSchlüssel.Contains(strSchlüssel) Then Continue For
            ' The key is marked before the lookup, so even when no m_dtMängel row matches, later
            ' rows with this key are not tried.
            geprüfteSchlüssel.Add(strSchlüssel)

            ' Linq mit LambdaFunktion zum Abrufen der Werte Mangel und Stück
            Dim dms = dtSchluessel.AsEnumerable().FirstOrDefault(Function(r) Not IsDBNull(r.Item("Schlüssel")) AndAlso (r.Item("Schlüssel").ToString().Trim()) = strSchlüssel)

            ' Verzweigung Abfrage erfolg?
            If dms IsNot Nothing Then

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Mangelbeschreibung") AndAlso dtSchluessel.Columns.Contains("Mangel") Then

                    ' Verzweigung DBNull aus der Schlüssel Datatable
                    If IsDBNull(dms.Item("Mangel")) = True Then
                        row("Mangelbeschreibung") = ""
                    Else
                        ' This replaces whatever the CSV Mangel column held for the row.
                        row("Mangelbeschreibung") = dms.Item("Mangel").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Stück") AndAlso dtSchluessel.Columns.Contains("ReifenAnzahl") Then

                    ' Verzweigung DBNull aus der Schlüssel Datatable
                    If IsDBNull(dms.Item("ReifenAnzahl")) = True Then
                        ' A DBNull count becomes 0, which is stored as the text '0' and is not
                        ' blank, so such a row survives the later deletion.
                        row("Stück") = 0
                    Else
                        row("Stück") = dms.Item("ReifenAnzahl")
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Overwrites the address columns of every dtQuelle row with the first m_dtAdresse row that has
    ''' the same trimmed Lagerort; rows without a Lagerort or without a match keep their values.
    ''' Each column is copied only when it exists in both tables, and DBNull becomes an empty
    ''' string.
    ''' </summary>
    Private Sub AdresseInQuelleZurueckschreiben(dtSchluessel As DataTable, dtQuelle As DataTable)

        For Each row As DataRow In dtQuelle.Rows
            Dim strLagerort As String = ""

            ' Verzweigung DBNull aus der Schlüssel Datatable
            If IsDBNull(row("Lagerort")) = False Then
                strLagerort = row("Lagerort").ToString().Trim()
            End If

            ' Verzweigung Lagerort in der Quelle Datatable vorhanden?
            If strLagerort = "" Then Continue For 'vorzeitiger Abbruch in diesem Durchgang, weil es keine Übereinstimmung in 'strLagerort' gibt

            ' Zugriff auf Linq mit LambdaFunktionen zum abrufen der Daten ab Spalte 'Name'
            Dim adr = dtSchluessel.AsEnumerable().FirstOrDefault(Function(r) Not IsDBNull(r.Item("Lagerort")) AndAlso r.Item("Lagerort").ToString().Trim() = strLagerort)

            ' Verzweigung Abfrage erfolg?
            If adr IsNot Nothing Then

                ' Verzweigung Schlüssel Datatable vorhanden?
                If dtQuelle.Columns.Contains("Anrede") AndAlso dtSchluessel.Columns.Contains("Anrede") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("Anrede")) = True Then
                        row("Anrede") = ""
                    Else
                        row("Anrede") = adr.Item("Anrede").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Name") AndAlso dtSchluessel.Columns.Contains("Name") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("Name")) = True Then
                        row("Name") = ""
                    Else
                        row("Name") = adr.Item("Name").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Vorname") AndAlso dtSchluessel.Columns.Contains("Vorname") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("Vorname")) = True Then
                        row("Vorname") = ""
                    Else
                        row("Vorname") = adr.Item("Vorname").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Mailadresse") AndAlso dtSchluessel.Columns.Contains("Mailadresse") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("Mailadresse")) = True Then
                        row("Mailadresse") = ""
                    Else
                        row("Mailadresse") = adr.Item("Mailadresse").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Straße") AndAlso dtSchluessel.Columns.Contains("Straße") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("Straße")) = True Then
                        row("Straße") = ""
                    Else
                        row("Straße") = adr.Item("Straße").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("PLZ") AndAlso dtSchluessel.Columns.Contains("PLZ") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("PLZ")) = True Then
                        row("PLZ") = ""
                    Else
                        row("PLZ") = adr.Item("PLZ").ToString()
                    End If
                End If

                ' Verzweigung Quelle Datatable vorhanden?
                If dtQuelle.Columns.Contains("Ort") AndAlso dtSchluessel.Columns.Contains("Ort") Then

                    ' Verzweigung DBNull in Quelle Datatable vorhanden?
                    If IsDBNull(adr.Item("Ort")) = True Then
                        row("Ort") = ""
                    Else
                        row("Ort") = adr.Item("Ort").ToString()
                    End If
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Overwrites Marke and Reifenmodell in dtQuelle with the values that m_dtJüngstesProfil holds
    ''' for the same trimmed Dimension and Lagerort. Rows with DBNull Dimension or Lagerort are left
    ''' alone.
    ''' </summary>
    Private Sub MarkeUndProfilInQuelleZurueckschreiben(dtSchluessel As DataTable, dtQuelle As DataTable)

        ' Create a HashSet to minimize duplicate processing for the same combination of 'Dimension' and 'Lagerort'
        Dim geprüfteSchlüssel As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        For Each row As DataRow In dtQuelle.Rows
            Dim strDimension As String = ""
            Dim strLagerort As String = ""

            ' Check for DBNull in the source DataTable
            If IsDBNull(row("Dimension")) = False And IsDBNull(row("Lagerort")) = False Then
                strDimension = row("Dimension").ToString().Trim()
                strLagerort = row("Lagerort").ToString().Trim()
            End If

            ' Skip if strDimension is empty
            If strDimension = "" Then Continue For

            ' Check if this combination has already been processed
            If geprüfteSchlüssel.Contains(strDimension) And geprüfteSchlüssel.Contains(strLagerort) Then Continue For
            geprüfteSchlüssel.Add(strDimension & strLagerort)

            ' LINQ to get the values for 'Marke' and 'Reifenmodell'
            Dim dms = dtSchluessel.AsEnumerable().FirstOrDefault(Function(r) Not IsDBNull(r.Item("Dimension")) AndAlso r.Item("Dimension").ToString().Trim() = strDimension AndAlso
                Not IsDBNull(r.Item("Lagerort")) AndAlso r.Item("Lagerort").ToString().Trim() = strLagerort)

            ' Proceed if 'dms' is found
            If dms IsNot Nothing Then

                ' Hersteller

                ' Check if "Marke" columns exist
                If dtQuelle.Columns.Contains("Marke") AndAlso dtSchluessel.Columns.Contains("Marke") Then

                    ' Handle DBNull values
                    If IsDBNull(dms.Item("Marke")) Then
                        row("Marke") = ""
                    Else
                        row("Marke") = dms.Item("Marke").ToString()
                    End If
                End If

                ' Reifenmodell

                ' Check if "Reifenmodell" columns exist
                If dtQuelle.Columns.Contains("Reifenmodell") AndAlso dtSchluessel.Columns.Contains("Reifenmodell") Then

                    ' Handle DBNull values
                    If IsDBNull(dms.Item("Reifenmodell")) Then
                        row("Reifenmodell") = ""
                    Else
                        row("Reifenmodell") = dms.Item("Reifenmodell").ToString()
                    End If
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds the columns of m_dtJüngstesProfil, groups every selection row by its untrimmed
    ''' Dimension and Lagerort text, and stores one row per group, taken from the member whose DOT
    ''' ends in the highest two digits.
    ''' </summary>
    Private Sub SetKeyDimensionUndLagerortNachJüngsterDOT()

        With m_dtJüngstesProfil

            .Columns.Add("Dimension", GetType(String))
            .Columns.Add("Lagerort", GetType(String))
            .Columns.Add("DOT", GetType(String))
            .Columns.Add("Marke", GetType(String))
            .Columns.Add("Reifenmodell", GetType(String))

        End With

        ' Gruppieren der Zeilen in m_dt_ReifenSelektion nach Dimension und Lagerort
        Dim groupedResults = m_dt_ReifenSelektion.AsEnumerable().GroupBy(Function(dgr As DataRow) New With {Key .[Dim] = dgr("Dimension").ToString(), Key .Ort = dgr("Lagerort").ToString()})

        'Daten in Datatable übertragen
        For Each item In groupedResults

            'höchste Produktionswoche ermitteln
            Dim drHighestProd As DataRow = item.OrderByDescending(Function(drZeile As DataRow)
                                                                       ' The sort value is the last two DOT digits: '2419'
                                                                       ' gives 19 and '0521' gives 21, so the '0521' row is
                                                                       ' chosen. Short or non-numeric DOT text sorts as 0,
                                                                       ' and on ties the first row in file order wins
                                                                       ' because OrderByDescending is stable.
                                                                       Dim strDot As String = drZeile("DOT").ToString().Trim()
                                                                       Dim intWoche As Integer = 0
                                                                       If strDot.Length >= 2 Then Integer.TryParse(strDot.Substring(strDot.Length - 2), intWoche)
                                                                       Return intWoche
                                                                   End Function).First()

            ' Neue Zeile im Datatable "m_dtJüngstesProfil" hinzufügen

            With m_dtJüngstesProfil

                Dim newRow As DataRow = .NewRow()
                newRow("Dimension") = drHighestProd("Dimension")
                newRow("Lagerort") = drHighestProd("Lagerort")
                newRow("Marke") = drHighestProd("Marke")
                newRow("Reifenmodell") = drHighestProd("Reifenmodell")
                .Rows.Add(newRow)

            End With

        Next

    End Sub

    ''' <summary>
    ''' Removes every selection row whose tread is above m_dblMaximaleProfilTiefe or whose two-digit
    ''' DOT year is below the threshold. A row is kept only when both tests pass. intJahr is
    ''' g_aktuellesJahr Mod 100, so 2025 gives 25.
    ''' </summary>
    Private Sub LöscheÜberflüssigeDaten()

        ' Zweistelliges aktuelles Jahr
        Dim intJahr As Integer = g_aktuellesJahr Mod 100

        With m_dt_ReifenSelektion

            ' Walks backwards because RemoveAt shifts later rows down, and a forward loop would
            ' skip the row after each removal.
            For i As Integer = .Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = .Rows(i)

                ' Profiltiefe mit Komma wird mit Punkt eingelesen. Bei der DOT werden nur die letzten beiden Ziffern ausgewertet, da die DOT-Angaben unterschiedlich lang sein können.
                Dim dblProfiltiefe As Double = 0
                Dim intProductionWeek As Integer = 0

                ' The comma is turned into a point and parsed with the invariant culture, so '3,5'
                ' and '3.5' both give 3.5. Text that does not parse leaves 0, which never exceeds
                ' a non-negative limit, so such a row passes the tread test.
                Double.TryParse(row("Profiltiefe").ToString().Replace(",", "."), NumberStyles.Any, CultureInfo.InvariantCulture, dblProfiltiefe)

                ' Sicherstellen, dass der String mindestens 2 Zeichen hat
                Dim strProductionWeek As String = row("DOT").ToString().Trim()
                ' Only the last two characters count, so '3219' and '219' both give 19; shorter or
                ' non-numeric text leaves 0.
                If strProductionWeek.Length >= 2 Then Integer.TryParse(strProductionWeek.Substring(strProductionWeek.Length - 2), intProductionWeek)

                ' With intJahr 25 and m_intMaximaleDOT 6 the threshold is 19. DOT '3218' (18) is
                ' removed, while '1020' (20) is kept if its tread is at most the limit. A DOT read
                ' as 0 is removed whenever the threshold is above 0.
                If dblProfiltiefe > m_dblMaximaleProfilTiefe _
                Or intProductionWeek < intJahr - m_intMaximaleDOT Then
                    .Rows.RemoveAt(i)
                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Adds Schlüssel, Mangel and ReifenAnzahl to m_dtMängel and writes each distinct key once, in
    ''' order of first appearance. The key is the trimmed Dimension followed by the trimmed
    ''' Lagerort; Mangel and ReifenAnzahl are filled later by SchluesselInfoFuellen.
    ''' </summary>
    Private Sub SetKeyMangelUndAnzhalReifen()

        With m_dtMängel

            .Columns.Add("Schlüssel", GetType(String))
            .Columns.Add("Mangel", GetType(String))
            .Columns.Add("ReifenAnzahl", GetType(String))

        End With

        ' Onlyunique Schlüssel in Datatable "m_dtMängel" schreiben
        For Each mangelReifen As DataRow In m_dt_ReifenSelektion.Rows

            ' Check für DBNull und verzweigung in Variable "strKey"
            Dim strKey As String = ""

            ' Rows with DBNull Dimension or Lagerort get no key, so they are never counted or
            ' described.
            If IsDBNull(mangelReifen("Dimension")) = False And IsDBNull(mangelReifen("Lagerort")) = False Then
                strKey = mangelReifen("Dimension").ToString().Trim() & mangelReifen("Lagerort").ToString().Trim()
            End If

            ' Verzweigung
            If strKey = "" Then

                Continue For

            Else
                Dim toAdd As Boolean = False

                If IsDBNull(mangelReifen("Dimension")) = False And IsDBNull(mangelReifen("Lagerort")) = False Then
                    toAdd = True
                End If

                If toAdd Then

                    Dim isUnique As Boolean = False

                    ' Check ob der Eintrag bereits vorhanden ist.
                    For Each row As DataRow In m_dtMängel.Rows

                        ' isUnique becomes True when the key is already present, and a new row is
                        ' added only when it stays False.
                        If row("Schlüssel").ToString() = strKey Then

                            isUnique = True

                            Exit For

                        End If

                    Next

                    If isUnique = False Then

                        'Wert eintragen in Spalte Namen
                        Dim newRow As DataRow = m_dtMängel.NewRow()
                        newRow("Schlüssel") = strKey

                        m_dtMängel.Rows.Add(newRow)

                    End If

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Adds the address columns to m_dtAdresse and stores one address per trimmed Lagerort. The
    ''' address comes from the first selection row with that Lagerort whose Name is not DBNull;
    ''' later rows with the same Lagerort are ignored.
    ''' </summary>
    Private Sub SetKeyAdressDaten()

        With m_dtAdresse

            .Columns.Add("Lagerort", GetType(String))
            .Columns.Add("Anrede", GetType(String))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("Vorname", GetType(String))
            .Columns.Add("Mailadresse", GetType(String))
            .Columns.Add("Straße", GetType(String))
            .Columns.Add("PLZ", GetType(String))
            .Columns.Add("Ort", GetType(String))

        End With

        ' Onlyunique Schlüssel(Lagerort) in Datatable "m_dtAdresse" schreiben
        For Each AdrRow As DataRow In m_dt_ReifenSelektion.Rows

            ' Check für DBNull und verzweigung in Variable "strKeyLagerort"
            Dim strKeyLagerort As String = ""

            If IsDBNull(AdrRow("Lagerort")) = False Then strKeyLagerort = AdrRow("Lagerort").ToString().Trim

            ' Verzweigung
            If strKeyLagerort = "" Then

                Continue For

            Else
                Dim Toadd As Boolean = False

                ' A row with a DBNull Name, as left by a short CSV line, is not used as the
                ' address source; a later row with the same Lagerort can still supply the address.
                If IsDBNull(AdrRow("Name")) = False Then
                    Toadd = True
                End If

                If Toadd Then

                    Dim isUnique As Boolean = False

                    ' Check ob der Eintrag bereits vorhanden ist.
                    For Each row As DataRow In m_dtAdresse.Rows

                        ' The comparison is against the stored trimmed value, so Lagerort text
                        ' that differs only in surrounding spaces counts as the same place.
                        If row("Lagerort").ToString() = strKeyLagerort Then

                            isUnique = True

                            Exit For

                        End If

                    Next

                    If isUnique = False Then

                        'Wert eintragen in Spalte Namen
                        Dim newRow As DataRow = m_dtAdresse.NewRow()
                        newRow("Lagerort") = strKeyLagerort
                        newRow("Anrede") = AdrRow("Anrede")
                        newRow("Name") = AdrRow("Name")
                        newRow("Vorname") = AdrRow("Vorname")
                        newRow("Mailadresse") = AdrRow("Mailadresse")
                        newRow("Straße") = AdrRow("Straße")
                        newRow("PLZ") = AdrRow("PLZ")
                        newRow("Ort") = AdrRow("Ort")

                        m_dtAdresse.Rows.Add(newRow)

                    End If

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Removes every row whose Stück is DBNull or blank, which are the rows
    ''' MangelUndAnzahlInQuelleZurueckschreiben did not fill, leaving one row per key.
    ''' </summary>
    Private Sub LeereDatensaetzeAusQuelleLoeschen(dtQuelle As DataTable)

        ' Liste für die zu löschenden Zeilen
        Dim rowsToRemove As New List(Of DataRow)()

        ' Zeilen identifizieren, die gelöscht werden sollen
        For Each row As DataRow In dtQuelle.Rows
            Dim strStück As String = ""
            If IsDBNull(row("Stück")) = False Then
                strStück = row("Stück").ToString().Trim()
            End If

            If strStück = "" Then
                rowsToRemove.Add(row) ' Zeile in die Liste aufnehmen
            End If
        Next

        ' Zeilen löschen
        For Each row As DataRow In rowsToRemove
            ' Rows are collected first and deleted afterwards because changing dtQuelle.Rows
            ' inside a For Each over it would break the enumeration.
            row.Delete() ' Zeile aus dem DataTable entfernen
        Next

        ' Commits the changes so that Rows and later loops see only the kept rows.
        dtQuelle.AcceptChanges() 'Markiert alle Änderungen als übernommen
    End Sub

    ''' <summary>
    ''' Sets SEAL to 'Ja' when Reifenmodell contains 'Seal' anywhere and to 'Nein' otherwise; a
    ''' DBNull model gives 'Nein'. The name 'Seal' reaches the SEAL column because DataTable column
    ''' lookup falls back to a case-insensitive match.
    ''' </summary>
    Private Sub SetSeal()

        For Each sealRow As DataRow In m_dt_ReifenSelektion.Rows
            If InStr(sealRow("Reifenmodell").ToString(), "Seal") <> 0 Then
                sealRow("Seal") = "Ja"
            Else
                sealRow("Seal") = "Nein"
            End If

        Next

    End Sub

    ''' <summary>
    ''' First shortens the letter salutation in Anrede to 'Herr', 'Frau' or 'Firma'. Then, for
    ''' 'Firma' rows, it moves Name and Vorname into Firma and clears both; for example, Name
    ''' 'Autohaus' and Vorname 'Nord' become Firma 'Autohaus Nord'.
    ''' </summary>
    Private Sub FirmaAusNameInFirmaVerschiebenUndBriefanredeBereinigen()
        For Each row As DataRow In m_dt_ReifenSelektion.Rows
            ' Sichere Prüfung auf DBNull-Werte
            If row.IsNull("Anrede") Then Continue For

            Dim strAnrede = row("Anrede").ToString().Trim()

            ' Briefanrede bereinigen
            If strAnrede.StartsWith("Sehr geehrter Herr", StringComparison.OrdinalIgnoreCase) Then
                row("Anrede") = "Herr"

            ElseIf strAnrede.StartsWith("Sehr geehrte Frau", StringComparison.OrdinalIgnoreCase) Then
                row("Anrede") = "Frau"

            ElseIf strAnrede.StartsWith("Sehr geehrte Damen und Herren") Then
                row("Anrede") = "Firma"
            End If
        Next

        For Each row As DataRow In m_dt_ReifenSelektion.Rows
            ' A DBNull Anrede gives an empty string here, so rows skipped in the first loop are
            ' not moved.
            If row("Anrede").ToString() = "Firma" Then
                row("Firma") = row("Name").ToString() & " " & row("Vorname").ToString
                row("Vorname") = ""
                row("Name") = ""
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the Hersteller of the first row whose Kürzel equals kuerzel, or an empty string when
    ''' none matches. dt must have String columns named Kürzel and Hersteller, and a DBNull
    ''' Hersteller yields Nothing.
    ''' </summary>
    Private Function HerstellerNachKuerzel(dt As DataTable, kuerzel As String) As String

        Dim zeile = dt.AsEnumerable().FirstOrDefault(Function(r) r.Field(Of String)("Kürzel") = kuerzel)

        Return If(zeile IsNot Nothing, zeile.Field(Of String)("Hersteller"), "")

    End Function

    ''' <summary>
    ''' Writes m_dt_ReifenSelektion as a root Kunden element with one Kundenzeile per row and child
    ''' elements in a fixed order, overwriting any existing file at m_strPfadDateiMangelListe.
    ''' </summary>
    Private Sub XmlMangelListeAusDataTableErstellen()

        Dim settings As New XmlWriterSettings With {
            .Indent = True,
            .Encoding = Encoding.UTF8,
            .OmitXmlDeclaration = False
        }

        Using writer As XmlWriter = XmlWriter.Create(m_strPfadDateiMangelListe, settings)

            ' Passing True writes standalone="yes" into the XML declaration.
            writer.WriteStartDocument(True)
            writer.WriteStartElement("Kunden")

            For Each row As DataRow In m_dt_ReifenSelektion.Rows
                writer.WriteStartElement("Kundenzeile")
                ' DBNull cells become empty elements because DBNull.ToString returns an empty
                ' string; Stück holds the count of the tyres in the one row kept per key.
                writer.WriteElementString("Anrede", row("Anrede").ToString)
                writer.WriteElementString("Titel", row("Titel").ToString)
                writer.WriteElementString("Vorname", row("Vorname").ToString)
                writer.WriteElementString("Name", row("Name").ToString)
                writer.WriteElementString("Firma", row("Firma").ToString)
                writer.WriteElementString("Mailadresse", row("Mailadresse").ToString)
                writer.WriteElementString("Straße", row("Straße").ToString)
                writer.WriteElementString("PLZ", row("PLZ").ToString)
                writer.WriteElementString("Ort", row("Ort").ToString)
                writer.WriteElementString("Kennzeichen", row("Kennzeichen").ToString)
                writer.WriteElementString("Lagerort", row("Lagerort").ToString)
                writer.WriteElementString("Marke", row("Marke").ToString)
                writer.WriteElementString("Reifenmodell", row("Reifenmodell").ToString)
                writer.WriteElementString("Dimension", row("Dimension").ToString)
                writer.WriteElementString("SEAL", row("SEAL").ToString)
                writer.WriteElementString("Stück", row("Stück").ToString)
                writer.WriteElementString("Mangelbeschreibung", row("Mangelbeschreibung").ToString)
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
            writer.WriteEndDocument()

        End Using

    End Sub

End Module
