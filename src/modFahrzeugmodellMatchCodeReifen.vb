''' <summary>
''' Turns a vehicle CSV into one row per model and tyre match code. It merges that with the season
''' file already on disk and writes it back. Everything runs through FahrzeugmodellReifenMatchCode
''' and the module-level tables it shares.
''' </summary>
Module modFahrzeugmodellMatchCodeReifen

    ''' <summary>
    ''' Working table: the imported rows, plus the MatchCode, Key and Anzahl columns that are filled
    ''' step by step.
    ''' </summary>
    Private m_dt_FahrzeugmodellUndReifenMatchCode As DataTable
    Private m_dt_FahrzeugmodellUndReifenMatchCodeErgebnis As DataTable
    ''' <summary>
    ''' Public so the contents of the existing season file stay reachable after the run.
    ''' </summary>
    Public m_dt_FahrzeugmodellUndReifenMatchCodeErgebnisAusCSV As DataTable
    ''' <summary>
    ''' Set by DataTable_ExportToCSV from the user's Yes/No answer and returned to the caller.
    ''' </summary>
    Private m_bol_DatenPrüfen As Boolean

    ''' <summary>
    ''' Returns True only if the user asked to check the written file. Parse errors and missing
    ''' columns surface as exceptions.
    ''' </summary>
    Public Function FahrzeugmodellReifenMatchCode(fileName As String) As Boolean

        Dim importTable As New DataTable()
        ' 1) Mapping: CSV-Header => DB-Spaltenname
        Dim mapping = New Dictionary(Of String, String) From {
                                           {"Aktuelle Modellbezeichnung", "Fahrzeugmodell"},
                                           {"Fahrgestellnummer", "Fahrgestellnummer"},
                                           {"Reifendimension", "Dimension"}
                                         }

        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(";")
            ' Quoted fields may contain semicolons.
            parser.HasFieldsEnclosedInQuotes = True
            '------------------------

            ' 2) Kopfzeile einlesen
            If parser.EndOfData Then Throw New Exception("Die CSV-Datei ist leer.")
            Dim headers As String() = parser.ReadFields()
            ' Prüfen, welche Spaltenindizes wir nutzen (mit Match ohne Groß/Kleinschreibung)
            Dim columnIndices As New Dictionary(Of String, Integer)
            For Each expectedHeader In mapping.Keys
                ' Headers are trimmed and compared case-insensitively. If a header appears twice,
                ' the first occurrence is used.
                Dim colIndex As Integer = Array.FindIndex(headers, Function(h) h.Trim().Equals(expectedHeader, StringComparison.OrdinalIgnoreCase))
                If colIndex = -1 Then
                    Throw New Exception($"Pflichtspalte '{expectedHeader}' fehlt in FahrzeugmodellReifenMatchCode. 
                                Die Datei wird nicht eingelesen!")
                End If
                columnIndices.Add(expectedHeader, colIndex)
                ' The columns are named with the database names, not the CSV headers, and are
                ' added in mapping order.
                importTable.Columns.Add(mapping(expectedHeader)) ' Spalte mit DB-Namen anlegen
            Next

            ' 3) Datenzeilen einlesen und nur die gewünschten Felder übernehmen
            While Not parser.EndOfData
                Dim fields As String() = parser.ReadFields()
                Dim newRow As DataRow = importTable.NewRow()
                For Each expectedHeader In mapping.Keys
                    Dim colIndex As Integer = columnIndices(expectedHeader)
                    ' When a row is shorter than the header, the missing fields stay DBNull. Later
                    ' ToString() calls turn them into empty strings.
                    If colIndex < fields.Length Then
                        newRow(mapping(expectedHeader)) = fields(colIndex)
                    End If
                Next
                importTable.Rows.Add(newRow)
            End While
            '------------------------
        End Using

        'Spalten anlegen
        Dim neueSpalten() As String = {"MatchCode", "Key"}
        For Each strSpaltenName As String In neueSpalten
            ' Created empty here and filled later by SetMatchCode and SetKey.
            importTable.Columns.Add(strSpaltenName)
        Next

        m_dt_FahrzeugmodellUndReifenMatchCode = importTable
        Call CSV_FahrzeugmodelleMatchCodeNachSaisonErstellenOderAktualisieren()

        Return m_bol_DatenPrüfen

    End Function

    Private Sub CSV_FahrzeugmodelleMatchCodeNachSaisonErstellenOderAktualisieren()
        Dim strSaison As String
        ' June to October suggests Winter, all other months suggest Sommer. For example, month 10
        ' gives Winter and month 11 gives Sommer.
        If Month(Now()) > 5 And Month(Now()) < 11 Then
            strSaison = "Winter"
        Else
            strSaison = "Sommer"
        End If
        Dim input As String

        ' Repeats until the input is exactly "Sommer" or "Winter" (case-sensitive). Cancel returns
        ' an empty string, so it asks again instead of aborting.
        Do
            input = InputBox("Bitte die Saison festlegen und mit dem Schalter ''Ok'' bestätigen!", "Mögliche Fahrzeugmodelle incl. Match-Code einlesen", strSaison)
            If input = "Sommer" Or input = "Winter" Then
                strSaison = input
                Exit Do
            Else
                MessageBox.Show("Bitte Sommer, oder Winter eingeben und mit dem Schalter ''Ok'' bestätigen!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Loop
        Dim strPfadOrdnerFahrzeugmodelle As String = ($"{g_strPfadTool}\Quellen\Fahrzeugmodelle_{strSaison}.csv")
        ' Path.Combine with a single argument returns it unchanged, so this only checks the season
        ' file path.
        If IO.File.Exists(IO.Path.Combine(strPfadOrdnerFahrzeugmodelle)) Then
            m_dt_FahrzeugmodellUndReifenMatchCodeErgebnisAusCSV = GetCsvToDataTable(strPfadOrdnerFahrzeugmodelle)
            Call SetErgebnisTabelle()
            ' The existing file is passed first, so its rows win when the same model and match
            ' code appear in both.
            m_dt_FahrzeugmodellUndReifenMatchCodeErgebnis = DataTablesZusammenfuehren(m_dt_FahrzeugmodellUndReifenMatchCodeErgebnisAusCSV, m_dt_FahrzeugmodellUndReifenMatchCodeErgebnis)
        Else
            Call SetErgebnisTabelle()
        End If
        Call DataTable_ExportToCSV(strSaison)

    End Sub

    Private Function DataTablesZusammenfuehren(dt1 As DataTable, dt2 As DataTable) As DataTable

        ' If one side is Nothing, a copy of the other is returned.
        If dt1 Is Nothing Then Return dt2.Copy()
        If dt2 Is Nothing Then Return dt1.Copy()

        ' Struktur übernehmen
        Dim result As DataTable = dt1.Clone()

        ' Duplikate unterdrücken (Fahrzeugmodell + MatchCode)
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        ' Zeilen aus dt1 übernehmen
        For Each row As DataRow In dt1.Rows
            ' The duplicate key is trimmed and compared case-insensitively, so it is looser than
            ' the untrimmed Key column from SetKey.
            Dim key = row("Fahrzeugmodell").ToString().Trim() & "|" & _
                      row("MatchCode").ToString().Trim()
            ' HashSet.Add returns False for a key already seen, so only the first occurrence is
            ' kept.
            If seen.Add(key) Then
                result.ImportRow(row)
            End If
        Next

        ' Zeilen aus dt2 übernehmen (wenn sie noch nicht drin sind)
        For Each row As DataRow In dt2.Rows
            Dim key = row("Fahrzeugmodell").ToString().Trim() & "|" & _
                      row("MatchCode").ToString().Trim()
            If seen.Add(key) Then
                result.ImportRow(row)
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' The order is required. Key needs MatchCode, Anzahl needs Key, and the reduction needs both
    ''' before SpaltenEntfernen drops them.
    ''' </summary>
    Private Sub SetErgebnisTabelle()
        Call SetMatchCode()

        Call SetKey()

        Call SetAnzahlKey()

        m_dt_FahrzeugmodellUndReifenMatchCodeErgebnis = NurGroessteAnzahlJeKey(m_dt_FahrzeugmodellUndReifenMatchCode)

        Call SpaltenEntfernen()
    End Sub

    Private Sub SetMatchCode()
        For Each row As DataRow In m_dt_FahrzeugmodellUndReifenMatchCode.Rows
            row("MatchCode") = NurMatchCodeAusDimension(row("Dimension").ToString())
        Next
    End Sub
    ''' <summary>
    ''' Keeps the first seven digits. For example, "205/55 R16 91V" becomes "205551691" and then
    ''' "2055516". A text with no digits gives "".
    ''' </summary>
    Public Function NurMatchCodeAusDimension(strText As String) As String
        ' Leere Eingaben abfangen
        If String.IsNullOrEmpty(strText) Then Return ""

        ' 2) Alle Nicht-Ziffern (0-9) entfernen
        Dim onlyDigits = System.Text.RegularExpressions.Regex.Replace(strText, "[^0-9]", "")

        ' 3) Nur die ersten 7 Zeichen
        '    (falls es weniger als 7 Zeichen gibt, nimmt Substring automatisch, was da ist)
        Return onlyDigits.Substring(0, Math.Min(7, onlyDigits.Length))
    End Function

    Private Sub SetKey()
        For Each row As DataRow In m_dt_FahrzeugmodellUndReifenMatchCode.Rows
            ' For example, "Golf" with match code "2055516" gives "Golf|2055516".
            row("Key") = row("Fahrzeugmodell").ToString() & "|" & row("MatchCode").ToString()
        Next
    End Sub
    Private Sub SetAnzahlKey()
        Dim dt = m_dt_FahrzeugmodellUndReifenMatchCode
        ' 1) Spalte "Anzahl" anlegen (falls nicht vorhanden)
        If Not dt.Columns.Contains("Anzahl") Then
            ' Typed as Integer, so NurGroessteAnzahlJeKey can sort on it numerically.
            dt.Columns.Add("Anzahl", GetType(Integer))
        End If

        ' 2) Dictionary erzeugen, um die Anzahl je KEY zu berechnen
        Dim countByKey As Dictionary(Of String, Integer) = dt.AsEnumerable() _
        .GroupBy(Function(r) r("Key").ToString()) _
        .ToDictionary(Function(g) g.Key, Function(g) g.Count())

        ' 3) Die Anzahl-Spalte befüllen
        For Each row As DataRow In dt.Rows
            Dim key = row("Key").ToString()
            ' Every row gets the size of its own key group. For example, three rows of
            ' "Golf|2055516" each get 3.
            row("Anzahl") = countByKey(key)
        Next
    End Sub
    Public Function NurGroessteAnzahlJeKey(dt As DataTable) As DataTable
        ' If the table is missing Key or Anzahl, it is returned unchanged.
        If dt Is Nothing OrElse Not dt.Columns.Contains("Key") OrElse Not dt.Columns.Contains("Anzahl") Then
            Return dt
        End If

        ' 1. Für jeden Key die Zeile mit der höchsten Anzahl auswählen
        Dim besteZeilen As List(Of DataRow) = dt.AsEnumerable().
            GroupBy(Function(r) r("Key").ToString()).
            Select(Function(g) g.OrderByDescending(Function(r) Convert.ToInt32(r("Anzahl"))).First()).
            ToList()

        ' 2. Neue DataTable mit gleicher Struktur erzeugen
        Dim neueTabelle As DataTable = dt.Clone()
        For Each row As DataRow In besteZeilen
            neueTabelle.ImportRow(row)
        Next

        Dim sortedView = New DataView(neueTabelle) With {
                            .Sort = "[Fahrzeugmodell] ASC"
                        }
        ' ToTable builds a new table in the view's sort order, sorted by model.
        Return sortedView.ToTable()
    End Function
    Private Sub SpaltenEntfernen()

        ' Everything else is dropped, including Dimension, Key and Anzahl, so the exported file
        ' has these three columns.
        Dim spaltenZumBehalten() As String = {"Fahrzeugmodell", "Fahrgestellnummer", "MatchCode"}


        With m_dt_FahrzeugmodellUndReifenMatchCodeErgebnis
            ' 5. Überflüssige Spalten löschen (rückwärts iterieren!) 
            For i = .Columns.Count - 1 To 0 Step -1
                If Not spaltenZumBehalten.Contains(.Columns(i).ColumnName) Then
                    .Columns.RemoveAt(i)
                End If
            Next
        End With


    End Sub

    Private Sub DataTable_ExportToCSV(strSaison As String)


        ' The same path as the season file read earlier, so that file is overwritten with the
        ' merged result.
        Dim FILE_PATH As String = ($"{g_strPfadTool}\Quellen\Fahrzeugmodelle_{strSaison}.csv") 'Zielpfad

        ' Tabelle exportieren (inkl. Spaltennamen)
        ExportiereDataTableNachCsv(m_dt_FahrzeugmodellUndReifenMatchCodeErgebnis, FILE_PATH)

        ' The default button is No.
        Dim result As MsgBoxResult = MsgBox($"Möchten Sie die erstellte Fahrzeugmodelle_{strSaison}.csv prüfen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + vbDefaultButton2, "Daten prüfen")

        If result = vbYes Then
            m_bol_DatenPrüfen = True
            ' Opens Explorer with the written file selected.
            Process.Start("explorer", "/e,/select," + FILE_PATH)
        Else
            m_bol_DatenPrüfen = False
        End If

    End Sub
End Module
