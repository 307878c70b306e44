Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Imports one supplier CSV from the Rohdaten folder into the XML tyre list. GetRohdaten_OTLG is
''' the entry point: AnzahlCsvMitUeberschrift counts candidate files and stores the first one's name
''' and creation time in module fields, and GibtEsRohdaten accepts exactly one file. After
''' confirmation, DatenAufbereiten loads the file into m_dt_OTLG and derives the flags bolOTLG_EK
''' and bolOTLG_Winter from it. A fixed sequence of steps then filters rows and renames, adds, drops
''' and reorders columns in that shared table. Finally the season's old OTLG rows in the XML file
''' are replaced, or the file is created, and the CSV is deleted.
''' </summary>
Friend Module modRohdaten_OTLG

    ''' <summary>
    ''' Stays Nothing until a matching CSV has been found; then the confirmation text shows it,
    ''' otherwise the text shows nothing in its place.
    ''' </summary>
    Private m_ErstellungsDatum As Date?
    ''' <summary>
    ''' Holds only the name of the first matching CSV, so the loading and deleting steps use that
    ''' file even when more were counted.
    ''' </summary>
    Private m_Dateiname_OTLG As String
    ''' <summary>
    ''' Shared working table that every preparation step changes in place, so the steps depend on
    ''' running in DatenAufbereiten's order.
    ''' </summary>
    Private m_dt_OTLG As DataTable

    ' EK ggf. angepasste R1 Preise
    Dim bolOTLG_EK As Boolean ' EK-OTLG oder VK
    ''' <summary>
    ''' Set from the data, not chosen by the user: it is True only when no row has "13 GJ" in Dim.
    ''' </summary>
    Dim bolOTLG_Winter As Boolean ' Umsortierte OTLG Daten sind Winter-Daten
    ''' <summary>
    ''' Either "Winter" or "Sommer"; it is used both in the dialog text and as the Saison value
    ''' matched when old XML rows are removed.
    ''' </summary>
    Dim m_strSaison As String

    ''' <summary>
    ''' Module field initializers run once, when the module is first used, so g_strPfadTool must
    ''' already be set at that point.
    ''' </summary>
    Dim strPfadDateiReifenListe As String = g_strPfadTool & "\Quellen\Reifen_Liste.xml"

    ''' <summary>
    ''' OTLG-Daten ggfs einlesen
    ''' </summary>
    Public Sub GetRohdaten_OTLG()

        ' When no file is found, or when more than one is found (the application is then closed),
        ' nothing happens here.
        If GibtEsRohdaten() Then
            Dim answer As DialogResult = MessageBox.Show("Möchten Sie die Daten der OTLG (Stand: " & m_ErstellungsDatum & ") einlesen?", "Daten einlesen",
                                                         MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If answer = DialogResult.Yes Then
                DatenAufbereiten()
            Else
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Daten aufbereiten, Zielpfad und Letzte Datei OTLG
    ''' </summary>
    Private Function GibtEsRohdaten() As Boolean
        ' Anzahl der Dateien ab 11.08.2023 CSV-Dateien mit Überschrift
        Dim anzahldateien As Integer = AnzahlCsvMitUeberschrift(g_strPfadTool & "\Rohdaten\")
        ' Also returned after Application.Exit in Case Else, so no import starts while the
        ' application shuts down.
        GibtEsRohdaten = False

        Select Case anzahldateien
            Case 0
                ' Dann gibt es keine Datei
            Case 1
                GibtEsRohdaten = True
            Case Else

                MessageBox.Show("Bitte legen Sie nur eine CSV der OTLG-Daten im Verzeichnis " & g_strPfadTool & "\Rohdaten\ ab!",
                                "Program erneut starten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Application.Exit()
        End Select

    End Function

    ''' <summary>
    ''' Ermittlung der Anzahl CSV-Dateien mit Überschrift
    ''' </summary>
    Public Function AnzahlCsvMitUeberschrift(verzeichnis As String) As Integer
        Dim Anzahl As Integer = 0

        ' Prüfen, ob das Verzeichnis existiert
        If Not Directory.Exists(verzeichnis) Then
            Return 0
        End If

        ' Alle .csv-Dateien im Verzeichnis durchlaufen
        For Each datei As String In System.IO.Directory.GetFiles(verzeichnis, "*.csv")

            ' Any exception while reading the first line leads to the "close the file" message and
            ' Application.Exit. The file is treated as locked by another program.
            Try
                ' Versucht, die erste Zeile der Datei zu lesen
                Dim ersteZeile As String = File.ReadLines(datei).First()
                Dim arrZeile() As String
                ' The header counts only if one semicolon-separated field is exactly "Dim", with
                ' no spaces around it.
                arrZeile = ersteZeile.Split(";"c)

                ' Prüfen, ob die erste Zeile den Spaltennamen der OTLG-Datei enthält
                If arrZeile.Contains("Dim") Then
                    ' Überprüfen, ob die erste Zeile in der Datei vorhanden ist
                    Try
                        ' Reads the same first line a second time. Errors in this inner block are
                        ' ignored and the file is simply not counted.
                        Using reader As New StreamReader(datei)
                            Dim erste_Zeile As String = reader.ReadLine()
                            If erste_Zeile IsNot Nothing Then
                                Anzahl += 1
                                ' Nur testen, ob es nur eine Liste gibt, ansonsten zählt er auf!
                                If Anzahl = 1 Then
                                    ' Only the first matching file is recorded. Later matches only
                                    ' raise the count, and GibtEsRohdaten then rejects a count
                                    ' above one.
                                    m_ErstellungsDatum = File.GetCreationTime(datei)
                                    m_Dateiname_OTLG = Path.GetFileName(datei)
                                End If
                            End If
                        End Using
                    Catch ex As Exception

                    End Try


                End If
            Catch ex As Exception
                MessageBox.Show("Bitte schließen Sie die CSV der OTLG, damit sie vom Programm verarbeitet werden kann!",
                                "CSV-Datei geöffnet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Application.Exit()
            End Try

        Next

        Return Anzahl

    End Function

    ''' <summary>
    ''' CSV-Daten bereinigen und in die Reifen-Liste einfügen
    ''' </summary>
    Private Sub DatenAufbereiten()

        ' OTLG-Datei Laden
        m_dt_OTLG = GetCsvToDataTable(g_strPfadTool & "\Rohdaten\" & m_Dateiname_OTLG)
        ' Must run before SpaltenEntfernen, because the column it renames to Netto would otherwise
        ' be dropped as unknown.
        GetOTLG_EK_VK()
        ' Der Wert "13 GJ" der Spalte "Dim" entspricht den Ganzjahres-Reifen
        GetOTLG_Winter_Sommer()
        Dim strAuswahlOTLG As String
        If bolOTLG_EK Then
            strAuswahlOTLG = "OTLG-Einkauf"
        Else
            strAuswahlOTLG = "OTLG-Verkauf"
        End If

        If bolOTLG_Winter Then
            m_strSaison = "Winter"
        Else
            m_strSaison = "Sommer"
        End If
        ' The user can still cancel here. At this point only m_dt_OTLG and the module flags have
        ' changed, and no file has been touched.
        Dim answer As DialogResult = MessageBox.Show("Möchten Sie die Daten ''" & strAuswahlOTLG & "-" & m_strSaison & "'' einlesen?", "Daten einlesen",
                                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If answer = DialogResult.No Then
            Exit Sub
        End If

        ' Nicht benötigte Datensätze löschen
        DatensätzeLöschen()

        ' Spaltenüberschriften umbenennen
        SpaltenUmbenennen()

        ' Spalten hinzufügen und vorbelegen
        SpaltenHinzufügenUndVorbelegen()

        ' Bei Sommer-Daten die Ganzjahresreifen als Ganzjahr ausweisen
        SetGanzjahresReifen()

        ' Spalten entfernen
        SpaltenEntfernen()

        ' Spatlen umsortieren
        SpatenUmsortieren()

        ' Reifen-Liste einlesen oder neu anlegen
        If File.Exists(strPfadDateiReifenListe) Then
            ' Alle Zeilene mit OTLG Sommer bzw. Winter nach Auswahl entfernen
            OTLG_DatenAusXmlEntfernen()

            ' Gelöschte Datensätze nach der OTLG-Excel einfügen
            XmlAusDataTableEinfügen()

        Else


            ' The new file holds only this import's rows; with no file present, there are no old
            ' entries to remove.
            XmlAusDataTableErstellen()


        End If

        ' Quelldatei löschen
        File.Delete(g_strPfadTool & "\Rohdaten\" & m_Dateiname_OTLG)

        ' The count is taken after DatensätzeLöschen, so rows dropped by their Dim value are not
        ' included.
        MessageBox.Show(m_dt_OTLG.Rows.Count.ToString & " Datensätze der OTLG wurden erfolgreich in der Reifen-Liste gespeichert.",
                        m_Dateiname_OTLG & "'' wurde gelöscht.")

    End Sub

    ''' <summary>
    ''' Needs the Saison column from SpaltenHinzufügenUndVorbelegen, and the Dim column, which
    ''' SpaltenEntfernen later drops. This fixes where it sits in the call order.
    ''' </summary>
    Private Sub SetGanzjahresReifen()

        If Not bolOTLG_Winter Then ' OTLG Sommer Daten

            ' In den Sommerdaten die Ganzjahresreifen als Ganzjahr definieren
            For Each sommerReifen As DataRow In m_dt_OTLG.Rows
                ' Only summer imports are changed. A winter import has no "13 GJ" rows by
                ' definition, since any such row would have made it a summer import.
                If sommerReifen.Item("Dim").ToString = "13 GJ" Then
                    sommerReifen.Item("Saison") = "Ganzjahr"
                End If
            Next
        End If

    End Sub

    Private Sub GetOTLG_EK_VK()

        ' Whether the CSV has an "IS Code" header decides between sales and purchase prices. The
        ' index of the column renamed to Netto follows from that choice: 16 for sales, 15 for
        ' purchase.
        If m_dt_OTLG.Columns.Contains("IS Code") Then
            ' Umbenennen in R1 Preis
            bolOTLG_EK = False
            m_dt_OTLG.Columns(16).ColumnName = "Netto"

        Else
            ' sonst EK
            bolOTLG_EK = True
            m_dt_OTLG.Columns(15).ColumnName = "Netto"
        End If

    End Sub

    Private Sub GetOTLG_Winter_Sommer()


        ' A single "13 GJ" row is enough to make the whole file summer data. A Dim value that is
        ' DBNull reads as Nothing and does not match.
        If m_dt_OTLG.AsEnumerable().Any(Function(r) r.Field(Of String)("Dim") = "13 GJ") Then
            bolOTLG_Winter = False
        Else
            ' Datei enthält Winterdaten
            bolOTLG_Winter = True
        End If

    End Sub

    Private Sub OTLG_DatenAusXmlEntfernen()
        ' Reading from and saving to the same path keeps every entry that does not match the
        ' filter. The new rows are appended afterwards by XmlAusDataTableEinfügen, which reloads
        ' the file.
        Dim doc As XDocument = XDocument.Load(strPfadDateiReifenListe)

        ' Entfernen der vorhandenen OTLG Daten 
        If bolOTLG_Winter Then
            ' Alle Winter-Daten entfernen
            Dim OtlgWinterDaten As List(Of XElement) = doc.Descendants("Reifenzeile") _
                            .Where(Function(x) x.Element("Quelle")?.Value = "OTLG" _
                            AndAlso x.Element("Saison")?.Value = m_strSaison).ToList
            ' Alle Winter-Daten löschen
            For Each WinterReifenZeile As XElement In OtlgWinterDaten
                ' The matches are collected with ToList first, so removing nodes does not disturb
                ' the running Descendants query. Rows that lack a Quelle or Saison element compare
                ' as empty and are kept.
                WinterReifenZeile.Remove()
            Next WinterReifenZeile
        Else
            ' Alle Sommer- und Ganzjahres-Daten entfernen
            Dim OtlgSommerDaten As List(Of XElement) = doc.Descendants("Reifenzeile") _
                            .Where(Function(x) x.Element("Quelle")?.Value = "OTLG" _
                            AndAlso (x.Element("Saison")?.Value = m_strSaison _
                            OrElse x.Element("Saison")?.Value = "Ganzjahr")).ToList
            ' Summer imports also delete the OTLG "Ganzjahr" rows, because SetGanzjahresReifen
            ' gives those rows that value instead of "Sommer".
            For Each SommerReifenZeile As XElement In OtlgSommerDaten
                SommerReifenZeile.Remove()
            Next SommerReifenZeile
        End If
        ' Saved before XmlAusDataTableEinfügen loads the file again; without this save the old
        ' season rows would come back.
        doc.Save(strPfadDateiReifenListe)

    End Sub

    ''' <summary>
    ''' Aus DataTable eine XML anlegen
    ''' jede Zeile eine Condition mit Feldinhalten
    ''' </summary>
    Private Sub XmlAusDataTableEinfügen()

        Dim doc As XDocument = XDocument.Load(strPfadDateiReifenListe)
        Dim elem As XElement = doc.Root

        For Each dataRow As DataRow In m_dt_OTLG.Rows

            ' The child elements follow the same names and order as XmlAusDataTableErstellen, so
            ' entries from both paths have one shape.
            Dim newElement = New XElement("Reifenzeile",
                New XElement("Fabrikat", dataRow.Item("Fabrikat").ToString),
                New XElement("Profil", dataRow.Item("Profil").ToString),
                New XElement("Br", dataRow.Item("Br").ToString),
                New XElement("Ho", dataRow.Item("Ho").ToString),
                New XElement("Zo", dataRow.Item("Zo").ToString),
                New XElement("RF", dataRow.Item("RF").ToString),
                New XElement("LD", dataRow.Item("LD").ToString),
                New XElement("SP", dataRow.Item("SP").ToString),
                New XElement("Kennzeichen", dataRow.Item("Kennzeichen").ToString),
                New XElement("Netto", dataRow.Item("Netto").ToString),
                New XElement("Saison", dataRow.Item("Saison").ToString),
                New XElement("Quelle", dataRow.Item("Quelle").ToString),
                New XElement("Link", dataRow.Item("Link").ToString),
                New XElement("Teilenummer", dataRow.Item("Teilenummer").ToString))

            ' New rows are appended at the end of the root element, after all remaining entries.
            elem.Add(newElement)
        Next

        doc.Save(strPfadDateiReifenListe)

    End Sub

    ''' <summary>
    ''' Erzeugen einer Xml-Datei
    ''' </summary>
    Private Sub XmlAusDataTableErstellen()

        ' Einstellungen fü die Generierung der XML
        Dim xmlsettings As New XmlWriterSettings()
        xmlsettings.Indent = True
        ' With the path overload of XmlWriter.Create these settings decide the file's encoding and
        ' indentation; the True in WriteStartDocument adds standalone="yes".
        xmlsettings.Encoding = Encoding.UTF8
        xmlsettings.OmitXmlDeclaration = False

        ' Start mit der Erzeugung
        Using writer As XmlWriter = XmlWriter.Create(strPfadDateiReifenListe, xmlsettings)

            ' Dokument anlegen
            writer.WriteStartDocument(True)
            ' Wurzelelement einsetzen
            writer.WriteStartElement("Reifen")

            For Each Reifenzeile As DataRow In m_dt_OTLG.Rows

                writer.WriteStartElement("Reifenzeile")
                writer.WriteElementString("Fabrikat", Reifenzeile.Item("Fabrikat").ToString)
                writer.WriteElementString("Profil", Reifenzeile.Item("Profil").ToString)
                writer.WriteElementString("Br", Reifenzeile.Item("Br").ToString)
                writer.WriteElementString("Ho", Reifenzeile.Item("Ho").ToString)
                writer.WriteElementString("Zo", Reifenzeile.Item("Zo").ToString)
                ' An empty or DBNull RF value gives an RF element with no content, so every row
                ' still has all 14 children.
                If String.IsNullOrEmpty(Reifenzeile.Item("RF").ToString) Then
                    writer.WriteStartElement("RF")
                    writer.WriteEndElement()
                Else
                    writer.WriteElementString("RF", Reifenzeile.Item("RF").ToString)
                End If
                writer.WriteElementString("LD", Reifenzeile.Item("LD").ToString)
                writer.WriteElementString("SP", Reifenzeile.Item("SP").ToString)
                writer.WriteElementString("Kennzeichen", Reifenzeile.Item("Kennzeichen").ToString)
                writer.WriteElementString("Netto", Reifenzeile.Item("Netto").ToString)
                writer.WriteElementString("Saison", Reifenzeile.Item("Saison").ToString)
                writer.WriteElementString("Quelle", Reifenzeile.Item("Quelle").ToString)
                writer.WriteElementString("Link", Reifenzeile.Item("Link").ToString)
                writer.WriteElementString("Teilenummer", Reifenzeile.Item("Teilenummer").ToString)

                ' Schließen der aktuellen Zeile
                writer.WriteEndElement()
            Next

            ' Schließen des Root-Elements
            writer.WriteEndElement()

            ' Abschließen des Dokuments
            writer.WriteEndDocument()

        End Using

    End Sub

    Private Sub SpaltenHinzufügenUndVorbelegen()

        ' Spalte Quelle hinzufügen
        Dim newColumn As DataColumn = New DataColumn("Quelle", GetType(String))
        ' When a column is added, existing rows take its DefaultValue. This gives every imported
        ' row Quelle "OTLG" without a loop.
        newColumn.DefaultValue = "OTLG"
        m_dt_OTLG.Columns.Add(newColumn)

        ' Spalte Saison hinzufügen
        Dim newColSaison As DataColumn = New DataColumn("Saison", GetType(String))
        If bolOTLG_Winter Then
            ' The default is set to the season before the column is added, so all rows start with
            ' that season. SetGanzjahresReifen then changes the "13 GJ" rows in summer imports.
            newColSaison.DefaultValue = "Winter"
        Else
            newColSaison.DefaultValue = "Sommer"
        End If
        m_dt_OTLG.Columns.Add(newColSaison)


    End Sub


    ''' <summary>
    ''' Runs after SpaltenEntfernen, so only the listed columns remain in the table.
    ''' </summary>
    Private Sub SpatenUmsortieren()

        Dim SpaltenLetztenStand() As String = {"Fabrikat",
                "Profil", "Br", "Ho", "Zo", "RF", "LD", "SP", "Kennzeichen", "Netto", "Saison", "Quelle", "Link", "Teilenummer"}

        With m_dt_OTLG
            For i = 0 To SpaltenLetztenStand.Length - 1
                If .Columns.Contains(SpaltenLetztenStand(i)) Then
                    ' Each SetOrdinal(i) moves the named column to position i and shifts the
                    ' others back. Working through the list in order leaves Fabrikat at 0, Profil
                    ' at 1, and so on.
                    .Columns(SpaltenLetztenStand(i)).SetOrdinal(i)
                End If
            Next
        End With


    End Sub

    Private Sub DatensätzeLöschen()

        With m_dt_OTLG

            ' Loops from the end so that RemoveAt does not shift rows that are still to be
            ' checked. For example, if rows 3 and 4 match, row 4 is removed first and row 3 keeps
            ' its index.
            For rowIndex = .Rows.Count - 1 To 0 Step -1
                ' Alle Zeilen mit 11 NOT, 40 OFF und 41 OFF N löschen

                If .Rows(rowIndex).Item("Dim").ToString = "11 NOT" _
                    Or .Rows(rowIndex).Item("Dim").ToString = "40 OFF" _
                    Or .Rows(rowIndex).Item("Dim").ToString = "41 OFF N" Then
                    ' The filter compares the whole Dim text exactly. Rows with other values,
                    ' including "13 GJ", are kept.
                    .Rows.RemoveAt(rowIndex)
                End If ' Zeile prüfen

                ' Loop schließen
            Next rowIndex

        End With


    End Sub

    ''' <summary>
    ''' Runs before SpaltenEntfernen, because only the new name "Link" is on its keep list.
    ''' </summary>
    Private Sub SpaltenUmbenennen()


        ' Alter Name => neuer Name
        Dim mydict As New Dictionary(Of String, String) From {
            {"Eprel-Link", "Link"}
        }

        For Each kvp As KeyValuePair(Of String, String) In mydict

            ' Spalte umbenennen
            If m_dt_OTLG.Columns.Contains(kvp.Key) Then
                ' The Contains check lets a CSV without the old column pass without an error; Link
                ' then stays absent.
                m_dt_OTLG.Columns(kvp.Key).ColumnName = kvp.Value
            End If

        Next

    End Sub

    ''' <summary>
    ''' Drops every column not on the list, including Dim. That is why all Dim-based steps must run
    ''' before this one.
    ''' </summary>
    Private Sub SpaltenEntfernen()

        ' Spalten, die enthalten sein sollen
        Dim spaltenListe() As String = {"Fabrikat", "Profil", "Br", "Ho", "Zo",
                    "RF", "LD", "SP", "Kennzeichen", "Netto",
                    "Saison", "Quelle", "Link", "Teilenummer"}

        With m_dt_OTLG
            Dim i As Integer
            ' Loops backwards, like DatensätzeLöschen, so RemoveAt does not shift the indices
            ' still to be visited.
            For i = .Columns.Count - 1 To 0 Step -1
                If Not spaltenListe.Contains(.Columns(i).ColumnName) Then
                    .Columns.RemoveAt(i)
                End If
            Next i
        End With



    End Sub


End Module
