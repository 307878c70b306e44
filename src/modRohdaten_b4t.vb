Imports System.IO
Imports System.Text
Imports System.Xml

Module modRohdaten_b4t

    ''' <summary>
    ''' Creation time of the first CSV whose header matches m_SpaltenNamen_b4t.
    ''' AnzahlCsvMitUeberschrift sets it, and GetRohdaten_b4t shows it in its prompt. It stays
    ''' Nothing until a matching file is found.
    ''' </summary>
    Private m_ErstellungsDatum As Date?
    ''' <summary>
    ''' Bare file name of that same CSV, without the folder. DatenAufbereiten uses it twice: to read
    ''' the file from the Rohdaten folder and to delete it afterwards.
    ''' </summary>
    Private m_Dateiname_b4t As String
    ''' <summary>
    ''' Working table shared by every step of DatenAufbereiten. Each step changes it in place, so
    ''' later steps rely on the column names and rows the earlier ones left behind.
    ''' </summary>
    Private m_dt_b4t As DataTable

    ' Alle Spalten nach b4t Vorlage
    Private m_SpaltenNamen_b4t As String =
        "Artikelnr;EAN;Herstellernr;Herstellerbez;Bezeichnung1;Bezeichnung2;" &
        "Artikelkategorie;Produktgruppe;Produktuntergruppe;Praefix;Breite;Querschnitt;" &
        "Felgendurchmesser;LoadIndex1;LoadIndex2;SpeedIndex;TubeType;Profil;DOT_Jahr;" &
        "Preis;Bestand;Herstellerartikelnr;RunFlat;FelgeBreite;FelgeHoehe;Lochzahl;" &
        "Lochkreis;ET;Design;Farbe;Nabenbohrung;Rollwiderstand;Nasshaftung;" &
        "Geraeuschemission;Geraeuschklasse;Fahrzeugklasse;Demontiert;" &
        "Schneeflocke;Eis;Nasshaftung Neu;Rollwiderstand Neu;" &
        "Geraeuschklasse Neu;Geraeuschemission Neu;Link EPREL"

    ''' <summary>
    ''' The path is built from g_strPfadTool when the module's fields are first initialised. A later
    ''' change to g_strPfadTool does not move the target file.
    ''' </summary>
    Private strPfadDateiReifenListe As String = String.Concat(g_strPfadTool, "\Quellen\Reifen_Liste.xml")

    ''' <summary>
    ''' Decides between the b4t import and the OTLG source. The b4t path only runs after the user
    ''' confirms; if they decline, neither source is read.
    ''' </summary>
    Public Sub GetRohdaten_b4t()

        ' Wenn eine Datei von b4t vorhanden ist: Bearbeiten, ansonsten: Quelle von OTLG nutzen
        If GibtEsRohdaten() = True Then

            ' Wenn Rohdaten von b4t vorhanden sind, dann Datum der Datei (vom b4t) als Message anzeigen
            ' und Abfrage, ob diese Daten in die Reifen_liste fürs Programm aufgenommen werden sollen
            Select Case MessageBox.Show("Möchten Sie die Daten (Stand: " & m_ErstellungsDatum & ") von b4t einlesen?", "Daten einlesen",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' The dialog defaults to No (Button2), so pressing Enter does not start an import
                ' that later deletes the CSV.
                Case DialogResult.Yes
                    DatenAufbereiten()
                    Return

                ' Declining leaves both the CSV and Reifen_Liste.xml untouched, and
                ' GetRohdaten_OTLG is not called either.
                Case Else
                    Return
            End Select

            ' Wenn keine Rohdaten von b4t vorhanden sind, dann Rohdaten von GetRohdaten_OTLG verwenden
        Else
            ' Reached only when GibtEsRohdaten returns False. Besides the zero-file case, that
            ' also happens after the more-than-one-file message, because that branch leaves the
            ' function with the False set at its start.
            GetRohdaten_OTLG()
        End If

    End Sub

    '_______________________________________________________________________________________


    Private Sub DatenAufbereiten()

        ' Daten CSV einlesen
        m_dt_b4t = GetCsvToDataTable(g_strPfadTool & "\Rohdaten\" & m_Dateiname_b4t)

        '##### DataTable bearbeiten

        ' Aus der Tabelle alle Zeilen löschen, die nicht benötigt werden
        DatensätzeLöschen()

        ' Namen in den Spalten "Produktuntergruppe" ändern (Großbuchstaben abändern)
        ReifenartSuchenUndErsetzen()

        ' Spaltennamen ändern damit andere Listen damit gefüttert werden können
        SpaltenUmbenennen()

        ' Datensätze in der Tabelle bearbeiten, z.B. das ".00" überall entfernen
        DatensätzeSuchenUndErsetzen()

        ' Zu Kennzeichen noch den Bestand hinzufügen
        BestandZuKennzeichenHinzufügen()

        ' Nicht benötigte Spalten aus der Tabelle entfernen
        SpaltenEntfernen()

        ' Spalten hinzufügen
        SpaltenHinzufügen()

        ' Spalten umsortieren
        SpatenUmsortieren()


        '##### Datenübernahme in XML 

        ' Datenübernahme in die XML-Datei
        If File.Exists(strPfadDateiReifenListe) Then

            ' Erst alle Daten aus der XML löschen, in welchen die Quelle "b4t" ist
            b4tDatenAusXmlEntfernen()

            ' Zusätzlich hinzufügen
            XmlAusDataTableEinfügen()

        Else
            ' Neue XML-Datei erstellen
            XmlAusDataTableErstellen()
        End If

        ' und die CSV löschen
        File.Delete(g_strPfadTool & "\Rohdaten\" & m_Dateiname_b4t)
        ' The count is of rows that survived the filtering, and it is shown only after the XML is
        ' saved and the CSV deleted. The dialog caption names the file that was removed.
        MessageBox.Show(m_dt_b4t.Rows.Count.ToString & " Datensätze von b4t wurden erfolgreich in der Reifen-Liste gespeichert.",
                        "Die Datei ''" & m_Dateiname_b4t & "'' wurde gelöscht.")

    End Sub

    '_______________________________________________________________________________________

    Private Sub b4tDatenAusXmlEntfernen()

        ' Reads the whole list into memory; the save further down overwrites the file with the
        ' filtered document. XmlAusDataTableEinfügen then loads this saved state again, so the new
        ' rows replace the old b4t rows instead of doubling them.
        Dim xmlDoc As XDocument = XDocument.Load(strPfadDateiReifenListe)

        ' Alle Reifenzeile Element selektieren, bei denen <Quelle> "b4t" ist und löschen
        Dim zeilenToRemove = xmlDoc.Descendants("Reifenzeile").
            Where(Function(x) x.Element("Quelle")?.Value = "b4t").
            ToList()

        ' The matches were materialised with ToList first, because removing elements while
        ' Descendants is still being enumerated would break the enumeration. The ?. keeps rows
        ' that have no Quelle element at all.
        For Each zeile In zeilenToRemove
            zeile.Remove()
        Next

        ' Änderungen speichern
        xmlDoc.Save(strPfadDateiReifenListe)

    End Sub

    '_______________________________________________________________________________________

    Private Sub XmlAusDataTableEinfügen()

        ' XML-Datei laden und Root-Element abrufen
        Dim xmlDoc = XDocument.Load(strPfadDateiReifenListe)
        ' New Reifenzeile elements are appended after all existing ones under the root. Columns
        ' are read by name, so column order in the table has no effect on the XML. RF is always
        ' written empty here.
        Dim rootElement = xmlDoc.Root

        ' Füge die DataTable-Daten zum XML-Dokument hinzu
        For Each row As DataRow In m_dt_b4t.Rows
            ' Lege neues Element fpr eine Zelle <Reifenzeile> an.
            Dim newRow = New XElement("Reifenzeile",
                    New XElement("Fabrikat", row("Fabrikat").ToString()),
                    New XElement("Profil", row("Profil").ToString()),
                    New XElement("Br", row("Br").ToString()),
                    New XElement("Ho", row("Ho").ToString()),
                    New XElement("Zo", row("Zo").ToString()),
                    New XElement("RF"),
                    New XElement("LD", row("LD").ToString()),
                    New XElement("SP", row("SP").ToString()),
                    New XElement("Kennzeichen", row("Kennzeichen").ToString()),
                    New XElement("Netto", row("Netto").ToString()),
                    New XElement("Saison", row("Saison").ToString()),
                    New XElement("Quelle", row("Quelle").ToString()),
                    New XElement("Link", row("Link").ToString()),
                    New XElement("Teilenummer", row("Teilenummer").ToString()))

            ' aktuelle Zeile zum Root-Element hinzufügen
            rootElement.Add(newRow)
        Next

        ' Speichern der XML-Datei
        xmlDoc.Save(strPfadDateiReifenListe)

    End Sub

    '_______________________________________________________________________________________

    Private Sub XmlAusDataTableErstellen()

        ' Erstellen Sie einen XmlWriter mit den gewünschten Einstellungen
        Dim _settings As New XmlWriterSettings With {
            .Indent = True,
            .Encoding = Encoding.UTF8,
            .OmitXmlDeclaration = False
        }

        ' XmlWriter verwenden, um die XML-Datei zu erstellen
        Using writer As XmlWriter = XmlWriter.Create(strPfadDateiReifenListe, _settings)

            ' XML-Deklaration und Wurzelelement
            writer.WriteStartDocument(True)
            ' Root element Reifen. WriteStartDocument(True) gives the declaration
            ' standalone="yes", and the UTF-8 setting above fixes its encoding attribute.
            writer.WriteStartElement("Reifen")

            ' Durchlaufen Sie die DataTable-Zeilen und erstellen Sie Reifenzeilen
            For Each row As DataRow In m_dt_b4t.Rows
                ' Element order per row matches XmlAusDataTableEinfügen. A file created here
                ' therefore has the same shape as one extended there.
                writer.WriteStartElement("Reifenzeile")

                ' Fügen Sie die Elemente für jede Spalte ein
                writer.WriteElementString("Fabrikat", row("Fabrikat").ToString())
                writer.WriteElementString("Profil", row("Profil").ToString())
                writer.WriteElementString("Br", row("Br").ToString())
                writer.WriteElementString("Ho", row("Ho").ToString())
                writer.WriteElementString("Zo", row("Zo").ToString())
                ' RF is added as an empty column by SpaltenHinzufügen and nothing fills it, so for
                ' b4t rows the branch with the empty element is the one taken.
                If String.IsNullOrEmpty(row("RF").ToString()) Then
                    ' Leeren Xml-Elemente erstellen, damit dies nicht gleich als leeres 0 Element erkannt wird
                    writer.WriteStartElement("RF")
                    writer.WriteEndElement()
                Else
                    writer.WriteElementString("RF", row("RF").ToString())
                End If
                writer.WriteElementString("LD", row("LD").ToString())
                writer.WriteElementString("SP", row("SP").ToString())
                writer.WriteElementString("Kennzeichen", row("Kennzeichen").ToString())
                writer.WriteElementString("Netto", row("Netto").ToString())
                writer.WriteElementString("Saison", row("Saison").ToString())
                writer.WriteElementString("Quelle", row("Quelle").ToString())
                writer.WriteElementString("Link", row("Link").ToString())
                writer.WriteElementString("Teilenummer", row("Teilenummer").ToString())

                ' Schließen Sie das Reifenzeile-Element
                writer.WriteEndElement()
            Next

            ' Schließen Sie das Wurzelelement
            writer.WriteEndElement()

            ' Closes any open elements; disposing the writer at End Using flushes and closes the
            ' file.
            writer.WriteEndDocument()
        End Using

    End Sub

    '_______________________________________________________________________________________

    Private Sub SpaltenHinzufügen()

        ' RF has no default, so every row holds DBNull, which ToString turns into an empty string.
        With m_dt_b4t
            .Columns.Add("RF", GetType(String))
        End With

        ' Neue Spalte "Quelle" hinzufügen und Werte "b4t" einfügen
        Dim newColumn As DataColumn = New DataColumn("Quelle", GetType(String))
        ' Setting DefaultValue before the column is added means every row, including those already
        ' loaded, reads "b4t". b4tDatenAusXmlEntfernen relies on this marker on the next import.
        newColumn.DefaultValue = "b4t"
        m_dt_b4t.Columns.Add(newColumn)

    End Sub

    '_______________________________________________________________________________________

    Private Sub SpatenUmsortieren()

        ' Spalten nach demselben Vorgehen anordnen wie in den Liste-SpaltenNamen
        Dim columnOrder As String() = {"Fabrikat", "Profil", "Br", "Ho", "Zo", "RF", "LD", "SP",
            "Kennzeichen", "Netto", "Saison", "Quelle", "Link", "Teilenummer"}

        ' Calling SetOrdinal with rising positions places each listed column at index colNr in
        ' turn, so the first fourteen columns end in this exact order. Names missing from the
        ' table are skipped, leaving a gap that later columns fill.
        With m_dt_b4t
            For colNr = 0 To columnOrder.Length - 1
                If .Columns.Contains(columnOrder(colNr)) = True Then
                    .Columns(columnOrder(colNr)).SetOrdinal(colNr)
                End If
            Next colNr
        End With

    End Sub

    '_______________________________________________________________________________________

    Private Sub BestandZuKennzeichenHinzufügen()

        ' Must run before SpaltenEntfernen, which drops Bestand. It must also run after
        ' DatensätzeSuchenUndErsetzen, so that a stock of "12.00" appears as "(Best. 12) " in
        ' front of the description.
        For Each row As DataRow In m_dt_b4t.Rows
            row("Kennzeichen") = "(Best. " & row("Bestand").ToString & ") " & row("Kennzeichen").ToString
        Next

    End Sub

    '_______________________________________________________________________________________


    Private Sub DatensätzeSuchenUndErsetzen()

        ' Br, Ho and Zo are already the renamed columns, so this step depends on SpaltenUmbenennen
        ' having run first.
        Dim replacements As String() = {
            "Br", "Ho", "Zo", "Bestand"
        }

        ' Every ".00" in the text is removed. For example "205.00" becomes "205" and "16.00"
        ' becomes "16", while "17.50" stays unchanged. DBNull cells are skipped so they are not
        ' turned into text.
        For Each zeile As DataRow In m_dt_b4t.Rows
            For Each columnName In replacements
                ' Überprüfen, ob die Spalte im Zeile vorhanden ist
                If m_dt_b4t.Columns.Contains(columnName) AndAlso Not IsDBNull(zeile(columnName)) Then
                    ' Wert in der Zelle durch "Muster" ersetzen
                    zeile(columnName) = zeile(columnName).ToString().Replace(".00", "")
                End If
            Next
        Next

    End Sub

    '_______________________________________________________________________________________

    Private Sub ReifenartSuchenUndErsetzen()

        ' In der Spalte "Produktuntergruppe" nur noch den ersten Buchstaben als Großbuchstaben in dem Rest Kleinbuchstaben
        ' (also Sommer, Winter und Ganzjahr schreiben)
        With m_dt_b4t
            ' Only exact upper-case matches are rewritten; any other spelling passes through
            ' unchanged. Empty values and "ALLE" never reach here because DatensätzeLöschen
            ' removed them. The column still has its supplier name, so this must run before
            ' SpaltenUmbenennen.
            For RowNr As Integer = .Rows.Count - 1 To 0 Step -1

                If .Rows(RowNr)("Produktuntergruppe").ToString = "SOMMER" Then
                    .Rows(RowNr)("Produktuntergruppe") = "Sommer"
                End If

                If .Rows(RowNr)("Produktuntergruppe").ToString = "WINTER" Then
                    .Rows(RowNr)("Produktuntergruppe") = "Winter"
                End If

                If .Rows(RowNr)("Produktuntergruppe").ToString = "GANZJAHR" Then
                    .Rows(RowNr)("Produktuntergruppe") = "Ganzjahr"
                End If
            Next
        End With

    End Sub

    '_______________________________________________________________________________________

    Private Sub DatensätzeLöschen()

        ' Runs first, while the supplier column names still apply. The rim sizes are compared as
        ' the raw text "10.00", "12.00" and "13.00", before DatensätzeSuchenUndErsetzen removes
        ' ".00".
        With m_dt_b4t
            ' Walking from the last index down keeps the remaining indices valid after RemoveAt.
            ' Counting upward would skip the row that moves into the freed slot.
            For RowNr As Integer = .Rows.Count - 1 To 0 Step -1
                ' A row is dropped if any one test matches, for example a 13-inch rim, a LKW
                ' product group, an empty Profil, "DEMO" in the description, or any value at all
                ' in DOT_Jahr. Or evaluates every test, so each of the named columns must exist in
                ' the CSV.
                If .Rows(RowNr)("Praefix").ToString = "1" Or
                    .Rows(RowNr)("RunFlat").ToString = "1" Or
                    .Rows(RowNr)("Felgendurchmesser").ToString = "10.00" Or
                    .Rows(RowNr)("Felgendurchmesser").ToString = "12.00" Or
                    .Rows(RowNr)("Felgendurchmesser").ToString = "13.00" Or
                    .Rows(RowNr)("Produktgruppe").ToString = "Motorrad" Or
                    .Rows(RowNr)("Produktgruppe").ToString = "LKW" Or
                    .Rows(RowNr)("Produktgruppe").ToString = "OFF-ROAD" Or
                    .Rows(RowNr)("Profil").ToString = "" Or
                    .Rows(RowNr)("Bezeichnung1").ToString Like "*DEMO*" Or
                    .Rows(RowNr)("Produktuntergruppe").ToString = "" Or
                    .Rows(RowNr)("Produktuntergruppe").ToString = "ALLE" Or
                    .Rows(RowNr)("DOT_Jahr").ToString <> "" Then
                    ' Removal also shrinks m_dt_b4t.Rows.Count, which the final message reports.
                    .Rows.RemoveAt(RowNr)
                End If
            Next
        End With

    End Sub

    '_______________________________________________________________________________________

    Private Sub SpaltenUmbenennen()

        ' Spaltennamen vom Fremdlieferant ändern, damit die Daten mit gleichen Spaltenname ins Programm übernommen werden können
        Dim spalteUmbenennen As New Dictionary(Of String, String) From {
            {"Herstellerbez", "Fabrikat"},
            {"Bezeichnung1", "Kennzeichen"},
            {"Breite", "Br"},
            {"Querschnitt", "Ho"},
            {"Felgendurchmesser", "Zo"},
            {"LoadIndex1", "LD"},
            {"SpeedIndex", "SP"},
            {"Preis", "Netto"},
            {"Produktuntergruppe", "Saison"},
            {"Artikelnr", "Teilenummer"},
            {"Link EPREL", "Link"}
                }

        ' Source names missing from the table are skipped silently. Later steps still read
        ' Fabrikat, Saison and the other new names and would fail on a missing column.
        For Each column In spalteUmbenennen
            ' The right-hand names are the element names the XML writers and SpatenUmsortieren
            ' expect.
            If m_dt_b4t.Columns.Contains(column.Key) Then m_dt_b4t.Columns(column.Key).ColumnName = column.Value
        Next

    End Sub

    '_____________________________________________________________________________________________________________________________

    Private Sub SpaltenEntfernen()

        ' Everything else is dropped, including Bestand, which BestandZuKennzeichenHinzufügen has
        ' already folded into Kennzeichen. RF and Quelle are absent because SpaltenHinzufügen adds
        ' them only after this step.
        Dim remainingColumns As String() = {"Fabrikat", "Profil", "Br", "Ho", "Zo", "LD", "SP",
            "Kennzeichen", "Netto", "Saison", "Link", "Teilenummer"}

        With m_dt_b4t
            ' Iterated from the end for the same reason as the row loops: RemoveAt shifts every
            ' later column down by one.
            For colNr As Integer = .Columns.Count - 1 To 0 Step -1
                ' The name test is an exact, case-sensitive match against the renamed columns.
                If Not remainingColumns.Contains(.Columns(colNr).ColumnName) Then
                    .Columns.RemoveAt(colNr)
                End If
            Next
        End With

    End Sub

    '_______________________________________________________________________________________

    Private Function GibtEsRohdaten() As Boolean

        ' Überprüft, ob eine Datei vorhanden ist, welche als Quelle für die Rohdaten genommen wird
        ' Wenn eine Datei vorhanden ist, wird eine Abfrage eingeblendet und man kann entscheiden, ob der Stand genutzt werden soll.

        Dim anzahl As Integer
        ' The return value starts as False, so every branch that does not return True yields
        ' False.
        GibtEsRohdaten = False

        ' Counts only CSV files whose first line equals the full b4t header. Other CSV files in
        ' the folder are ignored.
        anzahl = AnzahlCsvMitUeberschrift(g_strPfadTool & "\Rohdaten\")

        ' Exactly one matching file means the b4t import can be offered. With two or more, it is
        ' unclear which one to use.
        Select Case anzahl

            Case 0
                Return GibtEsRohdaten

            Case 1
                Return True

            Case Else
                MessageBox.Show("Bitte legen Sie nur eine CSV von b4t im Verzeichnis " & g_strPfadTool & "\Rohdaten\ ab!",
                                "Program erneut starten",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Application.Exit only asks the message loop to end. Execution continues, and the
                ' function returns the False set above.
                Application.Exit()
        End Select

    End Function

    '_______________________________________________________________________________________

    Public Function AnzahlCsvMitUeberschrift(verzeichnis As String) As Integer

        ' Dateinamen mit Ersteller Datum und Dateinamen speichern

        Dim anzahl As Integer = 0
        ' A missing Rohdaten folder counts as zero files instead of raising an exception.
        If Not Directory.Exists(verzeichnis) Then
            Return 0
        End If

        ' The order is whatever Directory.GetFiles returns. The "first" match recorded below is
        ' the first in that order.
        For Each _file As String In Directory.GetFiles(verzeichnis, "*.csv")
            Try
                Using reader As New StreamReader(_file)
                    ' Only the first line is read. A file with an empty first line is read as an
                    ' empty string and simply fails the comparison, while a completely empty file
                    ' returns Nothing.
                    Dim header As String = reader.ReadLine()
                    If header IsNot Nothing Then
                        ' The trimmed line must equal the whole header string, all 44
                        ' semicolon-separated names in order. Only upper/lower case may differ.
                        If header.Trim().Equals(m_SpaltenNamen_b4t, StringComparison.OrdinalIgnoreCase) Then
                            anzahl += 1
                            ' Name and date are taken from the first match only. With several
                            ' matches they point to that file, but GibtEsRohdaten then rejects the
                            ' import anyway.
                            If anzahl = 1 Then
                                m_ErstellungsDatum = File.GetCreationTime(_file)
                                m_Dateiname_b4t = Path.GetFileName(_file)
                            End If
                        End If
                    End If
                End Using
            Catch ex As Exception
                ' Fehlerbehandlung, falls eine Datei nicht gelesen werden kann
                MessageBox.Show("Die Datei ''" & Path.GetFileName(_file) & "'' konnte nicht gelesen werden:" & Environment.NewLine & ex.Message,
                                "Datei nicht lesbar",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Next

        ' Files that threw while being opened or read were reported by the Catch and skipped. They do
        ' not add to the count.
        Return anzahl

    End Function

End Module
