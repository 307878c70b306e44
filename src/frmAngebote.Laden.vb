Partial Public Class frmAngebote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the global season from m_strTempSaison before the main window is shown again, so
    ''' anything FilterKundenListe reads from g_strSaison already sees the restored value; focus
    ''' then goes back to the customer grid.
    ''' </summary>
    Private Sub frmAngebote_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'beim Schließen des Kundenanlagefensters, Hauptfenster wieder aufrufen

        g_strSaison = m_strTempSaison

        frmMain.Visible = True

        frmMain.FilterKundenListe()
        frmMain.dgvKundenMain.Select()

    End Sub

    ''' <summary>
    ''' Labels the season option with the current season, so a g_strSaison of "Winter" gives
    ''' "Winter-Reifen". The combo boxes are filled and set to their first entry before
    ''' GetFilterAngebote and StatusAusgeben run, so those calls never meet an empty selection. The
    ''' main window is hidden only after loading has finished.
    ''' </summary>
    Private Sub frmAngebote_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        m_strTempSaison = g_strSaison
        optSaison.Text = g_strSaison & "-Reifen"

        LadeCboAnzahlAngebote()
        LadeCboStückzahl()
        GetFilterAngebote()
        StatusAusgeben()

        frmMain.Visible = False

    End Sub
    ''' <summary>
    ''' m_intKundenID is used as a row position in the first table of the current mode (as in
    ''' GetKundenAngebot), not looked up as a key, so it must lie between 0 and Rows.Count - 1 or
    ''' the indexer throws. A DBNull in the Angebot column makes CStr throw as well.
    ''' </summary>
    Private Sub KontextMenuAngebotSteuern()

        'Context Menüstreifen Statuswort je nach Status festlegen
        m_drKundenAngebot = If(m_bolGanzjahr, g_dsAngeboteKundenReifenFürGanzjahr, g_dsAngeboteKundenReifenFürSaison).Tables(0).Rows(m_intKundenID)

        ' Show, print and send are enabled for every status text except exactly "offen", which
        ' disables all three together.
        If CStr(m_drKundenAngebot("Angebot")) <> "offen" Then
            smiAngebotAnzeigen.Enabled = True
            smiAngebotDrucken.Enabled = True
            smiAngebotVersenden.Enabled = True
        Else
            smiAngebotAnzeigen.Enabled = False
            smiAngebotDrucken.Enabled = False
            smiAngebotVersenden.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the offer-count filter with "x" followed by the counts 0 to 3, and selects "x" as the
    ''' default.
    ''' </summary>
    Private Sub LadeCboAnzahlAngebote()

        Dim strAnzahlAngebote = {"x", "0", "1", "2", "3"}

        With cboSucheAnzahlAngebote
            ' Clearing first keeps a repeated call from appending the entries a second time.
            .Items.Clear()
            .Items.AddRange(strAnzahlAngebote)
            .SelectedIndex = 0
        End With

    End Sub


    ''' <summary>
    ''' Fills the tyre-count filter with "x" followed by the counts 1 to 4, and selects "x" as the
    ''' default.
    ''' </summary>
    Private Sub LadeCboStückzahl()

        Dim strAnzahlReifen = {"x", "1", "2", "3", "4"}

        With cboSucheStückZahlReifen
            ' Clearing first keeps a repeated call from appending the entries a second time.
            .Items.Clear()
            .Items.AddRange(strAnzahlReifen)
            .SelectedIndex = 0
        End With

    End Sub

End Class
