''' <summary>
''' When the form loads, it binds the grid to the first table of g_dsMangelKundenReifen, fixes each
''' column at its content-fitted width plus two pixels, and shows the row count in the group box
''' caption. The CellPainting handler then tints unselected data rows with odd indices.
''' </summary>
Public Class frmKundenMangelListe

    Private Sub KundendatenInDgvLaden()

        Dim i As Integer

        With dgvKunden

            .Rows.Clear()

            .DataSource = g_dsMangelKundenReifen.Tables(0)

            For i = 0 To .Columns.Count - 1
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            ' Reading Width after AllCells sizing and then switching to None keeps the measured
            ' width as a fixed width; for example, 80 becomes 82.
            For i = 0 To .Columns.Count - 1
                Dim nBreite As Integer = .Columns(i).Width
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(i).Width = nBreite + 2
            Next

            gbxKundendaten.Text = .RowCount & " Datensätze in Liste"

        End With

    End Sub

    Private Sub dgvKunden_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvKunden.CellPainting

        ' Kopfzeile und erste Spalte ignorieren  
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        End If

        ' Nur gerade Zeilen akzeptieren  
        If (e.RowIndex And &H1) = 0 Then
            Return
        End If

        ' Nicht selektierte akzeptieren  
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then
            Return
        End If

        ' Hintergrund und restliche Zellbestandteile für diese Zelle anpinseln
        Dim parts = e.PaintParts And Not DataGridViewPaintParts.Background
        e.Graphics.FillRectangle(Brushes.Honeydew, e.CellBounds)
        e.Paint(e.CellBounds, parts)
        e.Handled = True
    End Sub

    Private Sub frmKunden_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call KundendatenInDgvLaden()

    End Sub

End Class
