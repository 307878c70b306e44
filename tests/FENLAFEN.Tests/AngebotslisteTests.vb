''' <summary>The offer list (frmAngebote) and its dialogs, on the offers that "erstellen" made.</summary>
<Collection("Programm")>
Public Class AngebotslisteTests

    ''' <summary>
    ''' Relative prefix "Angebote\&lt;year&gt;\" of this year's offer folders. The tests append
    ''' "Winter_&lt;yy&gt;" or "Ganzjahr_&lt;yy&gt;" to it and pass the result through
    ''' Programm.Datei, directly or via Angebote, before any file access.
    ''' </summary>
    Private ReadOnly m_strJahr As String = "Angebote\" & Now.ToString("yyyy") & "\"

    ''' <summary>frmMain at level 1 runs "erstellen", which opens the offer list.</summary>
    Private Function Angebotsliste() As FENLAFEN.frmAngebote
        ' The main window opens at level 1, and the click below runs its "erstellen" menu item,
        ' which yields the offer list these tests drive.
        Dim form = Programm.Hauptfenster(intStufe:=1)
        Dim liste As FENLAFEN.frmAngebote = Nothing
        ' The form leaves the lambda through the captured local, so every later access to it goes
        ' through Oberflaeche.Ausführen again.
        Oberflaeche.Ausführen(Sub()
                                  form.smiAngeboteErstellen.PerformClick()
                                  ' My.Forms returns the project's default instance of
                                  ' frmAngebote. Read right after the click, it is the list that
                                  ' "erstellen" showed.
                                  liste = FENLAFEN.My.MyProject.Forms.frmAngebote
                              End Sub)
        Return liste
    End Function

    ''' <summary>
    ''' Setting CurrentCell to column 0 of a zero-based row moves the current row as a user's click
    ''' would, and that raises the grid's selection events the forms react to. A row index past the
    ''' end throws.
    ''' </summary>
    Private Sub ZeileWählen(dgv As DataGridView, intZeile As Integer)
        dgv.CurrentCell = dgv.Rows(intZeile).Cells(0)
    End Sub

    ''' <summary>
    ''' The file is loaded anew on each call, so it shows what the program last saved. The call
    ''' takes the intKunde-th Table1 row (zero-based, in file order) and joins the named fields with
    ''' "|". For example, (file, 0, "Fabrikat2", "Endbetrag2") on an emptied slot gives " - | - ". A
    ''' missing row or field name makes the call throw.
    ''' </summary>
    Private Function Angebote(strDatei As String, intKunde As Integer, ParamArray namen() As String) As String
        Dim zeile = XDocument.Load(Programm.Datei(strDatei)).Descendants("Table1")(intKunde)
        Return String.Join("|", namen.Select(Function(n) zeile.Element(n).Value))
    End Function

    <Fact>
    Public Sub Liste_lädt_filtert_wechselt_die_Saison_und_tauscht_Angebotsplätze()
        Dim liste = Angebotsliste()
        Dim intAlle, intGefiltert, intApostroph As Integer
        Dim strGanzjahr As String = Nothing
        Oberflaeche.Ausführen(Sub()
                                  intAlle = liste.dgvKundenListe.Rows.Count
                                  ' A name that contains an apostrophe must filter without error;
                                  ' the test expects 0 rows for it.
                                  liste.txtSucheName.Text = "D'Angelo"
                                  Oberflaeche.Klicken(liste.cmdFiltern)
                                  intApostroph = liste.dgvKundenListe.Rows.Count
                                  liste.txtSucheName.Text = "Maier"
                                  Oberflaeche.Klicken(liste.cmdFiltern)
                                  intGefiltert = liste.dgvKundenListe.Rows.Count
                                  ' Checking and then clicking the option runs handlers bound to
                                  ' either CheckedChanged or Click, as switching by mouse would.
                                  liste.optGanzjahr.Checked = True
                                  Oberflaeche.Klicken(liste.optGanzjahr)
                                  strGanzjahr = liste.txtAnProfil1.Text
                                  liste.optSaison.Checked = True
                                  Oberflaeche.Klicken(liste.optSaison)
                              End Sub)
        ' Three customers in all: none matches the apostrophe name and one matches the second
        ' name.
        Assert.Equal(3, intAlle)
        Assert.Equal(0, intApostroph)
        Assert.Equal(1, intGefiltert)
        ' After switching to all-season, the slot-1 profile box shows the all-season offer's tyre.
        Assert.Equal("AllSeasonContact 2", strGanzjahr)
        Assert.Equal("Winter", g_strSaison)

        ' slot 2 is cleared and then filled with the third favourite, each change saved
        Dim strSaison As String = m_strJahr & "Winter_" & Now.ToString("yy") & "\Mailing_Kunden_Reifen_Winter_" & Now.ToString("yy") & ".xml"
        Dim strGeleert As String = Nothing
        Oberflaeche.Ausführen(Sub()
                                  ZeileWählen(liste.dgvKundenListe, 0)
                                  Oberflaeche.Klicken(liste.cmdÄndern2)
                                  ' The file is read between the two clicks, inside one lambda, so
                                  ' it catches the cleared slot before the refill overwrites it.
                                  strGeleert = Angebote(strSaison, 0, "Fabrikat2", "Endbetrag2")
                                  ' Row 2 of the tyre search grid holds the third favourite. With
                                  ' a tyre selected, the same button fills slot 2 instead of
                                  ' clearing it.
                                  ZeileWählen(liste.dgvReifenSuche, 2)
                                  Oberflaeche.Klicken(liste.cmdÄndern2)
                              End Sub)
        ' " - " is the stored placeholder of an empty slot, both for the maker and for the final
        ' amount.
        Assert.Equal(" - | - ", strGeleert)
        ' 570,47 is also the offer-3 amount that HauptfensterTests sees for file row 0, so the
        ' refilled slot is priced like the original offer.
        Assert.Equal("Goodyear|UltraGrip 9+|570,47", Angebote(strSaison, 0, "Fabrikat2", "Profil2", "Endbetrag2"))

        Dim bolHauptfenster As Boolean
        Oberflaeche.Ausführen(Sub()
                                  ' Switching to all-season just before Close tests that closing
                                  ' restores the season the list opened with, not the last one
                                  ' chosen.
                                  liste.optGanzjahr.Checked = True
                                  Oberflaeche.Klicken(liste.optGanzjahr)
                                  liste.Close()
                                  bolHauptfenster = FENLAFEN.My.MyProject.Forms.frmMain.Visible
                              End Sub)
        ' closing shows frmMain again with the season the list opened with
        Assert.True(bolHauptfenster)
        Assert.Equal("Winter", g_strSaison)
    End Sub

    <Fact>
    Public Sub Ein_Angebot_erstellen_anzeigen_drucken_versenden_auch_ganzjährig()
        Dim liste = Angebotsliste()
        ' The PDF name is the customer number with its space made an underscore: "AB-ES 77" gives
        ' "AB-ES_77_Reifen-Angebot.pdf".
        Dim strSaisonPdf As String = Programm.Datei(m_strJahr & "Winter_" & Now.ToString("yy") & "\AB-ES_77_Reifen-Angebot.pdf")
        Dim strGanzjahr As String = Programm.Datei(m_strJahr & "Ganzjahr_" & Now.ToString("yy"))
        ' All-season offers go one level deeper, into the "Winterfelge" subfolder of
        ' "Ganzjahr_<yy>".
        Dim strGanzjahrPdf As String = Path.Combine(strGanzjahr, "Winterfelge", "AB-HM_123_Reifen-Angebot.pdf")
        ' This is the count of open entries before the test. The later asserts skip that many
        ' entries, so only this test's openings count.
        Dim intGeöffnet As Integer = Programm.Geöffnet(0).Length
        ' Old printouts are removed first, so File.Exists afterwards proves that this run printed.
        ' File.Delete does nothing for a file that isn't there.
        File.Delete(Programm.Datei("Ablage\Drucker\AB-ES_77_Reifen-Angebot.pdf"))
        File.Delete(Programm.Datei("Ablage\Drucker\AB-HM_123_Reifen-Angebot.pdf"))
        ' Existing drafts are counted first, 0 if the folder doesn't exist yet, so the assert can
        ' expect exactly two more.
        Dim intEntwürfe As Integer = If(Directory.Exists(Programm.Datei("Ablage\Outlook\Entwürfe")), Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).Length, 0)
        Dim menü As New List(Of Boolean)
        Oberflaeche.Ausführen(Sub()
                                  ' each action that saves reloads the list, which enters the first row: the customer is chosen again
                                  ZeileWählen(liste.dgvKundenListe, 1)
                                  liste.smiAngebotErstellen.PerformClick()
                                  ZeileWählen(liste.dgvKundenListe, 1)
                                  liste.smiAngebotAnzeigen.PerformClick()
                                  liste.smiAngebotDrucken.PerformClick()
                                  liste.smiAngebotVersenden.PerformClick()
                                  ' all-season: the first customer, whose season offer is still "offen"
                                  liste.optGanzjahr.Checked = True
                                  Oberflaeche.Klicken(liste.optGanzjahr)
                                  liste.smiAngebotErstellen.PerformClick()
                                  ' Read right after the all-season offer is made: the show, print
                                  ' and send items must all be enabled by then.
                                  menü.AddRange({liste.smiAngebotAnzeigen.Enabled, liste.smiAngebotDrucken.Enabled, liste.smiAngebotVersenden.Enabled})
                                  liste.smiAngebotAnzeigen.PerformClick()
                                  liste.smiAngebotDrucken.PerformClick()
                                  liste.smiAngebotVersenden.PerformClick()
                                  liste.Close()
                              End Sub)
        ' The season PDF holds the tyre of the customer in row 1, which shows that creating used
        ' the selected row.
        Assert.Contains("Pilot Alpin 5", Programm.PdfText(strSaisonPdf))
        Assert.Equal({True, True, True}, menü)
        ' Exactly two PDFs were opened, season first, each entry being the opener name, a tab and
        ' the full path.
        Assert.Equal({"Acrobat" & vbTab & strSaisonPdf, "Acrobat" & vbTab & strGanzjahrPdf}, Programm.Geöffnet(intGeöffnet + 2).Skip(intGeöffnet))
        Assert.True(File.Exists(Programm.Datei("Ablage\Drucker\AB-ES_77_Reifen-Angebot.pdf")))
        Assert.Contains("AllSeasonContact 2", Programm.PdfText(Programm.Datei("Ablage\Drucker\AB-HM_123_Reifen-Angebot.pdf")))
        ' Sorting by name puts this test's two drafts last, the season mail before the all-season
        ' one. This relies on names sorting in creation order.
        Dim entwürfe = Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).OrderBy(Function(f) f).ToArray()
        Assert.Equal(intEntwürfe + 2, entwürfe.Length)
        Assert.Contains("To: eva.schulz@kunde.example", File.ReadAllText(entwürfe(entwürfe.Length - 2)))
        Assert.Contains("filename=AB-HM_123_Reifen-Angebot.pdf", File.ReadAllText(entwürfe.Last()))
        ' the season offer of the all-season customer is neither written nor marked
        Assert.Empty(Directory.GetFiles(strGanzjahr))
        ' Season row 0 still reads "offen" while all-season row 0 holds its PDF name, because
        ' creating marks only the current season's file.
        Assert.Equal("offen|AB-HM_123_Reifen-Angebot.pdf", Angebote(m_strJahr & "Winter_" & Now.ToString("yy") & "\Mailing_Kunden_Reifen_Winter_" & Now.ToString("yy") & ".xml", 0, "Angebot") & "|" &
                     Angebote(m_strJahr & "Ganzjahr_" & Now.ToString("yy") & "\Winterfelge\Mailing_Kunden_Reifen_Ganzjahr_" & Now.ToString("yy") & ".xml", 0, "Angebot"))
    End Sub

    <Fact>
    Public Sub Ein_geleerter_Angebotsplatz_wird_als_Strich_gezeigt()
        Dim liste = Angebotsliste()
        Dim strHtml As String = Programm.Datei(m_strJahr & "Winter_" & Now.ToString("yy") & "\AB-HM_123_Reifen-Angebot.html")
        Dim bolHauptfenster As Boolean
        Oberflaeche.Ausführen(Sub()
                                  ZeileWählen(liste.dgvKundenListe, 0)
                                  Oberflaeche.Klicken(liste.cmdÄndern2)
                                  ZeileWählen(liste.dgvKundenListe, 0)
                                  liste.smiAngebotErstellen.PerformClick()
                                  liste.Close()
                                  bolHauptfenster = FENLAFEN.My.MyProject.Forms.frmMain.Visible
                              End Sub)
        ' slot 2 shows its stored " - " beside the prices of slots 1 and 3, in the offer and in frmMain's preview
        Assert.Matches("<td style=""text-align: right;"">[0-9,.]+</td>\s*<td style=""text-align: right;""> - </td>\s*<td style=""text-align: right;"">[0-9,.]+</td>", File.ReadAllText(strHtml))
        ' The PDF lies beside the HTML under the same base name.
        Assert.True(File.Exists(Path.ChangeExtension(strHtml, "pdf")))
        Assert.True(bolHauptfenster)
        ' frmMain's preview uses cells without the alignment style, so a separate pattern checks
        ' it.
        Assert.Matches("<td>[0-9,.]+</td>\s*<td> - </td>\s*<td>[0-9,.]+</td>", File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html")))
    End Sub

    <Fact>
    Public Sub Alle_Angebote_erstellen_drucken_und_versenden()
        Dim liste = Angebotsliste()
        Dim strOrdner As String = Programm.Datei(m_strJahr & "Winter_" & Now.ToString("yy"))
        Dim intGeöffnet As Integer = Programm.Geöffnet(0).Length
        Dim intGesendet As Integer = If(Directory.Exists(Programm.Datei("Ablage\Outlook\Gesendet")), Directory.GetFiles(Programm.Datei("Ablage\Outlook\Gesendet")).Length, 0)
        File.Delete(Programm.Datei("Ablage\Drucker\AB-BK_500_Reifen-Angebot.pdf"))
        File.Delete(Programm.Datei("Ablage\Drucker\AB-HM_123_Reifen-Angebot.pdf"))
        ' Each action that asks for confirmation consumes one queued answer, so "Yes" is queued
        ' before each of the three bulk actions.
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub() liste.smiAlleAngeboteErstellen.PerformClick())
        ' One HTML file and one PDF per customer gives six files for three customers, compared
        ' sorted by name.
        Assert.Equal({"AB-BK_500_Reifen-Angebot.html", "AB-BK_500_Reifen-Angebot.pdf", "AB-ES_77_Reifen-Angebot.html", "AB-ES_77_Reifen-Angebot.pdf", "AB-HM_123_Reifen-Angebot.html", "AB-HM_123_Reifen-Angebot.pdf"},
                     Directory.GetFiles(strOrdner, "*Angebot.*").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        ' Creating all offers ends by opening the season folder; that is the newest recorded
        ' entry.
        Assert.Equal("explorer" & vbTab & strOrdner, Programm.Geöffnet(intGeöffnet + 1).Last())

        ' print only the offers of customers without a mail address: Korn
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  liste.smiAlleAngeboteDrucken.PerformClick()
                                  Dim drucken = FENLAFEN.My.MyProject.Forms.frmAngebotMenüDrucken
                                  ' The "without mail address" option prints only the customer who
                                  ' lacks one: AB-BK_500 is printed and AB-HM_123 is not.
                                  drucken.optOhneMailAdresse.Checked = True
                                  Oberflaeche.Klicken(drucken.cmdAngebotDrucken)
                              End Sub)
        Assert.True(File.Exists(Programm.Datei("Ablage\Drucker\AB-BK_500_Reifen-Angebot.pdf")))
        Assert.False(File.Exists(Programm.Datei("Ablage\Drucker\AB-HM_123_Reifen-Angebot.pdf")))

        ' send customers 1 to 2 without preview: both have a mail address
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  liste.smiAlleAngeboteVersenden.PerformClick()
                                  Dim mail = FENLAFEN.My.MyProject.Forms.frmAngebotAngebotMenüMail
                                  ' The range is 1-based over list order. From 1 to 2 covers rows
                                  ' 0 and 1, so the first mail carries the row-0 PDF and the
                                  ' second goes to the row-1 customer.
                                  mail.nudSendenVonDatensätzt.Value = 1
                                  mail.nudSendenBisDatensätzt.Value = 2
                                  mail.optAngeboteOhneVorschau.Checked = True
                                  Oberflaeche.Klicken(mail.cmdAngeboteSenden)
                                  liste.Close()
                              End Sub)
        ' The new sent mails are those past the earlier count, read as text in name order.
        Dim gesendet = Directory.GetFiles(Programm.Datei("Ablage\Outlook\Gesendet")).OrderBy(Function(f) f).Skip(intGesendet).Select(Function(f) File.ReadAllText(f)).ToList()
        Assert.Equal(2, gesendet.Count)
        Assert.Contains("filename=AB-HM_123_Reifen-Angebot.pdf", gesendet(0))
        Assert.Contains("To: eva.schulz@kunde.example", gesendet(1))
    End Sub

    <Fact>
    Public Sub Dimension_und_Seal_ändern_erstellen_die_Angebote_neu()
        Dim liste = Angebotsliste()
        Dim strSaison As String = m_strJahr & "Winter_" & Now.ToString("yy") & "\Mailing_Kunden_Reifen_Winter_" & Now.ToString("yy") & ".xml"
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  ZeileWählen(liste.dgvKundenListe, 0)
                                  liste.smiKundenReifenSealÄndern.PerformClick()
                                  ' The dialog is found among the open forms by type; Single
                                  ' throws if none or more than one is open.
                                  Oberflaeche.Klicken(Application.OpenForms.OfType(Of FENLAFEN.frmAngebotMenüSeal).Single().cmdSealÄndern)
                              End Sub)
        ' With seal set to "Ja", the offers are rebuilt: slot 1 becomes the seal tyre and slot 2
        ' stays " - ".
        Assert.Equal("Ja|WinterContact TS 870 ContiSeal| - ", Angebote(strSaison, 0, "Seal", "Profil1", "Profil2"))

        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  ZeileWählen(liste.dgvKundenListe, 2)
                                  liste.smiKundenreifenDimensionÄndern.PerformClick()
                                  Dim dialog = Application.OpenForms.OfType(Of FENLAFEN.frmAngebotMenüDimension).Single()
                                  ' the customer's size is proposed as the match code; the list is emptied to choose another
                                  dialog.txtSucheMatchCode.Text = "225"
                                  ' The handler is called by name with column 0 and row 0 (the
                                  ' constructor takes the column first), as a click on the first
                                  ' model would.
                                  Oberflaeche.Aufrufen(dialog, "dgvReifenModelle_CellContentClick", dialog.dgvReifenModelle, New DataGridViewCellEventArgs(0, 0))
                                  Oberflaeche.Klicken(dialog.cmdDimensionÄndern)
                                  liste.Close()
                              End Sub)
        ' the seal customer gets offers in the new size; they have no seal tyre there
        Assert.Equal("225/45 R17 94 V|2254517|", Angebote(strSaison, 2, "Dimension", "Größe", "Fabrikat1").Replace(" - ", ""))
    End Sub

    <Fact>
    Public Sub Reifenanzahl_ändern_gibt_Angebot_1_für_die_gewählte_Anzahl()
        Dim liste = Angebotsliste()
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  ZeileWählen(liste.dgvKundenListe, 2)
                                  liste.smiAngebotReifenanzahlÄndern.PerformClick()
                                  Dim dialog = Application.OpenForms.OfType(Of FENLAFEN.frmAngebotMenüAnzahlReifen).Single()
                                  ' The combo holds the counts as strings, so the count is
                                  ' selected as the text "4".
                                  dialog.cboSucheStückZahlReifen.SelectedItem = "4"
                                  Oberflaeche.Klicken(dialog.cmdStückzahlReifenÄndern)
                                  liste.Close()
                              End Sub)
        ' four seal tyres at 125.88 with the fitting for four (47.87) and 19 % VAT
        Assert.Equal("4|503,52|47,87|656,15", Angebote(m_strJahr & "Winter_" & Now.ToString("yy") & "\Mailing_Kunden_Reifen_Winter_" & Now.ToString("yy") & ".xml", 2, "Anzahl1", "Gesamt1", "Montage1", "Endbetrag1"))
    End Sub

    <Fact>
    Public Sub Felge_wechseln_erstellt_die_Ganzjahresangebote_in_der_neuen_Größe()
        Dim liste = Angebotsliste()
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  liste.optGanzjahr.Checked = True
                                  ' All-season is chosen first, so the rim change acts on the
                                  ' all-season offers of row 0.
                                  Oberflaeche.Klicken(liste.optGanzjahr)
                                  ZeileWählen(liste.dgvKundenListe, 0)
                                  liste.smiKundenReifenFelgeWechseln.PerformClick()
                              End Sub)
        ' The rim dialog is looked up in a second Ausführen call, after the call holding the menu
        ' click has returned.
        Oberflaeche.Ausführen(Sub()
                                  Dim felge = Application.OpenForms.OfType(Of FENLAFEN.frmAngebotMenüFelgenWechsel).Single()
                                  felge.txtSucheMatchCode.Text = "2254517"
                                  Oberflaeche.Aufrufen(felge, "dgvGanzjahresReifen_CellContentClick", felge.dgvGanzjahresReifen, New DataGridViewCellEventArgs(0, 0))
                                  Oberflaeche.Klicken(felge.cmdAngebotErstellen)
                                  liste.Close()
                              End Sub)
        ' All-season row 0 now carries the new size with four tyres of the chosen model.
        Assert.Equal("225/45 R17 94 W|Goodyear|Vector 4Seasons Gen-3|4", Angebote(m_strJahr & "Ganzjahr_" & Now.ToString("yy") & "\Winterfelge\Mailing_Kunden_Reifen_Ganzjahr_" & Now.ToString("yy") & ".xml", 0, "Dimension", "Fabrikat1", "Profil1", "Anzahl1"))
    End Sub

End Class
