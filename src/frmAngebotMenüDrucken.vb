''' <summary>
''' Prints the stored offer PDFs from the shared season table g_dsAngeboteKundenReifenFürSaison,
''' either for every row or only for rows without a mail address, while frmAngebote stays disabled.
''' </summary>
Public Class frmAngebotMenüDrucken
    ''' <summary>
    ''' Runs on every close path, including the Me.Close after printing, so frmAngebote is
    ''' re-enabled.
    ''' </summary>
    Private Sub frmDruckmenü_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmAngebote.Enabled = True
    End Sub

    Private Sub frmDruckmenü_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        frmAngebote.Enabled = False
        g_bolAngebotDrucken = True
        ' The count goes into the option text so the user sees how many PDFs the restricted choice
        ' would print.
        optOhneMailAdresse.Text = "Alle Angebote außer Kunden mit Mail-Adresse (Anzahl: " & GetAnzahlKundenDatensätzeOhneMailAdresse() & ")"
    End Sub

    ''' <summary>
    ''' A DBNull Mailadresse also gives "" from ToString, so it counts as no address, and an empty
    ''' table gives "0". The count is returned as text so it can be joined straight into the option
    ''' label.
    ''' </summary>
    Private Function GetAnzahlKundenDatensätzeOhneMailAdresse() As String
        Dim zaehler As Integer
        Dim drSaison As DataRow

        With g_dsAngeboteKundenReifenFürSaison.Tables(0)
            For i = 0 To .Rows.Count - 1
                drSaison = .Rows(i)
                If drSaison.Item("Mailadresse").ToString = "" Then
                    zaehler += 1
                End If
            Next
        End With

        Return CStr(zaehler)
    End Function

    Private Sub cmdAngebotDrucken_Click(sender As Object, e As EventArgs) Handles cmdAngebotDrucken.Click
        Dim drSaison As DataRow
        Dim dtSaison As DataTable
        Dim strDateiname As String

        ' Nothing prints unless the user confirms, and No leaves the dialog open.
        Select Case MessageBox.Show("Haben Sie alle Angebote überprüft?", "Angebote korrekt?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                g_bolAngebotDrucken = True

                dtSaison = g_dsAngeboteKundenReifenFürSaison.Tables(0)

                With dtSaison
                    If optAlleAngebote.Checked = True Then
                        For i = 0 To .Rows.Count - 1
                            drSaison = .Rows(i)
                            ' The path is the tool folder, then Angebote, then the current
                            ' four-digit year, then the season name joined to the two-digit year,
                            ' then the row's Angebot value. The year comes from the clock at print
                            ' time, not from the row.
                            strDateiname = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(drSaison.Item("Angebot"))
                            PdfDrucken(strDateiname)
                        Next
                    Else
                        For i = 0 To .Rows.Count - 1
                            drSaison = .Rows(i)
                            ' This is the same empty test the count uses, so the number of printed
                            ' PDFs equals the number shown in the option text.
                            If drSaison.Item("Mailadresse").ToString = "" Then
                                strDateiname = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(drSaison.Item("Angebot"))
                                PdfDrucken(strDateiname)
                            End If
                        Next
                    End If
                End With

                Me.Close()

                g_bolAngebotDrucken = False
            Case DialogResult.No

        End Select

    End Sub

End Class
