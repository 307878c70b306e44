Imports System.Xml

Module modRohdatenReifenEinlagerungAusRLV

    Private m_dt_ReifenEinlagerung As DataTable
    Private m_strPfadDateiMangelListe As String = g_strPfadTool & "\Quellen\Mangel_Kunden_Reifen.xml"

    ''' <summary>
    ''' Asks for confirmation (default button is No) and then a CSV file. Any exception from reading
    ''' or processing is caught below and only shown in a message box, so the caller never sees it.
    ''' </summary>
    Public Sub GetRohdatenReifenEinlagerungAusRLV()

        Dim result As DialogResult = MessageBox.Show("Möchten Sie die Mangel-Liste der eigelagerten Reifen-Liste aus Ihren (geprüften!) Einlagerungsdaten erstellen?", "Datei zum einlesen im CSV-Format (UTF-8) auswählen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If result = DialogResult.Yes Then
            Using ofd As New OpenFileDialog
                ofd.Filter = "CSV-Dateien (*.csv)|*.csv"

                If ofd.ShowDialog() = DialogResult.OK Then

                    Try

                        ' The table must be stored in the module field before DatenAufbereiten
                        ' runs, because every processing step reads and changes
                        ' m_dt_ReifenEinlagerung directly.
                        m_dt_ReifenEinlagerung = CsvToDataTable(ofd.FileName)
                        DatenAufbereiten()

                    Catch ex As FileIO.MalformedLineException
                        MessageBox.Show($"Fehler in Zeile {ex.Message}", "CSV-Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If

            End Using
        End If

    End Sub

    ''' <summary>
    ''' Builds a table with one text column per mapped header, named by the mapping's target.
    ''' Columns that are not in the mapping are ignored, and every row becomes a DataRow.
    ''' </summary>
    Private Function CsvToDataTable(fileName As String) As DataTable

        Dim dt As New DataTable()
        ' CSV-Leerzeile 1: Anrede;Titel;Name 1;Name 2;E-Mail;Straße;Postleitzahl;Wohnort;Amtl. Kennzeichen;Automarke;Reifenherst./-typ;Reifengröße;Anzahl betroffene Reifen (DOT);einzelne DOT;einzelne Profiltiefen
        Dim mapping As New Dictionary(Of String, String) From {
    {"Anrede", "Anrede"},
    {"Name 1", "Vorname"},
    {"Name 2", "Name"},
    {"E-Mail", "Mailadresse"},
    {"Straße", "Straße"},
    {"Postleitzahl", "PLZ"},
    {"Wohnort", "Ort"},
    {"Amtl. Kennzeichen", "Kennzeichen"},
    {"Lagerort/-platz", "Lagerort"},
    {"Reifenherst./-typ", "Reifenmodell"},
    {"Anzahl betroffene Reifen (DOT)", "Stück"},
    {"einzelne DOT", "DOTs"},
    {"einzelne Profiltiefen", "Profiltiefen"},
    {"Reifengröße", "Dimension"}
}


        Using parser As New FileIO.TextFieldParser(fileName)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(";")
            parser.HasFieldsEnclosedInQuotes = True

            ' An empty file is rejected before ReadFields, so headers is never Nothing in the loop
            ' below.
            If parser.EndOfData Then
                Throw New Exception("Die CSV-Datei ist leer.")
            End If

            ' Kopfzeile lesen
            Dim headers = parser.ReadFields()

            Dim headerIndices As New Dictionary(Of String, Integer)

            For Each spalte In mapping.Keys
                ' Headers are matched after trimming and without regard to case. If a header
                ' appears twice, the first one wins. If any mapped header is missing, the whole
                ' import stops.
                Dim index = Array.FindIndex(headers, Function(h) String.Equals(h.Trim(), spalte, StringComparison.OrdinalIgnoreCase))

                If index = -1 Then
                    Throw New Exception($"Pflichtspalte '{spalte}' fehlt. Die Datei wird nicht eingelesen!")
                End If

                headerIndices.Add(spalte, index)
                dt.Columns.Add(mapping(spalte)) ' Spalte im DataTable anlegen
            Next

            ' Datenzeilen einlesen
            While Not parser.EndOfData
                Dim fields = parser.ReadFields()
                Dim row = dt.NewRow()

                For Each quellSpalte In mapping.Keys
                    Dim index = headerIndices(quellSpalte)

                    ' Short data rows leave the remaining columns DBNull. ToString turns DBNull
                    ' into an empty string, so later steps and the XML get empty text for those
                    ' fields.
                    If index < fields.Length Then
                        row(mapping(quellSpalte)) = fields(index)
                    End If
                Next

                dt.Rows.Add(row)
            End While
        End Using

        ' These columns have no CSV source and start empty. Only the later steps fill Marke,
        ' Firma, SEAL and Mangelbeschreibung, while Titel stays empty.
        Dim arrNewColumns = {"Titel", "Marke", "Firma", "SEAL", "Mangelbeschreibung"}

        For Each newColumnName In arrNewColumns
            dt.Columns.Add(newColumnName)
        Next

        Return dt

    End Function

    ''' <summary>
    ''' The order matters. The defect text needs DOTs and Profiltiefen before SpaltenEntfernen drops
    ''' them. The Firma step must read Vorname and Name before NamenVornameTrennen overwrites Name.
    ''' The SEAL test sees the brand prefix because MarkeÜbertragen runs later.
    ''' </summary>
    Private Sub DatenAufbereiten()

        SetMangelUndSeal()
        FirmaAusNameInFirmaVerschieben()
        NamenVornameTrennen()
        MarkeÜbertragen()
        SpaltenEntfernen()
        XmlMangelListeAusDataTableErstellen()

        MessageBox.Show($"{m_dt_ReifenEinlagerung.Rows.Count} Datensätze wurden in der Mangel-Liste gespeichert.")
        MessageBox.Show("Einige SEAL-Kennzeichnung wurden auf ''Nein'' gesetzt. Bitte prüfen!", "SEAL-Kennzeichnung prüfen!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub

    Private Sub SetMangelUndSeal()

        For Each dr As DataRow In m_dt_ReifenEinlagerung.Rows
            ' Example with DOTs "2318: 2419" and Profiltiefen "3 mm, 4 mm". The text becomes "2318
            ' 2419 | Profil 3, 4" and then "DOT: 2318 2419 | Profil: 3, 4". Colons are removed
            ' before "DOT: " and "Profil:" are added, so only those two colons remain.
            dr("Mangelbeschreibung") = dr("DOTs").ToString() & " | Profil " & dr("Profiltiefen").ToString()
            dr("Mangelbeschreibung") = dr("Mangelbeschreibung").ToString().Replace(":", "")
            dr("Mangelbeschreibung") = dr("Mangelbeschreibung").ToString().Replace(" mm", "")
            dr("Mangelbeschreibung") = "DOT: " & dr("Mangelbeschreibung").ToString()
            dr("Mangelbeschreibung") = dr("Mangelbeschreibung").ToString().Replace("Profil", "Profil:")

            ' InStr returns the position of "Seal", and any position other than zero counts as
            ' True. This tests the full model text, which still starts with the brand characters
            ' at this point.
            If InStr(dr("Reifenmodell").ToString(), "Seal") Then
                dr("Seal") = "Ja"
            Else
                dr("Seal") = "Nein"
            End If
        Next


    End Sub

    Private Sub FirmaAusNameInFirmaVerschieben()

        For Each dr As DataRow In m_dt_ReifenEinlagerung.Rows

            ' For company rows, both name fields are joined into Firma with a space and then
            ' cleared. NamenVornameTrennen later skips these rows because it checks the same
            ' Anrede value.
            If dr("Anrede").ToString() = "Firma" Then
                dr("Firma") = dr("Vorname").ToString() & " " & dr("Name").ToString()
                dr("Vorname") = ""
                dr("Name") = ""
            End If

        Next

    End Sub

    Private Sub NamenVornameTrennen()

        For Each dr As DataRow In m_dt_ReifenEinlagerung.Rows

            If dr("Anrede").ToString() <> "Firma" Then
                ' Only the Vorname column, which holds the "Name 1" field, is split. Its two parts
                ' overwrite both Name and Vorname, so the value that came from "Name 2" is
                ' replaced.
                Dim namen As (String, String) = NameTrennen(dr("Vorname").ToString())
                dr("Name") = namen.Item1
                dr("Vorname") = namen.Item2
            End If

        Next

    End Sub

    Private Sub MarkeÜbertragen()
        Dim dtHerstellerKürzel = ErstelleHerstellerTabelle()

        For Each dr As DataRow In m_dt_ReifenEinlagerung.Rows
            Dim reifenModell As String = dr("Reifenmodell").ToString()
            ' The first four characters are treated as the brand abbreviation. "ABCD Modell X"
            ' gives Marke "ABCD" and Reifenmodell "Modell X". Text shorter than four characters
            ' becomes the Marke in full, and Reifenmodell is left unchanged.
            If reifenModell.Length >= 4 Then

                dr("Marke") = reifenModell.Substring(0, 4).TrimEnd()
                dr("Reifenmodell") = reifenModell.Substring(4).TrimStart()

            Else
                dr("Marke") = reifenModell.TrimEnd()
            End If
            ' The abbreviation is replaced by the manufacturer name from the lookup table. If no
            ' match is found, Marke becomes an empty string.
            dr("Marke") = HerstellerNachKuerzel(dtHerstellerKürzel, dr("Marke").ToString())
        Next

    End Sub

    Private Function HerstellerNachKuerzel(dt As DataTable, kuerzel As String) As String

        ' Returns the Hersteller of the first row whose Kürzel equals the given text exactly.
        Dim row As DataRow = dt.AsEnumerable().FirstOrDefault(Function(r) r.Field(Of String)("Kürzel") = kuerzel)

        If row IsNot Nothing Then
            Return row.Field(Of String)("Hersteller")
        Else
            Return ""
        End If

    End Function

    Private Function NameTrennen(vollName As String) As (String, String)

        Dim vorname As String
        Dim name As String

        ' Beispiel: Eingabe "Nachname, Vorname"
        vollName = vollName.Trim()

        ' "B, A" gives Name "B" and Vorname "A". With more commas, any parts after the second are
        ' dropped. Without a comma, "A B C" gives Name "C" and Vorname "A B", and a single word
        ' becomes the Name with an empty Vorname.
        If vollName.Contains(",") Then
            ' IHK-Variante "Nachname, Vorname"
            Dim teile = vollName.Split(","c)
            name = teile(0).Trim()
            vorname = If(teile.Length > 1, teile(1).Trim(), "")
        Else
            ' Normale Variante "Vorname Nachname"
            Dim teile = vollName.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

            If teile.Length >= 2 Then
                name = teile(teile.Length - 1)
                vorname = String.Join(" ", teile.Take(teile.Length - 1))
            Else
                name = vollName
                vorname = ""
            End If
        End If

        ' Rückgabe als Tupel (Name, Vorname)
        Return (Name:=name, Vorname:=vorname)

    End Function

    Private Sub XmlMangelListeAusDataTableErstellen()

        Dim settings As New XmlWriterSettings With {
            .Indent = True,
            .Encoding = System.Text.Encoding.UTF8,
            .OmitXmlDeclaration = False
        }

        ' The target path is fixed at module start, so each run replaces the XML file written by
        ' the previous run.
        Using writer As XmlWriter = XmlWriter.Create(m_strPfadDateiMangelListe, settings)
            ' Passing True writes standalone="yes" into the XML declaration.
            writer.WriteStartDocument(True)
            writer.WriteStartElement("Kunden")

            For Each dr As DataRow In m_dt_ReifenEinlagerung.Rows
                ' Every row becomes one Kundenzeile with the same fixed child order. Empty or
                ' DBNull values become empty elements rather than being left out.
                writer.WriteStartElement("Kundenzeile")

                writer.WriteElementString("Anrede", dr("Anrede").ToString())
                writer.WriteElementString("Titel", dr("Titel").ToString())
                writer.WriteElementString("Vorname", dr("Vorname").ToString())
                writer.WriteElementString("Name", dr("Name").ToString())
                writer.WriteElementString("Firma", dr("Firma").ToString())
                writer.WriteElementString("Mailadresse", dr("Mailadresse").ToString())
                writer.WriteElementString("Straße", dr("Straße").ToString())
                writer.WriteElementString("PLZ", dr("PLZ").ToString())
                writer.WriteElementString("Ort", dr("Ort").ToString())
                writer.WriteElementString("Kennzeichen", dr("Kennzeichen").ToString())
                writer.WriteElementString("Lagerort", dr("Lagerort").ToString())
                writer.WriteElementString("Marke", dr("Marke").ToString())
                writer.WriteElementString("Reifenmodell", dr("Reifenmodell").ToString())
                writer.WriteElementString("Dimension", dr("Dimension").ToString())
                writer.WriteElementString("SEAL", dr("SEAL").ToString())
                writer.WriteElementString("Stück", dr("Stück").ToString())
                writer.WriteElementString("Mangelbeschreibung", dr("Mangelbeschreibung").ToString())

                writer.WriteEndElement()
            Next


            writer.WriteEndElement()
            writer.WriteEndDocument()
        End Using

    End Sub

    Private Sub SpaltenEntfernen()
        Dim spaltenZuBehalten As String() = {"Anrede", "Titel", "Vorname", "Name", "Mailadresse", "Straße", "PLZ", "Ort", "Kennzeichen", "Lagerort", "Marke", "Reifenmodell", "Dimension", "Firma", "SEAL", "Stück", "Mangelbeschreibung"}
        Dim dt = m_dt_ReifenEinlagerung
        ' Columns are removed from the back so that removing one does not shift the index of a
        ' column not yet checked. Only names that match the keep list exactly survive, which drops
        ' DOTs and Profiltiefen.
        For i As Integer = dt.Columns.Count - 1 To 0 Step -1 ' rückwärts iterieren
            If Not spaltenZuBehalten.Contains(dt.Columns(i).ColumnName) Then
                dt.Columns.RemoveAt(i)
            End If
        Next

    End Sub

End Module
