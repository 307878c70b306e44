Imports System.IO
Imports System.Data
Public Class frmKonfHersteller
    Dim m_strModulName As String = "frmKonfHersteller"
    ''' <summary>
    ''' Field initializers run in declaration order, so this path is built from g_strPfadTool before
    ''' _Datafile below uses it.
    ''' </summary>
    Dim strPfadUndDatei As String = g_strPfadTool & "\Konfig\KonfigHersteller.xml"
    Dim m_strHersteller As String
    Dim m_intPriorität As Integer

    Private m_dtHerstellerFavoriten As New DataTable
    Private m_DSetHerstellerFavoriten As New DataSet
    Private _Datafile As New IO.FileInfo(strPfadUndDatei)

    Private Sub frmKonfHersteller_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Index 8 in this array is "9", so a new favourite defaults to the lowest priority until
        ' the user picks another.
        Dim arrPrioritäten As String() = {"1", "2", "3", "4", "5", "6", "7", "8", "9"}
        With cboPriorität
            .Items.Clear()
            .Items.AddRange(arrPrioritäten)
            .SelectedIndex = 8
            ' The priority box stays disabled until a manufacturer that is not yet a favourite has
            ' been clicked.
            .Enabled = False
        End With

        Try
            ' The "Favorit" table and its key must exist before SetDataGridView reads the XML
            ' file, so loaded rows land in m_dtHerstellerFavoriten, the same table that adding and
            ' removing work on. The dataset name becomes the root element of the saved file.
            SetDatenTabellen()
            m_DSetHerstellerFavoriten.DataSetName = "Reifenhersteller"

            SetDataGridView()
            SetSpaltenbreite()

        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is first sized to fit all its cells, then frozen at that width so later edits do
    ''' not resize it. The last column is switched to Fill so the grid has no empty strip on the
    ''' right.
    ''' </summary>
    Private Sub SetSpaltenbreite()
        Dim intZeile As Integer
        With dgvHerstellerFavoriten
            For intZeile = 0 To .Columns.Count - 1
                .Columns(intZeile).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                'Breite Speichern und Funktion aufheben und Breite dann wieder hinzufügen.
            Next
            For intZeile = 0 To .Columns.Count - 1
                Dim width = .Columns(intZeile).Width
                .Columns(intZeile).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(intZeile).Width = width
                .Columns(.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next
        End With
    End Sub

    ''' <summary>
    ''' The file is written after every add and remove, and removal never drops the last row, so an
    ''' existing file means at least one favourite was stored. Only then may the dialog close, and
    ''' it hands its dataset to g_DSetHerstellerFavoriten for later searches.
    ''' </summary>
    Private Sub frmKonfHersteller_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not File.Exists(g_strPfadTool & "\Konfig\KonfigHersteller.xml") Then
            e.Cancel = True
            MessageBox.Show("Bitte mindestens einen Favoriten hinzufügen!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            g_DSetHerstellerFavoriten = m_DSetHerstellerFavoriten
            e.Cancel = False
        End If
    End Sub

    Private Sub dgvHerstellerListe_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvHerstellerListe.CellClick
        Dim bolExists As Boolean
        Try
            With dgvHerstellerListe
                If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                    m_strHersteller = .Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
            End With

            ' A favourite counts as already present when its name equals the clicked name,
            ' ignoring case. For example, clicking "Michelin" when "michelin" is
            ' stored sets bolExists and stops the add.
            With m_DSetHerstellerFavoriten.Tables(0)
                For intZeile = 0 To .Rows.Count - 1
                    If Not bolExists Then
                        If LCase(m_strHersteller) = LCase(.Rows(intZeile).Item("Hersteller")) Then bolExists = True
                    End If
                Next
            End With

            If bolExists = True Then
                MessageBox.Show("Der Herstelle ''" & m_strHersteller & "'' wurde schon als Favoriten hinzugfügt.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            cboPriorität.Enabled = True
            ' Switches the dialog to add mode with the clicked name shown in the add box.
            Action(True)
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
    Private Sub cmdHerstellerHinzufügen_Click(sender As Object, e As EventArgs) Handles cmdHerstellerHinzufügen.Click
        ' The key (Hersteller, Priorität) makes Rows.Add throw if the same pair is added twice.
        ' Non-numeric text typed into the priority box makes CInt throw. In both cases the error
        ' goes to GetFehlermeldung and no row is saved.
        Dim drNew As DataRow = m_dtHerstellerFavoriten.NewRow

        Try
            drNew("Hersteller") = m_strHersteller
            drNew("Priorität") = CInt(cboPriorität.Text)

            m_dtHerstellerFavoriten.Rows.Add(drNew)
            With dgvHerstellerFavoriten
                .DataSource = m_dtHerstellerFavoriten
            End With

            ' Saving right after the add keeps the file in step with the grid; the closing check
            ' depends on this.
            HerstellerFavoritenXML_Speichern()
            SetSpaltenbreite()

            cboPriorität.Enabled = False
            txtHerstellerHinzufügen.Text = "<< Hersteller wählen!"

        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
    Private Sub dgvHerstellerFavoriten_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvHerstellerFavoriten.CellClick
        Try
            With dgvHerstellerFavoriten
                If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                    m_strHersteller = .Rows(e.RowIndex).Cells("Hersteller").Value
                    ' Reads the priority cell of the clicked row. Together
                    ' with the name it forms the primary key that the removal filter matches.
                    m_intPriorität = .Rows(e.RowIndex).Cells("Priorität").Value
                    Action(False)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdHerstellerLöschen_Click(sender As Object, e As EventArgs) Handles cmdHerstellerEnfernen.Click
        Try
            ' AllowUserToAddRows is off, so RowCount equals the number of favourites. A count of 1
            ' therefore means this is the last favourite.
            If dgvHerstellerFavoriten.RowCount = 1 Then
                MessageBox.Show("Bitte fügen Sie einen weiteren Herstelle hinzu bevor ''" & m_strHersteller & "'' entfernt werden kann!", "Ein Herstelle muß in dieser Liste vorhanden sein", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Single quotes in the name are doubled so the filter expression still parses. Because
            ' name and priority together form the primary key, at most one row matches.
            Dim foundRows() As DataRow = m_dtHerstellerFavoriten.Select("Hersteller = '" & Replace(m_strHersteller, "'", "''") & "' AND Priorität = '" & m_intPriorität & "'")

            For Each drEntfernen As DataRow In foundRows
                drEntfernen.Delete()
            Next

            ' Committing the deletions removes the rows from the table before it is rebound to the
            ' grid and written to the file.
            m_dtHerstellerFavoriten.AcceptChanges()
            dgvHerstellerFavoriten.DataSource = m_dtHerstellerFavoriten

            cmdHerstellerEnfernen.Enabled = False

            txtHerstellerEntfernen.Text = "Hersteller wählen! >>"

            HerstellerFavoritenXML_Speichern()

        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
        ' Runs outside the Try, so the column widths are reset even when the removal failed.
        SetSpaltenbreite()
    End Sub
    Private Sub SetDatenTabellen_alt()
        Dim Key(1) As DataColumn

        Try
            m_dtHerstellerFavoriten = m_DSetHerstellerFavoriten.Tables.Add("Favorit")

            Key(0) = m_dtHerstellerFavoriten.Columns.Add("Hersteller", GetType(String))
            Key(1) = m_dtHerstellerFavoriten.Columns.Add("Priorität", GetType(Integer))

            m_dtHerstellerFavoriten.PrimaryKey = Key
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
    Private Sub SetDatenTabellen()
        m_dtHerstellerFavoriten = m_DSetHerstellerFavoriten.Tables.Add("Favorit")

        Dim dcHersteller As New DataColumn("Hersteller", GetType(String))
        Dim dcPriorität As New DataColumn("Priorität", GetType(Integer))

        m_dtHerstellerFavoriten.Columns.Add(dcHersteller)
        m_dtHerstellerFavoriten.Columns.Add(dcPriorität)

        m_dtHerstellerFavoriten.PrimaryKey = New DataColumn() {dcHersteller, dcPriorität}
    End Sub
    Private Sub SetDataGridView()
        Try
            With dgvHerstellerListe
                .Rows.Clear()
                .DataSource = g_dtHerstellerListe
                .Columns(0).Width = 130
            End With

            With dgvHerstellerFavoriten
                .Rows.Clear()

                ' With no file yet, the empty typed table is bound. Otherwise the file is read
                ' into the existing schema and then written straight back in the dataset's own
                ' format.
                If Not _Datafile.Exists Then
                    .DataSource = m_dtHerstellerFavoriten
                Else
                    m_DSetHerstellerFavoriten.ReadXml(strPfadUndDatei)
                    .DataSource = m_DSetHerstellerFavoriten.Tables(0)
                    HerstellerFavoritenXML_Speichern()
                End If
                .Columns(0).Width = 140
            End With
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub

    Private Sub HerstellerFavoritenXML_Speichern()
        Try
            ' Writes the whole dataset, one "Favorit" element per row under the "Reifenhersteller"
            ' root, replacing the previous file.
            m_DSetHerstellerFavoriten.WriteXml(strPfadUndDatei)
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Toggles between add mode and remove mode: only one of the two buttons is enabled at a time.
    ''' The grid the choice came from gets the focus back.
    ''' </summary>
    Private Sub Action(bolHinzufügen As Boolean)
        Try
            If bolHinzufügen Then
                txtHerstellerEntfernen.Text = "Hersteller wählen! >>"
                txtHerstellerHinzufügen.Text = m_strHersteller
                cmdHerstellerEnfernen.Enabled = False
                cmdHerstellerHinzufügen.Enabled = True
                dgvHerstellerListe.Select()
            Else
                txtHerstellerEntfernen.Text = m_strHersteller
                txtHerstellerHinzufügen.Text = "<< Hersteller wählen!"
                cmdHerstellerEnfernen.Enabled = True
                cmdHerstellerHinzufügen.Enabled = False
                dgvHerstellerFavoriten.Select()
            End If
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try

    End Sub

End Class
