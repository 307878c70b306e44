Partial Public Class frmAngebote
    Inherits System.Windows.Forms.Form

#Region "Controls, die bei allen Forms aktiv sind"
    Private Sub txtAnNummer1_TextChanged(sender As Object, e As EventArgs) Handles txtAnNummer1.TextChanged
        ' The button stays disabled only while the box holds exactly " - ". Any other text,
        ' including an empty box, enables it.
        If txtAnNummer1.Text = " - " Then
            cmdAnzeigen1.Enabled = False
        Else
            cmdAnzeigen1.Enabled = True
        End If
    End Sub

    Private Sub txtAnNummer2_TextChanged(sender As Object, e As EventArgs) Handles txtAnNummer2.TextChanged
        ' Same rule as for the first number box, applied to the second button.
        If txtAnNummer2.Text = " - " Then
            cmdAnzeigen2.Enabled = False
        Else
            cmdAnzeigen2.Enabled = True
        End If
    End Sub

    Private Sub txtAnNummer3_TextChanged(sender As Object, e As EventArgs) Handles txtAnNummer3.TextChanged
        ' Same rule again for the third number box and button.
        If txtAnNummer3.Text = " - " Then
            cmdAnzeigen3.Enabled = False
        Else
            cmdAnzeigen3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' es werden Werte aus dem Kundenangebot in die Variablen übertragen. Für die Reifensuche
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetKundenReifen(ByVal bolProfil As Boolean)
        ' If Größe cannot be cast to String, for example when it holds DBNull, the method returns
        ' at once. No global is changed and the grid is not refreshed.
        Try
            g_strReifengröße_Kundenreifen = CType(m_drKundenAngebot.Item("Größe"), String)
        Catch ex As Exception
            Exit Sub
        End Try

        ' The remaining columns are cast without a guard, so a value that cannot be converted in
        ' ID, kmh, LdWert or Stück raises an exception to the caller.
        g_intID_Kundenreifen = CType(m_drKundenAngebot.Item("ID"), Integer)
        ' The customer's tyre is kept in the shared cls_ReifenDesKunden. Its Profil, Fabrikat,
        ' Größe, LastIndex, RF and SealReifen values feed the filter below.
        cls_ReifenDesKunden = New clsReifen(CType(m_drKundenAngebot.Item("Marke"), String),
                                        CType(m_drKundenAngebot.Item("Reifenmodell"), String),
                                        CType(m_drKundenAngebot.Item("Größe"), String),
                                        CType(m_drKundenAngebot.Item("kmh"), Integer),
                                        CType(m_drKundenAngebot.Item("LdWert"), Integer),
                                        CType(m_drKundenAngebot.Item("RF"), String),
                                        CType(m_drKundenAngebot.Item("Seal"), String),
                                        CType(m_drKundenAngebot.Item("Stück"), Integer))
        With cls_ReifenDesKunden
            ' A tyre count of zero ends the search here. The globals set above stay changed, but
            ' the grid keeps its previous rows.
            If .AnzahlReifen = 0 Then Exit Sub
            Dim strProfil As String = .Profil
            ' The count to offer starts at the customer's own count and may be raised below.
            g_intAnzahlReifenDesKunden = .AnzahlReifen
            Dim intTempSpeedIndex As Integer = .WertSpeedIndex
            ' With the plus-one setting, 4 tyres become 5 offered.
            If g_bolAnzahlReifenDesKundenPlusEins = True Then g_intAnzahlReifenDesKunden += 1
            ' Counts 1 and 3 are raised to 2 and 4. The new value is computed from .AnzahlReifen,
            ' so it replaces any plus-one added above: 3 becomes 4, not 5, while 4 with plus-one
            ' stays 5.
            If g_Nur_Gerade_Anzhal_Reifen_anbieten = True Then
                If .AnzahlReifen = 1 Or
               .AnzahlReifen = 3 Then
                    g_intAnzahlReifenDesKunden = .AnzahlReifen + 1
                End If
            End If
            ' For seal tyres, " Seal" is appended to the profile text unless the profile already
            ' contains "Seal".
            If .SealReifen = "Ja" Then
                If InStr(.Profil, "Seal") = 0 Then
                    strProfil &= " Seal"
                End If
            Else
                ' For non-seal sets of exactly 2 or 4 tyres, the profile is cut to its first half
                ' and followed by "%". CInt rounds half to even, so a 9-character profile such as
                ' "Sport Pro" gives 4.5, then 4, then "Spor%". Other counts keep the full profile.
                If .AnzahlReifen = 4 Or
               .AnzahlReifen = 2 Then
                    Dim intLenProfil As Integer = Len(strProfil)
                    strProfil = strProfil.Substring(0, Math.Min(strProfil.Length, CInt(intLenProfil / 2))) & "%"
                End If
            End If
            ' Only the all-season search passes bolProfil through. The seasonal call always passes
            ' False in that position, so the argument matters only in all-season mode.
            If m_bolGanzjahr Then
                GetReifenSucheFavoritenGanzjahr(SetReifenFilter(.Fabrikat, strProfil, .Größe, intTempSpeedIndex, .LastIndex, .RF, .SealReifen, False, bolProfil, True))
            Else
                With cls_ReifenDesKunden
                    GetReifenSucheFavoritenSaison(SetReifenFilter(.Fabrikat, strProfil, .Größe, intTempSpeedIndex, .LastIndex, .RF, .SealReifen, False, False, True))
                End With
            End If

        End With
        ' Runs after either search, so the grid shows the view that the search just filled.
        ReifenAusFavoritenAnzeigen()

    End Sub

    Private Sub ReifenAusFavoritenAnzeigen()
        ' The shared sort expression g_strSort is applied to the view of the current mode before
        ' it is copied.
        If m_bolGanzjahr Then
            g_dvErgebnisAusFilterFavoritenAus_Ganzjahr.Sort = g_strSort
        Else
            g_dvErgebnisAusFilterFavoritenAus_Saison.Sort = g_strSort
        End If

        With dgvReifenSuche
            If m_bolGanzjahr Then
                ' ToTable copies the sorted rows into a new table. The grid therefore shows a
                ' snapshot, and later view changes appear only when this method runs again.
                .DataSource = g_dvErgebnisAusFilterFavoritenAus_Ganzjahr.ToTable()
            Else
                .DataSource = g_dvErgebnisAusFilterFavoritenAus_Saison.ToTable()
            End If
            If m_bolGanzjahr Then
                ' All columns are first sized to their content. Visible columns are then fixed at
                ' that measured width, so later data does not resize them.
                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next
                For i As Integer = 0 To .Columns.Count - 1
                    ' In the all-season layout, columns 4 to 12, 16 and everything after 18 are
                    ' hidden. Columns 0 to 3, 13 to 15, 17 and 18 stay visible, and column 18
                    ' fills the remaining width. The indexes depend on the column order of the
                    ' favourites table.
                    If i > 3 And i < 13 Or
                   i = 16 Or
                   i > 18 Then
                        .Columns(i).Visible = False
                    Else
                        Dim colWidth As Integer = .Columns(i).Width
                        .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        .Columns(i).Width = colWidth
                    End If
                Next
                .Columns(18).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Else
                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next
                For i As Integer = 0 To .Columns.Count - 1
                    ' In the seasonal layout, columns 4 to 7, 10 and 14 are hidden, and column 13
                    ' takes the remaining width. These indexes also depend on the table's column
                    ' order.
                    If i > 3 And i < 8 Or
                   i = 10 Or
                   i = 14 Then
                        .Columns(i).Visible = False
                    Else
                        Dim colWidth As Integer = .Columns(i).Width
                        .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        .Columns(i).Width = colWidth
                    End If
                Next
                .Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If

            ' The group box caption reports the number of matches. The energy label button is
            ' enabled only when at least one row exists, because it needs a selected tyre ID.
            If .RowCount = 0 Then
                gbxReifenSuchen.Text = ""
                cmdEnergylabelAufrufen.Enabled = False
            Else
                If .RowCount = 1 Then
                    gbxReifenSuchen.Text = "Einen passenden Reifen in den Favoriten gefunden"
                    cmdEnergylabelAufrufen.Enabled = True
                Else
                    gbxReifenSuchen.Text = .RowCount & " passende Reifen in den Favoriten gefunden"
                    cmdEnergylabelAufrufen.Enabled = True
                End If

            End If
        End With
    End Sub

    Private Sub dgvReifenSuche_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvReifenSuche.CellPainting
        ' Only odd data rows that are not selected are custom-painted, which gives alternating
        ' AliceBlue stripes. Headers (index -1), even rows and selected cells keep the default
        ' painting.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 _
           OrElse (e.RowIndex And 1) = 0 _
           OrElse e.State.HasFlag(DataGridViewElementStates.Selected) Then Exit Sub

        ' Background is removed from the parts to paint because the rectangle below already fills
        ' it. Painting the background again would cover the stripe, so the fill must come before
        ' Paint.
        Dim paintParts = e.PaintParts And (Not DataGridViewPaintParts.Background)
        e.Graphics.FillRectangle(Brushes.AliceBlue, e.CellBounds)
        e.Paint(e.CellBounds, paintParts)
        ' Handled = True stops the grid from painting the cell a second time over the custom
        ' drawing.
        e.Handled = True
    End Sub

    Private Sub dgvReifenSuche_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvReifenSuche.RowEnter
        If e.RowIndex < 0 Then Exit Sub

        ' Column 0 must hold the favourites list ID. It is stored globally so that
        ' cmdEnergylabelAufrufen_Click can look the tyre up.
        g_intIdReifenListe = CInt(dgvReifenSuche.Rows(e.RowIndex).Cells(0).Value)
    End Sub

    Private Sub cmdGundlach_Click(sender As Object, e As EventArgs) Handles cmdGundlach.Click
        ZumReifenHändler("https://www.best4tires.com/de/?gad_source=5")

    End Sub

    Private Sub cmdEnergylabelAufrufen_Click(sender As Object, e As EventArgs) Handles cmdEnergylabelAufrufen.Click
        Dim drReifen As DataRow = Nothing
        Dim iReifenDatensatz_Index As Integer

        Try
            If m_bolGanzjahr Then
                ' Find searches the lookup view for the stored ID, and the returned position is
                ' used as a row index into table 0 of the matching dataset. An unknown ID gives
                ' -1, so the row access throws, and the catch only writes to the console.
                iReifenDatensatz_Index = g_dvFindeReifenDatensatzAus_Ganzjahr.Find(g_intIdReifenListe)
                drReifen = g_dsReifenListe_Ganzjahr.Tables(0).Rows(iReifenDatensatz_Index)
            Else
                iReifenDatensatz_Index = g_dvFindeReifenDatensatzAus_Saison.Find(g_intIdReifenListe)
                drReifen = g_dsReifenListe_Saison.Tables(0).Rows(iReifenDatensatz_Index)
            End If
            ' Process.Start opens the Link value with the system's default handler.
            Process.Start(drReifen("Link").ToString())
        Catch ex As Exception
            Console.WriteLine("Fehler beim Öffnen der URL: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' es wird zwischen Ganzjahr oder Saison unterschieden
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub OptSaison_Click(sender As Object, e As EventArgs) Handles optSaison.Click
        ' Bulk create, print and send, and changing the tyre count, are offered only for seasons.
        ' Changing the rim is offered only in all-season mode.
        smiAngebotReifenanzahlÄndern.Enabled = True
        smiAlleAngeboteErstellen.Enabled = True
        smiAlleAngeboteDrucken.Enabled = True
        smiAlleAngeboteVersenden.Enabled = True
        smiKundenReifenFelgeWechseln.Enabled = False

        ' Restores the seasonal name saved in m_strTempSaison, which undoes the "Ganzjahr" set by
        ' optGanzjahr_Click.
        g_strSaison = m_strTempSaison
        m_bolGanzjahr = False

        ' GetFilterAngebote reloads the offer list for the new mode, so the mode flags must be set
        ' before it runs.
        GetFilterAngebote()
    End Sub

    ''' <summary>
    ''' es wird zwischen Ganzjahr oder Saison unterschieden
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub optGanzjahr_Click(sender As Object, e As EventArgs) Handles optGanzjahr.Click

        smiAngebotReifenanzahlÄndern.Enabled = False
        smiAlleAngeboteErstellen.Enabled = False
        smiAlleAngeboteDrucken.Enabled = False
        smiAlleAngeboteVersenden.Enabled = False
        smiKundenReifenFelgeWechseln.Enabled = True
        ' m_strTempSaison is left untouched here, so switching back to seasons can restore the
        ' season name.
        g_strSaison = "Ganzjahr"
        m_bolGanzjahr = True

        GetFilterAngebote()
    End Sub

#End Region

#Region "Toolstrip Angebote"
    Private Sub SmiAngebotAnzeigen_Click(sender As Object, e As EventArgs) Handles smiAngebotAnzeigen.Click
        Dim strDateiname As String = """"
        ' An offer still marked "offen" has no file yet, so the path keeps its initial value.
        ' Otherwise the Angebot column holds the file name.
        If m_drKundenAngebot.Item("Angebot").ToString <> "offen" Then
            If m_bolGanzjahr Then
                ' All-season files are stored under Angebote\<yyyy>\Ganzjahr_<yy>\ and then a
                ' folder named after m_strTempSaison plus "felge". Seasonal files go to
                ' Angebote\<yyyy>\<Saison>_<yy>\. Both use the current year.
                strDateiname = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Ganzjahr_" & DateTime.Now.ToString("yy") & "\" & m_strTempSaison & "felge\" & CStr(m_drKundenAngebot.Item("Angebot"))
            Else
                strDateiname = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenAngebot.Item("Angebot"))
            End If
        End If
        PdfMitAcrobatAnzeigen(strDateiname)
    End Sub

    Private Sub smiAngebotVersenden_Click(sender As Object, e As EventArgs) Handles smiAngebotVersenden.Click
        Try
            If m_bolGanzjahr Then
                SetAngebotJeKundeHTML(m_intKundenID, m_bolGanzjahr, m_strTempSaison)
                sende_E_Mail(m_intKundenID, False, m_bolGanzjahr, m_strTempSaison)
            Else
                ' Seasonal mode first restores g_strSaison from m_strTempSaison and mails with it.
                ' All-season mode passes m_strTempSaison directly. In both modes the offer is
                ' rebuilt just before it is mailed.
                g_strSaison = m_strTempSaison
                SetAngebotJeKundeHTML(m_intKundenID, m_bolGanzjahr, m_strTempSaison)
                sende_E_Mail(m_intKundenID, False, m_bolGanzjahr, g_strSaison)
            End If

            ÄnderungenSpeichern()
            ' An exception while building, mailing or saving shows one message box and skips the
            ' steps after it.
            GetFilterAngebote()
        Catch ex As Exception
            MessageBox.Show("Angebot_versenden_Click " & ex.Message)
        End Try
    End Sub

    Private Sub smiKundenReifenAnzeigen_Click(sender As Object, e As EventArgs) Handles smiAlleAngeboteErstellen.Click
        ' Offers are built only after the user confirms that they were checked.
        Select Case MessageBox.Show("Haben Sie alle Angebote überprüft?", "Angebote korrekt?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                pbToolStripAngeboteErstellen.Visible = True

                With g_dsAngeboteKundenReifenFürSaison.Tables(0)
                    ' Maximum is the last row index (0 for an empty table) because Value is set
                    ' to the loop index, so the last row fills the bar.
                    pbToolStripAngeboteErstellen.Maximum = Math.Max(0, .Rows.Count - 1)
                    For i As Integer = 0 To .Rows.Count - 1

                        ' Every row of the seasonal offer table gets its offer built. False
                        ' selects the seasonal variant regardless of m_bolGanzjahr.
                        SetAngebotJeKundeHTML(i, False, m_strTempSaison)

                        pbToolStripAngeboteErstellen.Value = i
                    Next
                End With
                pbToolStripAngeboteErstellen.Value = 0
                pbToolStripAngeboteErstellen.Visible = False

                ' After the loop, the whole offer table is written to the season XML file. The
                ' form is then cleared and the list reloaded.
                g_dsAngeboteKundenReifenFürSaison.WriteXml(g_strPfadTool & g_strPfadUndDateiAngeboteSaison)
                FelderLeeren()
                GetFilterAngebote()
                MessageBox.Show("Es wurden alle Angebote erstellt.", "Angebote erstellt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Opens Explorer on the seasonal folder of the current year, the same folder
                ' layout that SmiAngebotAnzeigen_Click uses for seasonal offers.
                Process.Start("explorer", g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy"))
            Case DialogResult.No
                MessageBox.Show("Die Angebote werden nicht erstellt.", "Bitte zuvor die Angebote prüfen!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select
    End Sub

    Private Sub smiAlleAngeboteVersenden_Click(sender As Object, e As EventArgs) Handles smiAlleAngeboteVersenden.Click
        frmAngebotAngebotMenüMail.Show()
    End Sub

    Private Sub AngeboteVersenden()
        Select Case MessageBox.Show("Haben Sie alle Angebote überprüft?", "Angebote korrekt?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                Try
                    ' The user's signature HTML is read from the roaming signatures folder with
                    ' the system default encoding and put on the clipboard. If reading fails, a
                    ' message asks for the signature name and sending still goes on.
                    Clipboard.SetText(System.IO.File.ReadAllText("C:\Users\" & g_UserName & "\AppData\Roaming\Microsoft\Signatures\Signatur VELDATRA.htm", System.Text.Encoding.Default))
                Catch ex As Exception
                    MessageBox.Show("Name der Signatur?", "")
                End Try
                pbToolStripAngeboteErstellen.Visible = True

                With g_dsAngeboteKundenReifenFürSaison.Tables(0)
                    pbToolStripAngeboteErstellen.Maximum = Math.Max(0, .Rows.Count - 1)
                    For i As Integer = 0 To .Rows.Count - 1

                        ' True marks bulk sending, and each row index is passed. The closing
                        ' message states that only rows with a stored mail address are sent.
                        sende_E_Mail(i, True, m_bolGanzjahr, g_strSaison)

                        pbToolStripAngeboteErstellen.Value = i
                    Next
                End With
                MessageBox.Show("Alle Angebote, zu denen eine Mail-Adresse hinterlegt ist, wurden mit Outlook versendet.", "Angebote versendet", MessageBoxButtons.OK, MessageBoxIcon.Information)
                pbToolStripAngeboteErstellen.Visible = False
            Case DialogResult.No
                MessageBox.Show("Die Angebote werden nicht versendet.", "Bitte zuvor die Angebote prüfen!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select
    End Sub

    Private Sub smiReifenListeAnzeigen_Click(sender As Object, e As EventArgs) Handles smiReifenListeAnzeigen.Click
        ' frmReifen is opened with the seasonal name in g_strSaison, even while all-season mode is
        ' active.
        g_strSaison = m_strTempSaison
        frmReifen.Show()
    End Sub

    Private Sub smiAlleAngeboteDrucken_Click(sender As Object, e As EventArgs) Handles smiAlleAngeboteDrucken.Click
        frmAngebotMenüDrucken.Show()
    End Sub

    Private Sub smiAngebotDrucken_Click(sender As Object, e As EventArgs) Handles smiAngebotDrucken.Click
        Dim strDateiname As String = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & If(m_bolGanzjahr, "Ganzjahr_" & DateTime.Now.ToString("yy") & "\" & m_strTempSaison & "felge\", g_strSaison & "_" & DateTime.Now.ToString("yy") & "\") & CStr(m_drKundenAngebot.Item("Angebot"))
        PdfDrucken(strDateiname)
    End Sub

#End Region

#Region "Menüs für Angebote"
    Private Sub smiAngebotFelgeWechseln_Click(sender As Object, e As EventArgs) Handles smiKundenReifenFelgeWechseln.Click
        ' While the dialog is open, a further click does nothing. Only a closed or never-created
        ' dialog is replaced.
        If dlgMenüAngebotFelgenWechsel Is Nothing OrElse dlgMenüAngebotFelgenWechsel.IsDisposed Then
            dlgMenüAngebotFelgenWechsel = New frmAngebotMenüFelgenWechsel
            ' The dialog receives the Kennzeichen column, a text and the row ID of the current
            ' offer.
            dlgMenüAngebotFelgenWechsel.Show(m_drKundenAngebot.Item("Kennzeichen"), "Felge wechseln", m_drKundenAngebot.Item("ID"))
        End If
    End Sub

    Private Sub smiAngebotSealÄndern_Click(sender As Object, e As EventArgs) Handles smiKundenReifenSealÄndern.Click
        If dlgMenüAngebotSealÄndern Is Nothing OrElse dlgMenüAngebotSealÄndern.IsDisposed Then
            dlgMenüAngebotSealÄndern = New frmAngebotMenüSeal
            ' The Seal dialog gets the current Seal value, the row ID and the mode flag.
            dlgMenüAngebotSealÄndern.Show(m_drKundenAngebot.Item("Seal"), m_drKundenAngebot.Item("ID"), m_bolGanzjahr)
        End If
    End Sub

    Private Sub smiAngebotReifenanzahlÄndern_Click(sender As Object, e As EventArgs) Handles smiAngebotReifenanzahlÄndern.Click
        If dlgMenüAngebotAnzhalReifenÄndern Is Nothing OrElse dlgMenüAngebotAnzhalReifenÄndern.IsDisposed Then
            dlgMenüAngebotAnzhalReifenÄndern = New frmAngebotMenüAnzahlReifen
            ' The count dialog gets the Anzahl1 column and the row ID.
            dlgMenüAngebotAnzhalReifenÄndern.Show(m_drKundenAngebot.Item("Anzahl1"), m_drKundenAngebot.Item("ID"))
        End If
    End Sub

    Private Sub smiKundenreifenDimensionÄndern_Click(sender As Object, e As EventArgs) Handles smiKundenreifenDimensionÄndern.Click
        If dlgMenüAngebotDimensionÄndern Is Nothing OrElse dlgMenüAngebotDimensionÄndern.IsDisposed Then
            dlgMenüAngebotDimensionÄndern = New frmAngebotMenüDimension
            ' The dimension dialog gets the Dimension column, the row ID and the mode flag.
            dlgMenüAngebotDimensionÄndern.Show(m_drKundenAngebot.Item("Dimension"), m_drKundenAngebot.Item("ID"), m_bolGanzjahr)
        End If

    End Sub

    Private Sub smiAngebotErstellen_Click(sender As Object, e As EventArgs) Handles smiAngebotErstellen.Click
        ' Changes are saved and the list reloaded only when SetAngebotJeKundeHTML returns True.
        If SetAngebotJeKundeHTML(m_intKundenID, m_bolGanzjahr, m_strTempSaison) = True Then
            ÄnderungenSpeichern()
            GetFilterAngebote()
        End If

    End Sub

#End Region

End Class
