''' <summary>
''' Mails offers for a chosen span of rows in the shared season table and skips rows without an
''' address. It then saves and refilters frmAngebote before closing.
''' </summary>
Public Class frmAngebotAngebotMenüMail
    Private Sub frmMailmenü_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmAngebote.Enabled = True
    End Sub

    Private Sub frmMailmenü_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim strAnzahlDatensätzeMitMail As String
        strAnzahlDatensätzeMitMail = GetAnzahlKundenDatensätzeMitMailAdresse()

        frmAngebote.Enabled = False
        gbAuswahl.Text = "Mail-Optionen (" & strAnzahlDatensätzeMitMail & " Datensätze mit Mailadresse vorhanden)"
        ' The Bis maximum is replaced by the row count so the span cannot run past the last row.
        ' Von keeps its designer maximum of 999.
        nudSendenBisDatensätzt.Maximum = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows.Count
    End Sub

    ''' <summary>
    ''' This is the inverse of the print dialog's count: it counts non-empty Mailadresse values, and
    ''' DBNull counts as empty.
    ''' </summary>
    Private Function GetAnzahlKundenDatensätzeMitMailAdresse() As String
        Dim zaehler As Integer
        Dim drSaison As DataRow

        Dim dtSaison As DataTable
        dtSaison = g_dsAngeboteKundenReifenFürSaison.Tables(0)

        With dtSaison
            For i = 0 To .Rows.Count - 1
                drSaison = .Rows(i)
                If drSaison.Item("Mailadresse").ToString <> "" Then
                    zaehler += 1
                End If
            Next
        End With

        Return CStr(zaehler)
    End Function

    Private Sub cmdAngeboteSenden_Click(sender As Object, e As EventArgs) Handles cmdAngeboteSenden.Click
        Dim drSaison As DataRow
        Dim dtSaison As DataTable
        Dim strDateiname As String

        Select Case MessageBox.Show("Haben Sie alle Angebote überprüft?", "Angebote korrekt?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                g_bolAngebotDrucken = False

                dtSaison = g_dsAngeboteKundenReifenFürSaison.Tables(0)

                With dtSaison
                    ' Von and Bis are 1-based row positions, not key values: Von 3 and Bis 5 visit
                    ' rows 2, 3 and 4. Rows without an address inside the span are skipped but
                    ' still use up a position.
                    For i As Integer = CInt(nudSendenVonDatensätzt.Value - 1) To Math.Min(CInt(nudSendenBisDatensätzt.Value) - 1, .Rows.Count - 1)
                        drSaison = .Rows(i)

                        If drSaison.Item("Mailadresse").ToString <> "" Then
                            strDateiname = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(drSaison.Item("Angebot"))
                            ' Both calls get the same row index i, and the HTML step runs before
                            ' the send. The second sende_E_Mail argument is True when "ohne
                            ' Vorschau" is selected.
                            SetAngebotJeKundeHTML(i, False, g_strSaison)
                            sende_E_Mail(i, optAngeboteOhneVorschau.Checked, False, g_strSaison)
                        End If

                        ' The stop is tested after the row is handled, so the Bis row itself is
                        ' included.
                        If i = CInt(nudSendenBisDatensätzt.Value) - 1 Then
                            Exit For
                        End If
                    Next
                End With

                ' These run once, after the whole loop, so the changes are saved and the list
                ' refiltered before the dialog closes.
                frmAngebote.ÄnderungenSpeichern()
                frmAngebote.GetFilterAngebote()

                Me.Close()
            Case DialogResult.No

        End Select

    End Sub
End Class
