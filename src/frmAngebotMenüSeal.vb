''' <summary>
''' Flips a customer's seal marking between Ja and Nein in either the all-season or the seasonal
''' tyre table, then rebuilds that customer's offers. Show must run first, because it sets the
''' fields that the click handler reads: the target value, the row index and the table choice. Show
''' also disables frmAngebote, and FormClosed enables it again.
''' </summary>
Public Class frmAngebotMenüSeal
    Private m_intKunden_ID As Integer
    Private m_strSeal As String
    Private m_bolGanzjahr As Boolean
    Private m_strHinweisText As String

    ''' <summary>
    ''' Shadows the base Show. Any strSeal other than "Ja" counts as Nein and is flipped to Ja.
    ''' </summary>
    Sub Show(ByVal strSeal As String, ByVal intKunden_ID As Integer, ByVal bolGanzjahr As Boolean)
        MyBase.Show()
        frmAngebote.Enabled = False
        If strSeal = "Ja" Then
            m_strHinweisText = "von ''Ja'' auf ''Nein'' ändern"
            m_strSeal = "Nein"
        Else
            m_strHinweisText = "von ''Nein'' auf ''Ja'' ändern"
            m_strSeal = "Ja"
        End If

        cmdSealÄndern.Text = "Seal-Reifen " & m_strHinweisText
        ' Stored one lower and used below as the Rows index, so passing 1 addresses Rows(0).
        m_intKunden_ID = intKunden_ID - 1
        m_bolGanzjahr = bolGanzjahr
    End Sub

    Private Sub frmSealMenü_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        frmAngebote.Enabled = True
    End Sub

    Private Sub cmdSealÄndern_Click(sender As Object, e As EventArgs) Handles cmdSealÄndern.Click
        Dim DialogResult = MessageBox.Show("Sind Sie sicher, dass Sie die Seal-Kennzeichnung: " & m_strHinweisText & " wollen?", "Sicherheitsabfrage", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = System.Windows.Forms.DialogResult.Yes Then

            Dim i As Integer

            ' The three current offers are removed first, so the rebuild starts again at offer 1.
            For i = 1 To 3
                frmAngebote.AngebotLöschen(i)
            Next

            ' Advances only when an offer is built. With IDs {7, 0, 9} and both builds succeeding,
            ' offers 1 and 2 are filled with no gap.
            Dim intAngebotID As Integer = 1

            If m_bolGanzjahr = True Then
                g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKunden_ID).Item("Seal") = m_strSeal
                If GetKundenReifenFürGanzjahr(m_intKunden_ID) = True Then
                    ' If the first entry is not positive, no offers are rebuilt. Later
                    ' non-positive entries are skipped.
                    If g_arrReifenIDGanzjahr(0) > 0 Then
                        For Each x As Integer In g_arrReifenIDGanzjahr
                            If x > 0 Then
                                If GetAngebotAusReifenDatenFürGanzjahr(m_intKunden_ID, x, intAngebotID) = True Then
                                    intAngebotID += 1
                                End If
                            End If
                        Next
                    End If
                End If
            Else
                g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(m_intKunden_ID).Item("Seal") = m_strSeal
                If GetKundenReifenFürSaison(m_intKunden_ID) = True Then
                    If g_arrReifenIDSaison(0) > 0 Then
                        For Each x As Integer In g_arrReifenIDSaison
                            If x > 0 Then
                                If GetAngebotAusReifenDatenFürSaison(m_intKunden_ID, x, intAngebotID) = True Then
                                    intAngebotID += 1
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            frmAngebote.ÄnderungenSpeichern()
            frmAngebote.GetFilterAngebote()
        End If
        ' Runs whether or not the user confirmed, so answering No only closes the dialog.
        Me.Close()
    End Sub
End Class
