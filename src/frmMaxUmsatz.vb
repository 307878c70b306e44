Public Class frmMaxUmsatz
    Private Sub frmMaxUmsatz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fixed German culture formats totals the same on any machine, e.g. 1234.5 as "1.234,50
        ' €".
        Dim ci As New System.Globalization.CultureInfo("de-DE")

        ' Totals are read only on load, so later changes do not refresh these labels.
        lblAngebot1.Text = sngUmsatzAngebot1.ToString("C2", ci)
        lblAngebot2.Text = sngUmsatzAngebot2.ToString("C2", ci)
        lblAngebot3.Text = sngUmsatzAngebot3.ToString("C2", ci)

    End Sub

End Class
