Imports FENLAFEN.modVar

Public Class frmKundenStamm
    ''' <summary>
    ''' The customer file is read once, while the form instance is being constructed, from the
    ''' Quellen folder under g_strPfadTool; an exception from reading it propagates out of the
    ''' form's construction, before Load runs.
    ''' </summary>
    Dim m_dtKundenStamm As DataTable = CsvToDataTable(g_strPfadTool & "\Quellen\KundenStammCross.csv")
    ''' <summary>
    ''' Sort and RowFilter are set on this view only when a search is started, so the grid stays
    ''' empty until the first click on the search button.
    ''' </summary>
    Dim m_dvKundenStamm As New DataView(m_dtKundenStamm)

    ''' <summary>
    ''' CSV-Datei in DataTable umwandeln
    ''' </summary>
    ''' <param name="csvDatei">mit Pfad</param>
    ''' <returns>DataTable</returns>
    Private Function CsvToDataTable(ByVal csvDatei As String) As DataTable
        ' The same array holds the header fields first and then each data line in turn.
        Dim strZeileFelder() As String       'Array für Zellen
        Dim datatb As New DataTable                'DataTable

        ' Encoding.Default on .NET Framework is the system's ANSI code page, so the file is
        ' expected in that encoding rather than UTF-8.
        Using tfp As Microsoft.VisualBasic.FileIO.TextFieldParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(csvDatei, System.Text.Encoding.Default)

            tfp.TextFieldType = FileIO.FieldType.Delimited  'Delimited Vorgabe
            tfp.SetDelimiters(";")                          'Delimiter Vorgabe
            tfp.HasFieldsEnclosedInQuotes = True            'Datenfelder haben Hochkommata '"'

            ' The first line supplies the column names, and the filter in KundenStammInDgvLaden
            ' refers to Kennzeichen, Vorname, Nachname, Plz, Ort, Strasse and Fahrgestellnr by
            ' name, so the header must contain exactly these.
            strZeileFelder = tfp.ReadFields()               'Titelzeile in Array einlesen

            ' Columns.Add with only a name creates String columns, so sorting by Kennzeichen is
            ' text order and LIKE compares text.
            For Each column As String In strZeileFelder     'Titelzeile als Spaltennamen in DataTable
                datatb.Columns.Add(column)
            Next

            While Not tfp.EndOfData 'jede Zeile in DataTable als Zeile einfügen
                strZeileFelder = tfp.ReadFields()
                ' A line with fewer fields than the header leaves the remaining cells DBNull,
                ' which later read back as empty text; a line with more fields makes Rows.Add
                ' throw.
                datatb.Rows.Add(strZeileFelder)
            End While

        End Using

        Return datatb 'DataTable als Rückgabewert
    End Function

    ''' <summary>
    ''' Hochkommata im Sucheingabewert für den Filterausdruck maskieren
    ''' </summary>
    Private Function FilterWert(ByVal strWert As String) As String
        ' A single quote would end the string literal in the filter expression, so it is doubled;
        ' O'Neil becomes 'O''Neil%'.
        ' Wildcard and bracket characters are enclosed in brackets so they match literally.
        Return System.Text.RegularExpressions.Regex.Replace(strWert, "[\[\]*%]", "[$0]").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Datagridview füllen und anschließend weitere Optik
    ''' </summary>
    Private Sub KundenStammInDgvLaden()

        'Sortierung des DataViews für den Kunden-Stamm'
        m_dvKundenStamm.Sort = "Kennzeichen ASC"
        ' All seven conditions are joined with AND, and an empty box contributes LIKE '%', so it
        ' restricts nothing. Licence plate and chassis number match anywhere in the value, while
        ' the other fields match only at the start: Vorname "an" finds Anna and Andreas but not
        ' Johanna. Comparison ignores case because DataTable.CaseSensitive defaults to False.
        Dim strRowFilter As String

        'Wenn Sucheingabe für Kennzeichen leer ist, dann setze %'
        If txtSucheKennzeichen.Text = "" Then
            strRowFilter = "Kennzeichen LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = "Kennzeichen LIKE '%" & FilterWert(txtSucheKennzeichen.Text) & "%'"
        End If

        'Wenn Sucheingabe für Vorname leer ist, dann setze %'
        If txtSucheVorname.Text = "" Then
            strRowFilter = strRowFilter & "AND Vorname LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = strRowFilter & "AND Vorname LIKE '" & FilterWert(txtSucheVorname.Text) & "%'"
        End If

        'Wenn Sucheingabe für Name leer ist, dann setze %'
        If txtSucheName.Text = "" Then
            strRowFilter = strRowFilter & "AND Nachname LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = strRowFilter & "AND Nachname LIKE '" & FilterWert(txtSucheName.Text) & "%'"
        End If

        'Wenn Sucheingabe für PLZ leer ist, dann setze %'
        If txtSuchePLZ.Text = "" Then
            strRowFilter = strRowFilter & "AND Plz LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = strRowFilter & "AND Plz LIKE '" & FilterWert(txtSuchePLZ.Text) & "%'"
        End If

        'Wenn Sucheingabe für Ort leer ist, dann setze %'
        If txtSucheOrt.Text = "" Then
            strRowFilter = strRowFilter & "AND Ort LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = strRowFilter & "AND Ort LIKE '" & FilterWert(txtSucheOrt.Text) & "%'"
        End If

        'Wenn Sucheingabe für Straße leer ist, dann setze %'
        If txtSucheStrasse.Text = "" Then
            strRowFilter = strRowFilter & "AND Strasse LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = strRowFilter & "AND Strasse LIKE '" & FilterWert(txtSucheStrasse.Text) & "%'"
        End If

        'Wenn Sucheingabe für Fahrgestellnummer leer ist, dann setze %'
        If txtFahrgestellNummer.Text = "" Then
            strRowFilter = strRowFilter & "AND Fahrgestellnr LIKE '%'"
        Else 'Ansonsten Eingabewert als Filter übernehmen'
            strRowFilter = strRowFilter & "AND Fahrgestellnr LIKE '%" & FilterWert(txtFahrgestellNummer.Text) & "%'"
        End If

        'Gefilterten Dataview an das Datagridview binden'
        m_dvKundenStamm.RowFilter = strRowFilter

        Dim i As Integer

        With dgvKunden
            ' Binding generates the grid columns from the DataTable columns in CSV order, and
            ' RowEnter below relies on this order.
            .DataSource = m_dvKundenStamm

            'Funktion für das Autosizing der Spalte'
            For i = 0 To .Columns.Count - 1
                ' In a first pass, each column is sized to fit its header and every cell of the
                ' currently filtered rows.
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            'Funktion für das feste Hinzufügen der zuvor automatischen Spaltenbreite'
            For i = 0 To .Columns.Count - 1
                ' The fitted width is read back and then fixed, so the width stays at the size
                ' measured for this result and is not recalculated on later repaints. The user can
                ' still resize the column.
                Dim intWidth As Integer = .Columns(i).Width
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(i).Width = intWidth
            Next

            'Übergabe der Anzahl an Datensätzen in Groupbox-Titel'
            If .RowCount = 1 Then
                gbxKundendaten.Text = "ein Datensatz in Liste"
            Else
                gbxKundendaten.Text = (.RowCount & " Datensätze in Liste")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Für jede 2. Zeile eine andere Farbe zuweisen, um Übersichtlichkeit zu verbessern'
    ''' </summary>
    Private Sub dgvKunden_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvKunden.CellPainting
        ' Header cells have a negative row or column index and keep their default painting.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        ' Only rows with an odd index, which are the 2nd, 4th and so on on screen, get the tinted
        ' background.
        If (e.RowIndex And 1) = 0 Then Return
        ' Selected rows are left to default painting so the selection colour stays visible.
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then Return

        ' The cell background has already been filled with Honeydew, so every part except the
        ' background is drawn. Handled = True stops the default painting from covering the fill.
        Dim parts = e.PaintParts And Not DataGridViewPaintParts.Background

        e.Graphics.FillRectangle(Brushes.Honeydew, e.CellBounds)
        e.Paint(e.CellBounds, parts)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Zuweisung von Aktionen beim Laden des Formulars
    ''' </summary>
    Private Sub frmKundenStamm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Wenn sich das Formular öffnet, soll das Textfeld mit der Kennzeichen-Suche aktiviert sein'
        Me.txtSucheKennzeichen.Select()

    End Sub

    ''' <summary>
    ''' Handlung beim Klicken des Suche starten-Buttons
    ''' </summary>
    Private Sub cmdFiltern_Click(sender As Object, e As EventArgs) Handles cmdFiltern.Click
        'Datagridview füllen'
        KundenStammInDgvLaden()
    End Sub

    ''' <summary>
    ''' Beim Antippen einer Zeile soll automatisch ein Formularaufruf mit Daten geschehen'
    ''' </summary>
    Private Sub dgvKunden_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvKunden.RowEnter

        ' Every target field is cleared first. This way a field that is not set for this row, such
        ' as Firma for a private person or Nachname for a company, does not keep the previous
        ' customer's value. The fields are also cleared when RowIndex is negative.
        frmManuellesAngebot.cboAnrede.Text = ""
        frmManuellesAngebot.txtVorname.Text = ""
        frmManuellesAngebot.txtStrasse.Text = ""
        frmManuellesAngebot.txtOrt.Text = ""
        frmManuellesAngebot.txtPLZ.Text = ""
        frmManuellesAngebot.txtMailAdresse.Text = ""
        frmManuellesAngebot.txtKennzeichen.Text = ""
        frmManuellesAngebot.txtFirma.Text = ""
        frmManuellesAngebot.txtNachName.Text = ""

        'Füllen der Textfelder mit dem Inhalt in der Zeile, welche drüber bewegt wurde'
        If e.RowIndex >= 0 Then
            ' Cells are read by position: 0 is Anrede, 1 is the surname or company, 2 is the first
            ' name, then street, town, postcode, e-mail and plate. RowEnter also fires when
            ' binding makes the first row current, so each search immediately fills the quotation
            ' form.
            With dgvKunden
                'aufgezeichnete Daten'
                'Anrede'
                frmManuellesAngebot.cboAnrede.Text = .Rows(e.RowIndex).Cells(0).Value.ToString
                'Vorname'
                frmManuellesAngebot.txtVorname.Text = .Rows(e.RowIndex).Cells(2).Value.ToString
                'Strasse'
                frmManuellesAngebot.txtStrasse.Text = .Rows(e.RowIndex).Cells(3).Value.ToString
                'Ort'
                frmManuellesAngebot.txtOrt.Text = .Rows(e.RowIndex).Cells(4).Value.ToString
                'PLZ'
                frmManuellesAngebot.txtPLZ.Text = .Rows(e.RowIndex).Cells(5).Value.ToString
                'E-Mail Adresse'
                frmManuellesAngebot.txtMailAdresse.Text = .Rows(e.RowIndex).Cells(6).Value.ToString
                'Kennzeichen'
                frmManuellesAngebot.txtKennzeichen.Text = .Rows(e.RowIndex).Cells(7).Value.ToString
                'Erkennung, ob Firma oder Privatperson'
                If .Rows(e.RowIndex).Cells(0).Value.ToString = "Firma" Then
                    ' When Anrede is "Firma", column 1 goes into txtFirma and txtNachName stays
                    ' empty. For any other Anrede it is the other way round.
                    frmManuellesAngebot.txtFirma.Text = .Rows(e.RowIndex).Cells(1).Value.ToString

                Else
                    'Nachname'
                    frmManuellesAngebot.txtNachName.Text = .Rows(e.RowIndex).Cells(1).Value.ToString
                End If
            End With
        End If

    End Sub

End Class
