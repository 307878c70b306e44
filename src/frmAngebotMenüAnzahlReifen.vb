Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox

''' <summary>
''' A dialog that switches the first offer between 2 and 4 tyres. The offers form stays disabled
''' while it is open.
''' </summary>
Public Class frmAngebotMenüAnzahlReifen
    Private m_intKunden_ID As Integer
    Private m_strAnzahlReifen As String
    Private m_strAnzahlReifenAktuell As String

    Public Overloads Sub Show(strAnzahlReifen As String, intKunden_ID As Integer)
        MyBase.Show()

        ' This is re-enabled in FormClosed, which runs after both Yes and No.
        frmAngebote.Enabled = False
        gbAktuelleAnzahlReifen.Text = "Reifenanzahl aktuell: " + strAnzahlReifen
        m_strAnzahlReifen = strAnzahlReifen
        m_strAnzahlReifenAktuell = strAnzahlReifen
        LadeCboStückzahl()
        cmdStückzahlReifenÄndern.Text = "Stückzahl Reifen auf " + m_strAnzahlReifen + " ändern"
        cmdStückzahlReifenÄndern.Enabled = False
        ' The stored ID is one less than the value passed in, e.g. 5 becomes 4. That value goes to
        ' both season lookups.
        m_intKunden_ID = intKunden_ID - 1
    End Sub

    Private Sub LadeCboStückzahl()
        Dim sarrStückzahl() As String = {"2", "4"}
        With cboSucheStückZahlReifen
            .Items.Clear()
            .Items.AddRange(sarrStückzahl)
            .Text = m_strAnzahlReifen
        End With

    End Sub

    Private Sub cboSucheStückZahlReifen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSucheStückZahlReifen.SelectedIndexChanged
        cmdStückzahlReifenÄndern.Text = "Stückzahl Reifen auf " + cboSucheStückZahlReifen.Text + " ändern"
        ' m_strAnzahlReifen is overwritten on every selection. The comparison is against the count
        ' the dialog was opened with, and the click handler uses the last chosen value.
        If cboSucheStückZahlReifen.Text <> m_strAnzahlReifenAktuell Then
            cmdStückzahlReifenÄndern.Enabled = True
        Else
            cmdStückzahlReifenÄndern.Enabled = False
        End If
        m_strAnzahlReifen = cboSucheStückZahlReifen.Text


    End Sub

    Private Sub frmAngebotMenüAnzahlReifen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        frmAngebote.Enabled = True
    End Sub

    ''' <summary>
    ''' On Yes, offer 1 is deleted and rebuilt with the chosen count.
    ''' </summary>
    Private Sub cmdStückzahlReifenÄndern_Click(sender As Object, e As EventArgs) Handles cmdStückzahlReifenÄndern.Click
        Dim Frage As DialogResult
        Frage = MessageBox.Show("Sind Sie sicher, dass Sie die Anzahl der Reifen vom ersten Angebot ändern wollen?", "Sicherheitsabfrage", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Frage = DialogResult.Yes Then

            frmAngebote.AngebotLöschen(1)
            ' The value is always "2" or "4" from the combo list.
            g_intAnzahlReifenDesKunden = Convert.ToInt16(m_strAnzahlReifen)

            ' The global flag is set only while the offer is being rebuilt.
            g_bolStückzahlReifenÄndern = True
            If GetKundenReifenFürSaison(m_intKunden_ID) Then
                ' Offer 1 is recreated only when the first season tyre ID is positive. Otherwise
                ' the deletion is still saved and the list refreshed.
                If g_arrReifenIDSaison(0) > 0 Then
                    If GetAngebotAusReifenDatenFürSaison(m_intKunden_ID, g_arrReifenIDSaison(0), 1) Then
                    End If
                End If
            End If

            frmAngebote.ÄnderungenSpeichern()
            frmAngebote.GetFilterAngebote()
            g_bolStückzahlReifenÄndern = False

        End If

        ' Closing raises FormClosed, which re-enables the offers form.
        Close()
    End Sub
End Class
