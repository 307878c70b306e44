Public Class frmToolNutzerÜbersicht

    ''' <summary>
    ''' Runs on form load, before the window first appears.
    ''' </summary>
    Private Sub ToolNutzer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With dgvToolNutzer
            ' g_dsToolNutzer must already hold at least one table here.
            .DataSource = g_dsToolNutzer.Tables(0)
        End With
    End Sub
End Class
