''' <summary>
''' Builds the tyre totals when the form loads and shows them in the grid. The rows come from the
''' first table of g_dsMangelKundenReifen. They are summed per dimension and seal type and reduced
''' to distinct rows. The export button writes that same distinct table.
''' </summary>
Public Class frmMengengerüst2

    Dim m_dsMengengerüstKundenReifen As New DataSet
    Dim m_dvMengengerüstKundenReifen As DataView
    Dim m_DT As DataTable
    ''' <summary>
    ''' Holds the deduplicated totals that both the grid and the CSV export use; it stays Nothing
    ''' until SetKundenReifenMengengerüst has run.
    ''' </summary>
    Dim dtOhneDuplikate As DataTable

    '*************************************************************************************************
    ' Tabelle ermittelt die Stückzahl der Reifen eines Kunden nach dem Kriterium Reifendimension  *
    '*************************************************************************************************
    Private Sub SetKundenReifenMengengerüst()

        Dim NeueDatenZeile As DataRow

        m_DT = New DataTable
        With m_DT.Columns
            .Add("Dimension", Type.GetType("System.String"))
            .Add("Seal", Type.GetType("System.String"))
            .Add("Stück", Type.GetType("System.Int32"))
        End With



        ' The first table of g_dsMangelKundenReifen must have the columns Dimension, Seal and
        ' Stück; each of its rows is copied one to one into m_DT.
        With g_dsMangelKundenReifen.Tables(0)


            For Zeile = 0 To .Rows.Count - 1
                NeueDatenZeile = m_DT.NewRow

                ' Replacing "ZR" with "R" makes, for example, "225/45ZR17" and "225/45R17" the
                ' same dimension, so they land in one group.
                NeueDatenZeile("Dimension") = Replace(.Rows(Zeile).Item("Dimension"), "ZR", "R")
                NeueDatenZeile("Seal") = .Rows(Zeile).Item("Seal")
                NeueDatenZeile("Stück") = .Rows(Zeile).Item("Stück")
                m_DT.Rows.Add(NeueDatenZeile)
            Next Zeile
        End With

        ' Summing must come before ToTable(True), because rows of one group only become identical
        ' once each of them carries the group total.
        SetKundenReifenMengengerüstDimension()

        ' ToTable(True) keeps distinct rows over all columns: (R17, A, 2) and (R17, A, 3) both
        ' become (R17, A, 5) after summing, then one row remains.
        dtOhneDuplikate = m_DT.DefaultView.ToTable(True)

        m_dsMengengerüstKundenReifen = New DataSet
        m_dsMengengerüstKundenReifen.Tables.Add(dtOhneDuplikate)

    End Sub

    Private Sub SetKundenReifenMengengerüstDimension()

        ' Anonymous types with Key fields compare by value, so rows with equal Dimension and Seal
        ' share one group.
        Dim query = m_DT.AsEnumerable().GroupBy(Function(r) New With {Key .Dimension = r.Field(Of String)("Dimension"),
                                                                      Key .Seal = r.Field(Of String)("Seal")})

        For Each RowGroup In query
            ' A Stück value that does not parse as Int32 counts as 0, because TryParse leaves
            ' intWert at 0; Enumerable.Sum over Int32 throws OverflowException if the total
            ' exceeds Int32.MaxValue.
            Dim intStück As Int32 = RowGroup.Sum(Function(r)
                                                     Dim intWert As Int32
                                                     Int32.TryParse(r("Stück").ToString(), intWert)
                                                     Return intWert
                                                 End Function)
            ' The group's rows are the rows of m_DT itself, so each of them is overwritten in
            ' place with the group total.
            For Each Datenzeile In RowGroup
                Datenzeile("Stück") = intStück
            Next
        Next

    End Sub

    Private Sub DatenMengengerüstAusgeben()
        Dim intCount As Integer

        ' Only the view is sorted by Dimension as text, so the grid is ordered while
        ' dtOhneDuplikate keeps the unsorted order.
        m_dvMengengerüstKundenReifen = New DataView(Me.m_dsMengengerüstKundenReifen.Tables(0))
        m_dvMengengerüstKundenReifen.Sort = "Dimension"

        With dgvMengenGerüst
            .Rows.Clear()
            .DataSource = m_dvMengengerüstKundenReifen
            ' The first pass lets every column measure its content, so that Width then holds the
            ' fitted width.
            For intCount = 0 To .Columns.Count - 1
                .Columns(intCount).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            ' The second pass fixes each measured width with None, and the last column ends on
            ' Fill to take the remaining width of the grid.
            For intCount = 0 To .Columns.Count - 1
                Dim intSpaltenBreite As Integer = .Columns(intCount).Width

                .Columns(intCount).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(intCount).Width = intSpaltenBreite

                .Columns(.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next
            ' RowCount equals the number of data rows, because AllowUserToAddRows is False and no
            ' new-row line is counted.
            gbxMengenGerüst.Text = .RowCount & " Datensätze in Liste"
        End With
    End Sub


    Private Sub dgvMengenGerüst_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvMengenGerüst.CellPainting
        ' Sicherstellen, dass es sich nicht um den Header handelt
        ' 1) Zeile gerade --> nicht einfärben
        ' ist das unterste Bit von e.RowIndex AND 1 gleich 0 --> Zahl gerade
        ' 2) Zeile selected --> nicht einfärben

        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        ' Row index 1 gives 1 And 1 = 1 and is painted Honeydew; row index 0 gives 0 and keeps the
        ' default background, which produces the stripes.
        If (e.RowIndex And 1) = 0 Then Exit Sub
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then Exit Sub

        ' PaintParts ohne Background: unterstes Bit auf 0
        Dim parts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background

        ' ausfüllen mit Farbe
        e.Graphics.FillRectangle(Brushes.Honeydew, e.CellBounds)

        ' zu malende Teile festlegen
        e.Paint(e.CellBounds, parts)

        ' Handled stops the grid's own painting, which would otherwise paint the background over
        ' the Honeydew fill.
        e.Handled = True

    End Sub

    Private Sub cmdExportToTXT_Click(sender As Object, e As EventArgs) Handles cmdExportToCSV.Click
        Dim strPfad As String = g_strPfadTool & "\Exporte\Mengengerüst_Kunden_Reifen_nach_Dimension.csv"
        ' The export uses the distinct, unsorted table, so the file holds the grid's rows but not
        ' in the grid's Dimension order.
        ExportiereDataTableNachCsv(dtOhneDuplikate, strPfad)

    End Sub

    Private Sub frmMengengerüst_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The order matters, because DatenMengengerüstAusgeben reads Tables(0) of the dataset that
        ' this call creates.
        SetKundenReifenMengengerüst()
        DatenMengengerüstAusgeben()

    End Sub

End Class
