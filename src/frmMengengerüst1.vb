Imports System.Data
''' <summary>
''' Load builds the aggregated table first and only then binds it, so the grid and the CSV export
''' both use the same distinct rows.
''' </summary>
Public Class frmMengengerüst1

    Private m_dsMengengerüstKundenReifen As New DataSet
    Private m_dvMengengerüstKundenReifen As DataView

    ''' <summary>
    ''' Working copy with one row per stored tire record; its Stück values are later overwritten
    ''' with group totals.
    ''' </summary>
    Private m_DT As DataTable
    ''' <summary>
    ''' Distinct rows shown in the grid and written by the export; it is Nothing until Load has run.
    ''' </summary>
    Private dtOhneDuplikate As DataTable


    ''' <summary>
    ''' Reads g_dsMangelKundenReifen.Tables(0), which must already exist and hold the columns Marke,
    ''' Dimension, Seal and Stück.
    ''' </summary>
    Private Sub SetKundenReifenMengengerüst()

        Dim row As DataRow

        m_DT = New DataTable

        With m_DT.Columns
            .Add("Marke", Type.GetType("System.String"))
            .Add("Dimension", Type.GetType("System.String"))
            .Add("Seal", Type.GetType("System.String"))
            .Add("Stück", Type.GetType("System.Int32"))
        End With

        With g_dsMangelKundenReifen.Tables(0)
            For i As Integer = 0 To .Rows.Count - 1
                row = m_DT.NewRow
                row("Marke") = .Rows(i)("Marke")
                ' Folding "ZR" into "R" puts for example "225/45ZR17" and "225/45R17" into the
                ' same group.
                row("Dimension") = Replace(.Rows(i)("Dimension"), "ZR", "R")
                row("Seal") = .Rows(i)("Seal")
                row("Stück") = .Rows(i)("Stück")
                m_DT.Rows.Add(row)
            Next
        End With

        ' Must run before ToTable, because it writes each group's total into all rows of that
        ' group, which is what makes them duplicates.
        SetKundenReifenMengengerüstMarkeUndDimension()

        ' Distinct over all four columns; e.g. (A, 205/55R16, X, 2) and (A, 205/55R16, X, 4) both
        ' become 6 and collapse into one row with 6.
        dtOhneDuplikate = m_DT.DefaultView.ToTable(True)

        m_dsMengengerüstKundenReifen = New DataSet
        m_dsMengengerüstKundenReifen.Tables.Add(dtOhneDuplikate)

    End Sub

    ''' <summary>
    ''' The anonymous type uses Key fields, so rows are grouped by equal Marke, Dimension and Seal
    ''' values rather than by object identity.
    ''' </summary>
    Private Sub SetKundenReifenMengengerüstMarkeUndDimension()
        'Nach Marke, Dimension und Seal gruppiert, Summe der Anzahl der Reifen ausrechnen
        Dim markeUndDimension = m_DT.AsEnumerable() _
        .GroupBy(Function(r) New With _
                          { _
                            Key .Marke = r.Field(Of String)("Marke"), _
                            Key .Dimension = r.Field(Of String)("Dimension"), _
                            Key .Seal = r.Field(Of String)("Seal") _
                          })

        'Ergebnis-Datensätze mit der Summe der Anzahl der Reifen ergänzen
        For Each group In markeUndDimension
            'Summe bilden
            Dim sum = group.Sum(Function(r)
                                    Dim anzahl As Integer
                                    ' A count that does not parse, such as DBNull turning into an
                                    ' empty string, adds 0 instead of throwing.
                                    Integer.TryParse(r("Stück").ToString, anzahl)
                                    Return anzahl
                                End Function)

            For Each row In group
                ' Every row of the group receives the same total, so afterwards the rows of one
                ' group differ in no column.
                row("Stück") = sum
            Next
        Next

    End Sub

    Private Sub DatenMengengerüstAusgeben()

        m_dvMengengerüstKundenReifen = New DataView(m_dsMengengerüstKundenReifen.Tables(0))
        ' The sort is textual, so "195/65R15" comes before "205/55R16" because character order
        ' decides.
        m_dvMengengerüstKundenReifen.Sort = "Dimension"

        With dgvMengenGerüst
            .Rows.Clear()
            .DataSource = m_dvMengengerüstKundenReifen

            'automatische Spaltenbreite:
            For i As Integer = 0 To .Columns.Count - 1
                ' AllCells first lets each column measure its widest content.
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            'Figure out new Width for column you want to autoadjust
            'save current Style
            For j As Integer = 0 To .Columns.Count - 1
                ' The measured width is kept and auto-sizing switched off so the width no longer
                ' follows the content; the last column ends in Fill mode and takes the remaining
                ' space.
                Dim cWidth As Integer = .Columns(j).Width
                .Columns(j).AutoSizeMode = DataGridViewAutoSizeColumnMode.None 'heals column (it will not take a new width)
                .Columns(j).Width = cWidth 'reapply column width saved earlier
                .Columns.Item(.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next

            ' With AllowUserToAddRows off there is no extra new-row line, so RowCount equals the
            ' number of distinct records.
            gbxMengenGerüst.Text = .RowCount & " Datensätze in Liste"
        End With

    End Sub

    ''' <summary>
    ''' Stripes odd data rows with Honeydew; header cells (index -1), even rows and selected cells
    ''' keep the default painting.
    ''' </summary>
    Private Sub dgvMengenGerüst_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvMengenGerüst.CellPainting
        If Not e.RowIndex >= 0 Then Exit Sub
        If Not e.ColumnIndex >= 0 Then Exit Sub
        If e.RowIndex Mod 2 = 0 Then Exit Sub
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then Exit Sub
        ' Background is removed from the parts so the default paint does not cover the Honeydew
        ' fill, and Handled then stops the grid from painting the cell again.
        Dim paintParts = e.PaintParts And Not DataGridViewPaintParts.Background
        e.Graphics.FillRectangle(Brushes.Honeydew, e.CellBounds)
        e.Paint(e.CellBounds, paintParts)
        e.Handled = True
    End Sub

    Private Sub cmdExportToTXT_Click(sender As System.Object, e As System.EventArgs) Handles cmdExportToCSV.Click

        Dim strPfad As String
        strPfad = g_strPfadTool & "\Exporte\Mengengerüst_Kunden_Reifen_nach_Marke_und_Dimension.csv"

        ' Exports the unsorted table, so the file follows table order, not the grid's Dimension
        ' sort.
        Call ExportiereDataTableNachCsv(dtOhneDuplikate, strPfad)

    End Sub

    Private Sub frmMengengerüst_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SetKundenReifenMengengerüst()
        DatenMengengerüstAusgeben()
    End Sub
End Class
