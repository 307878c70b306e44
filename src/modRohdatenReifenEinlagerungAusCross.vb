Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.Data
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Turns a semicolon-separated export of stored tyres into an XML list of customers whose tyres
''' need replacing. GetRohdatenReifenEinlagerungAusCross is the entry point: after a confirmation
''' and a file choice, it loads the CSV into the shared table m_dt_ReifenEinlagerung and lets a form
''' override the age and tread limits. It then hands off to DatenAufbereiten, which runs fixed steps
''' in order, each reading columns the step before it filled: flagging, SEAL marking, counting,
''' spreading count and defect over a group, deleting and deduplicating, cleaning names and columns,
''' and writing the XML. A group is one plate, one storage location and the first five characters of
''' the tyre dimension.
''' </summary>
Module modRohdatenReifenEinlagerungAusCross
    Private m_dt_ReifenEinlagerung As DataTable
    ''' <summary>
    ''' Output file, overwritten on every run; the path is built once when the module initializes.
    ''' </summary>
    Private m_strPfadDateiMangelListe As String = g_strPfadTool & "\Quellen\" & "Mangel_Kunden_Reifen.xml"
    ''' <summary>
    ''' Tread limit: a tyre at or below it is flagged. The default applies until frmProfilDOT is
    ''' confirmed, and a confirmed value stays for later runs because the field is module-level.
    ''' </summary>
    Private m_dblMaximaleProfilTiefe As Double = 4.5
    ''' <summary>
    ''' Maximum age in years, measured back from g_aktuellesJahr in
    ''' Auswertung_Nach_Mangel_DOT_Profiltiefe.
    ''' </summary>
    Private m_intMaximaleDOT As Integer = 6
    Public Sub GetRohdatenReifenEinlagerungAusCross()
        ' Button2 makes No the default, so pressing Enter cancels.
        Dim result As DialogResult = MessageBox.Show("Möchten Sie die Mangel-Liste der eigelagerten Reifen aus Ihren (geprüften!) Einlagerungsdaten erstellen?", "Datei zum einlesen im CSV-Format (UTF-8) auswählen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            Using ofdlg = New OpenFileDialog()
                ofdlg.Filter = "CSV-Dateien (*.csv)|*.csv"
                If ofdlg.ShowDialog() = DialogResult.OK Then
                    Try
                        ' A True result from FahrzeugmodellReifenMatchCode ends the import before
                        ' the file is parsed.
                        If FahrzeugmodellReifenMatchCode(ofdlg.FileName) Then Return
                        m_dt_ReifenEinlagerung = CsvToDataTable(ofdlg.FileName)
                        Using Frm_Profil_DOT As New frmProfilDOT
                            ' Cancelling this form does not abort: processing continues with the
                            ' current limits.
                            If Frm_Profil_DOT.ShowDialog() = DialogResult.OK Then
                                m_intMaximaleDOT = Frm_Profil_DOT.intReifenalter
                                m_dblMaximaleProfilTiefe = Frm_Profil_DOT.dblMindesProfilTiefe
                            End If
                        End Using
                        ' An exception from any processing step, such as a Dimension that is too
                        ' short, is caught below and only shown, and no XML is written in that
                        ' case.
                        DatenAufbereiten()
                    Catch ex As FileIO.MalformedLineException
                        MessageBox.Show($"Fehler in Zeile {ex.Message}", "CSV-Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        Return
                    End Try
                End If
            End Using
        Else
        End If
    End Sub

    ''' <summary>
    ''' Reads the CSV with its first line as the header and returns a table whose text columns are
    ''' named by the mapping's values, in mapping order. Header matching ignores case and
    ''' surrounding spaces, unmapped columns are dropped, and a missing mapped header throws. Short
    ''' data lines leave their missing cells as DBNull.
    ''' </summary>
    Private Function CsvToDataTable(fileName As String) As DataTable
        Dim dt As New DataTable()

        Dim csvToDtMapping As New Dictionary(Of String, String) From {
            {"Briefkopf Zeile1", "Anrede"},
            {"Titel", "Titel"},
            {"Vorname", "Vorname"},
            {"Nachname", "Name"},
            {"E-Mail", "Mailadresse"},
            {"Straße", "Straße"},
            {"Plz", "PLZ"},
            {"Ort", "Ort"},
            {"Aktuelles Amtliches Kennzeichen", "Kennzeichen"},
            {"Lagerort", "Lagerort"},
            {"Reifenmarke", "Marke"},
            {"Reifenmod.", "Reifenmodell"},
            {"Reifendimension", "Dimension"},
            {"Mangel", "Mangel"},
            {"Prod.Woche", "Prod.Woche"},
            {"Profiltiefe", "Profiltiefe"},
            {"Aktuelle Modellbezeichnung", "Aktuelle Modellbezeichnung"}
           }


        Using parser As New TextFieldParser(fileName)
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(";")
            ' Quoted fields keep a semicolon inside the quotes as part of the value.
            parser.HasFieldsEnclosedInQuotes = True
            If parser.EndOfData Then
                Throw New Exception("Die CSV-Datei ist leer.")
            End If

            Dim headerFields As String() = parser.ReadFields()
            Dim columKeys As New Dictionary(Of String, Integer)
            For Each key As String In csvToDtMapping.Keys
                ' FindIndex takes the first match, so with duplicate headers the leftmost one is
                ' used.
                Dim idx As Integer = Array.FindIndex(headerFields, Function(h) String.Equals(h.Trim(), key, StringComparison.OrdinalIgnoreCase))
                If idx = -1 Then
                    Throw New Exception($"Pflichtspalte '{key}' fehlt. Die Datei wird nicht eingelesen!")
                End If
                columKeys.Add(key, idx)
                dt.Columns.Add(csvToDtMapping(key)) ' Erstelle die Spalte im DataTable
            Next
            While Not parser.EndOfData
                Dim fieldsLine As String() = parser.ReadFields()
                Dim row As DataRow = dt.NewRow()

                For Each key As String In csvToDtMapping.Keys
                    Dim colIndex As Integer = columKeys(key)

                    If colIndex < fieldsLine.Length Then
                        row(csvToDtMapping(key)) = fieldsLine(colIndex)
                    End If
                Next

                dt.Rows.Add(row)

            End While
        End Using
        ' Work columns filled later: Ersetzen, Stück and Mangelbeschreibung drive counting and
        ' deletion, while Firma and SEAL go into the XML.
        Dim listColumn As String() = {"Ersetzen", "Firma", "SEAL", "Stück", "Mangelbeschreibung"}
        For Each column In listColumn
            dt.Columns.Add(column)
        Next

        Return dt
    End Function

    ''' <summary>
    ''' The order is required: counting needs Ersetzen from the evaluation, spreading needs the
    ''' counts, deletion needs the spread Stück values, and the name and column cleanup must be done
    ''' before writing.
    ''' </summary>
    Private Sub DatenAufbereiten()


        Auswertung_Nach_Mangel_DOT_Profiltiefe()
        SEAL_Ja_Nein()
        GetStückZahl()
        SetReifenStückZahlProKunde()
        SetReifenMangelProKunde()
        DatensätzeLöschen()

        InSpalteAnrede_Herrn_SuchenUndDurch_Herr_Ersetzen()
        FirmaAusNameInFirmaVerschieben()
        SpaltenEntfernen()
        XmlMangelListeAusDataTableErstellen()
        MessageBox.Show($"{m_dt_ReifenEinlagerung.Rows.Count} Datensätze wurden in der Mangel-Liste gespeichert.")
        MessageBox.Show("Für die Modelle ''Passat, EOS und Sharan'' wurden SEAL auf ''Ja'' gesetzt. Alle anderen wurden auf ''Nein'' gesetzt. Bitte prüfen!", "SEAL-Kennzeichnung prüfen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub


    ''' <summary>
    ''' Stores in Stück how many rows of the whole table share the row's group and have Ersetzen =
    ''' Ja, compared case-insensitively. Example: dimensions '205/55 R16' and '205/60 R16' under one
    ''' plate and location both give '205/5', so with two of three such rows flagged, each gets 2.
    ''' </summary>
    Private Sub GetStückZahl()
        With m_dt_ReifenEinlagerung
            For i As Integer = 0 To .Rows.Count - 1
                Dim strKennzeichen As String = .Rows(i)("Kennzeichen").ToString()
                Dim strLagerort As String = .Rows(i)("Lagerort").ToString()
                ' Substring(0, 5) requires a Dimension of at least five characters; a shorter
                ' value throws and aborts the run.
                Dim strReifenDimension As String = .Rows(i)("Dimension").ToString().Substring(0, 5).TrimEnd()
                Dim count As Integer = .AsEnumerable().Count(Function(r) String.Equals(r("Kennzeichen").ToString(), strKennzeichen, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(r("Lagerort").ToString(), strLagerort, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(r("Dimension").ToString().Substring(0, 5).TrimEnd(), strReifenDimension, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(r("Ersetzen").ToString(), "Ja", StringComparison.OrdinalIgnoreCase))
                .Rows(i)("Stück") = count
            Next
        End With

    End Sub

    ''' <summary>
    ''' Gives every row of a group the first positive Stück found for it, which fills rows that
    ''' GetStückZahl left empty. The key is the plain concatenation of plate, location and dimension
    ''' prefix, compared with case.
    ''' </summary>
    Private Sub SetReifenStückZahlProKunde()
        Dim R_Dict As New Dictionary(Of String, Integer)
        With m_dt_ReifenEinlagerung
            For Each row As DataRow In .Rows
                Dim K_Dict As String = row("Kennzeichen").ToString() & row("Lagerort").ToString() & row("Dimension").ToString().Substring(0, 5).TrimEnd()
                ' Stück is stored as text, hence the DBNull check and the conversion.
                If Not IsDBNull(row("Stück")) Then
                    Dim stückZahl As Integer = Convert.ToInt32(row("Stück"))
                    If stückZahl > 0 AndAlso Not R_Dict.ContainsKey(K_Dict) Then
                        R_Dict.Add(K_Dict, stückZahl)
                    End If
                End If
            Next
            For Each row As DataRow In .Rows
                Dim key As String = row("Kennzeichen").ToString() & row("Lagerort").ToString() & row("Dimension").ToString().Substring(0, 5).TrimEnd()
                If R_Dict.ContainsKey(key) Then
                    row("Stück") = R_Dict(key)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the first non-empty defect text of a group to all its rows, so a group with one old
    ''' and one worn tyre shows whichever defect comes first; unflagged rows in that group get the
    ''' text too.
    ''' </summary>
    Private Sub SetReifenMangelProKunde()
        Dim R_Dict As New Dictionary(Of String, String)
        With m_dt_ReifenEinlagerung
            For Each row As DataRow In .Rows
                Dim K_Dict As String = row("Kennzeichen").ToString() & row("Lagerort").ToString() & row("Dimension").ToString().Substring(0, 5).TrimEnd()
                Dim mangelwert As String = If(IsDBNull(row("Mangelbeschreibung")), "", row("Mangelbeschreibung").ToString().Trim())
                If mangelwert <> "" AndAlso Not R_Dict.ContainsKey(K_Dict) Then
                    R_Dict.Add(K_Dict, mangelwert)
                End If
            Next
            For Each row As DataRow In .Rows
                Dim key As String = row("Kennzeichen").ToString() & row("Lagerort").ToString() & row("Dimension").ToString().Substring(0, 5).TrimEnd()
                If R_Dict.ContainsKey(key) Then
                    row("Mangelbeschreibung") = R_Dict(key)
                End If
            Next
        End With
    End Sub


    ''' <summary>
    ''' Sets SEAL to Ja when the current model name contains Passat, EOS or Sharan in any case, and
    ''' otherwise to Nein; the tyre model check that follows can only raise it to Ja.
    ''' </summary>
    Private Sub SEAL_Ja_Nein()
        Dim SealAutos() As String = {"Passat", "EOS", "Sharan"}
        For Each r As DataRow In m_dt_ReifenEinlagerung.Rows
            Dim strModell As String = r("Aktuelle Modellbezeichnung").ToString
            If SealAutos.Any(Function(word) strModell.IndexOf(word, StringComparison.OrdinalIgnoreCase) >= 0) Then
                r("SEAL") = "Ja"
            Else
                r("SEAL") = "Nein"
            End If
            ' DataRow lookup by name falls back to a case-insensitive match, so 'Seal' addresses
            ' the SEAL column.
            If InStr(r("Reifenmodell").ToString(), "Seal") <> 0 Then r("Seal") = "Ja"

        Next
    End Sub

    ''' <summary>
    ''' For rows whose Anrede is exactly Firma, moves the first and last name into Firma, joined by
    ''' a space when a first name exists, and clears both name fields so the entry appears as a
    ''' company.
    ''' </summary>
    Private Sub FirmaAusNameInFirmaVerschieben()
        For Each r As DataRow In m_dt_ReifenEinlagerung.Rows
            If r("Anrede").ToString = "Firma" Then
                If r("Vorname").ToString <> "" Then
                    r("Firma") = r("Vorname").ToString & " " & r("Name").ToString
                Else
                    r("Firma") = r("Name").ToString
                End If
                r("Name") = ""
                r("Vorname") = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces every Herrn inside Anrede with Herr, e.g. 'Herrn Dr.' becomes 'Herr Dr.'; empty
    ''' cells are skipped.
    ''' </summary>
    Private Sub InSpalteAnrede_Herrn_SuchenUndDurch_Herr_Ersetzen()
        ' Liste der Spalten, in denen gesucht werden soll
        Dim searchColumns As String() = {"Anrede"}

        ' Durchlaufen aller Datenzeilen
        For Each row As DataRow In m_dt_ReifenEinlagerung.Rows
            ' Für jede Textspalte überprüfen, ob sie in der DataTable existiert

            For Each col As String In searchColumns
                If m_dt_ReifenEinlagerung.Columns.Contains(col) _
               AndAlso Not IsDBNull(row(col)) Then
                    row(col) = row(col).ToString().Replace("Herrn", "Herr")
                End If
            Next
        Next

    End Sub


    ''' <summary>
    ''' Writes one indented UTF-8 Kundenzeile element per remaining row under the root Kunden, with
    ''' child elements in a fixed order; empty cells become empty elements.
    ''' </summary>
    Private Sub XmlMangelListeAusDataTableErstellen()

        Dim xmlSettings As New Xml.XmlWriterSettings() With {
            .Indent = True,
            .Encoding = System.Text.Encoding.UTF8,
            .OmitXmlDeclaration = False
        }

        Using writer As XmlWriter = XmlWriter.Create(m_strPfadDateiMangelListe, xmlSettings)

            writer.WriteStartDocument(True)   ' true = standalone="yes"
            writer.WriteStartElement("Kunden")
            For Each r As DataRow In m_dt_ReifenEinlagerung.Rows
                writer.WriteStartElement("Kundenzeile")
                writer.WriteElementString("Anrede", r("Anrede").ToString())
                writer.WriteElementString("Titel", r("Titel").ToString())
                writer.WriteElementString("Vorname", r("Vorname").ToString())
                writer.WriteElementString("Name", r("Name").ToString())
                writer.WriteElementString("Firma", r("Firma").ToString())
                writer.WriteElementString("Mailadresse", r("Mailadresse").ToString())
                writer.WriteElementString("Straße", r("Straße").ToString())
                writer.WriteElementString("PLZ", r("PLZ").ToString())
                writer.WriteElementString("Ort", r("Ort").ToString())
                writer.WriteElementString("Kennzeichen", r("Kennzeichen").ToString())
                writer.WriteElementString("Lagerort", r("Lagerort").ToString())
                writer.WriteElementString("Marke", r("Marke").ToString())
                writer.WriteElementString("Reifenmodell", r("Reifenmodell").ToString())
                writer.WriteElementString("Dimension", r("Dimension").ToString())
                writer.WriteElementString("SEAL", r("SEAL").ToString())
                writer.WriteElementString("Stück", r("Stück").ToString())
                writer.WriteElementString("Mangelbeschreibung", r("Mangelbeschreibung").ToString())
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.WriteEndDocument()

        End Using

    End Sub


    ''' <summary>
    ''' Sets Ersetzen = Ja and a reason. Age is checked first, so a tyre that is both too old and
    ''' worn gets only Reifenalter; rows passing both checks keep Ersetzen empty and are never
    ''' counted.
    ''' </summary>
    Private Sub Auswertung_Nach_Mangel_DOT_Profiltiefe()
        For Each r As DataRow In m_dt_ReifenEinlagerung.Rows
            ' A result of zero or less means too old: '2318' gives 2018, which is flagged once
            ' g_aktuellesJahr - 6 reaches 2018. Since And evaluates both sides, an empty
            ' Prod.Woche still goes through DOT_Jahr, yielding 20, and only the second condition
            ' excludes it.
            If DOT_Jahr(r("Prod.Woche").ToString()) - (g_aktuellesJahr - m_intMaximaleDOT) <= 0 And r("Prod.Woche").ToString() <> "" Then
                r("Ersetzen") = "Ja"
                r("Mangelbeschreibung") = "Reifenalter"
            ElseIf Double.Parse(r("Profiltiefe").ToString().Replace(","c, "."c), Globalization.CultureInfo.InvariantCulture) <= m_dblMaximaleProfilTiefe Then
                r("Ersetzen") = "Ja"
                r("Mangelbeschreibung") = "Profiltiefe"
            End If
        Next
    End Sub
    ''' <summary>
    ''' Prefixes 20 to the last two characters and converts implicitly to Integer, so '2318' gives
    ''' 2018, '7' gives 207, and non-digit characters throw.
    ''' </summary>
    Private Function DOT_Jahr(zahl As String) As Integer
        If zahl.Length >= 2 Then
            Return "20" & zahl.Substring(zahl.Length - 2)
        Else
            Return "20" & zahl
        End If
    End Function

    ''' <summary>
    ''' First removes groups with no flagged tyre, then keeps one row per group. Because Stück is
    ''' text, only rows whose value is exactly '0' are removed here; an empty Stück stays.
    ''' </summary>
    Private Sub DatensätzeLöschen()
        With m_dt_ReifenEinlagerung
            ' Going backward keeps the indices of rows not yet visited valid after RemoveAt.
            For i As Integer = .Rows.Count - 1 To 0 Step -1
                If .Rows(i).Item("Stück").ToString() = "0" Then
                    .Rows.RemoveAt(i)
                End If
            Next
        End With

        ' dict key = Kennzeichen + Lagerort + Dimension, value = Row-Index
        Dim bestByKey As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        With m_dt_ReifenEinlagerung

            ' 1) Für jeden KEY den Index des Datensatzes mit dem neuesten Datum speichern
            For i As Integer = 0 To .Rows.Count - 1
                Dim key As String =
            .Rows(i)("Kennzeichen").ToString() &
            .Rows(i)("Lagerort").ToString() &
            .Rows(i)("Dimension").ToString().Substring(0, 5).TrimEnd()

                ' GetAlter yields the last two digits of Prod.Woche, so a larger value means a
                ' younger tyre: '4521' (21) replaces '2318' (18), while a tie keeps the earlier
                ' row.
                Dim age As Integer = GetAlter(.Rows(i), "Prod.Woche")
                If Not bestByKey.ContainsKey(key) Then
                    ' Erstes Vorkommen: speichern
                    bestByKey.Add(key, i)
                Else
                    Dim bestIndex As Integer = bestByKey(key)
                    Dim bestDate As Integer = GetAlter(.Rows(bestIndex), "Prod.Woche")
                    If age > bestDate Then
                        ' Neueres Datum → Index überschreiben
                        bestByKey(key) = i
                    End If
                End If
            Next

            ' 2) Alle Zeilen löschen, die nicht dem gespeicherten Index ihres KEY entsprechen
            For i As Integer = .Rows.Count - 1 To 0 Step -1
                Dim key As String =
            .Rows(i)("Kennzeichen").ToString() &
            .Rows(i)("Lagerort").ToString() &
            .Rows(i)("Dimension").ToString().Substring(0, 5).TrimEnd()

                ' Every key was stored in the first pass, so this lookup always finds one; because
                ' rows are visited backward, only rows above i have been removed and row i still
                ' has its first-pass index.
                If bestByKey(key) <> i Then
                    .Rows.RemoveAt(i)
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Returns the last two characters of the trimmed value as an integer, e.g. '2318' gives 18, or
    ''' defaultValue for a null row, DBNull, fewer than two characters or non-digits.
    ''' </summary>
    Private Function GetAlter(row As DataRow, columnName As String, Optional defaultValue As Integer = 0) As Integer
        If row Is Nothing OrElse row.IsNull(columnName) Then Return defaultValue
        Dim raw As String = row(columnName).ToString().Trim()
        If raw.Length < 2 Then Return defaultValue
        raw = raw.Substring(raw.Length - 2)
        Dim IntWert As Integer
        If Integer.TryParse(raw, IntWert) Then
            Return IntWert
        Else
            Return defaultValue
        End If
    End Function


    ''' <summary>
    ''' Drops every column not in the list, such as Mangel, Prod.Woche, Profiltiefe, Ersetzen and
    ''' Aktuelle Modellbezeichnung, comparing names with case; going backward keeps the RemoveAt
    ''' indices valid.
    ''' </summary>
    Private Sub SpaltenEntfernen()
        Dim behalteSpalten As String() = {"Anrede", "Titel", "Vorname", "Name", "Mailadresse", "Straße", "PLZ", "Ort",
                                      "Kennzeichen", "Lagerort", "Marke", "Reifenmodell", "Dimension",
                                      "Firma", "SEAL", "Stück", "Mangelbeschreibung"}
        With m_dt_ReifenEinlagerung
            For i As Integer = .Columns.Count - 1 To 0 Step -1
                If Not behalteSpalten.Contains(.Columns(i).ColumnName) Then
                    .Columns.RemoveAt(i)
                End If
            Next
        End With

    End Sub

End Module
