''' <summary>Manual offers (the DEMO view's job), offer settings, favourites and bad list.</summary>
<Collection("Programm")>
Public Class ManuellTests

    ''' <summary>
    ''' Manual offers are filed under the four-digit year and a folder with the two-digit year. The
    ''' path is fixed when the test class is constructed.
    ''' </summary>
    Private ReadOnly m_strManuell As String = "Angebote\" & Now.ToString("yyyy") & "\Manuell_" & Now.ToString("yy") & "\"

    ''' <summary>
    ''' frmMain's "manuelles Angebot..." in the DEMO view: a winter size, the count, seal "Nein", the
    ''' possible tyres; returns the dialog with its offers built from the first tyre row.
    ''' </summary>
    Private Function ManuellesAngebot(hauptfenster As FENLAFEN.frmMain, strAnzahl As String, Optional bolPlusEins As Boolean = False) As FENLAFEN.frmManuellesAngebot
        Dim form As FENLAFEN.frmManuellesAngebot = Nothing
        Oberflaeche.Ausführen(Sub()
                                  ' The click opens the dialog, and the default instance is taken
                                  ' afterwards.
                                  Oberflaeche.Klicken(hauptfenster.CmdManuellesAngebot)
                                  form = FENLAFEN.My.MyProject.Forms.frmManuellesAngebot
                              End Sub)
        Oberflaeche.Ausführen(Sub()
                                  ' Index 1 is the winter type. The match code 2055516 stands for
                                  ' 205/55 R16.
                                  form.CboReifenArt.SelectedIndex = 1
                                  form.txtSucheMatchCode.Text = "2055516"
                                  ' The handler is invoked directly with row 0, column 0, which
                                  ' selects the first size found.
                                  Oberflaeche.Aufrufen(form, "dgvSucheReifenDimension_CellContentClick", form.dgvSucheReifenDimension, New DataGridViewCellEventArgs(0, 0))
                                  form.cboAnzahlReifen.SelectedItem = strAnzahl
                                  form.ChkAnzahlReifenPlusEins.Checked = bolPlusEins
                                  form.cboSucheSeal.SelectedItem = "Nein"
                                  ' Showing the offers writes the preview file read by the
                                  ' callers.
                                  Oberflaeche.Klicken(form.cmdAngeboteAnzeigen)
                              End Sub)
        Return form
    End Function

    Private Function Manuelle() As List(Of XElement)
        ' Each saved offer is a Table1 element of the year's file.
        Return XDocument.Load(Programm.Datei(m_strManuell & "Mailing_Kunden_Reifen_Manuell_" & Now.ToString("yy") & ".xml")).Descendants("Table1").ToList()
    End Function

    ''' <summary>
    ''' Joins the named child values with "|". A missing element throws, so a wrong field name fails
    ''' the test.
    ''' </summary>
    Private Function Felder(zeile As XElement, ParamArray namen() As String) As String
        Return String.Join("|", namen.Select(Function(n) zeile.Element(n).Value))
    End Function

    <Fact>
    Public Sub Manuelles_Angebot_wird_gespeichert_gelistet_und_mit_seinen_Aktionen_geöffnet()
        Dim hauptfenster = Programm.Hauptfenster()
        Dim form = ManuellesAngebot(hauptfenster, "4")
        Dim strVorschau As String = File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html"))
        Assert.Contains("Alpin 6", strVorschau)
        ' offer 2 is swapped for the third possible tyre
        Oberflaeche.Ausführen(Sub()
                                  form.OptAngebot2.Checked = True
                                  ' Row index 2 is the third possible tyre. Clicking offer 2's
                                  ' button moves it into offer 2.
                                  form.DgvSucheProfil.CurrentCell = form.DgvSucheProfil.Rows(2).Cells(0)
                                  Oberflaeche.Klicken(form.CmbAnzahlReifenAngebot2)
                              End Sub)
        strVorschau = File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html"))
        Assert.DoesNotContain("Alpin 6", strVorschau)
        Assert.Contains("UltraGrip 9+", strVorschau)
        ' A customer master with one customer, which the customer search fills the form from.
        Programm.Csv(Programm.Datei("Quellen\KundenStammCross.csv"), "Anrede;Nachname;Vorname;Strasse;Ort;Plz;Mail;Kennzeichen;Fahrgestellnr",
                     "Herr;Neumann;Kurt;Allee 5;Musterdorf;12345;kurt@kunde.example;AB-KN 42;WVW1")
        Dim bolGesperrt As Boolean
        Oberflaeche.Ausführen(Sub()
                                  ' a plate of fewer than 4 characters is refused
                                  form.txtKennzeichen.Text = "AB1"
                                  ' "AB1" has 3 characters, so the save button must be disabled.
                                  bolGesperrt = Not form.cmdAngebotAnzeigen.Enabled
                                  Oberflaeche.Klicken(form.cmdKundeSuchen)
                                  Oberflaeche.Klicken(FENLAFEN.My.MyProject.Forms.frmKundenStamm.cmdFiltern)
                              End Sub)
        Assert.True(bolGesperrt)
        Assert.Equal("AB-KN 42|Neumann|kurt@kunde.example", form.txtKennzeichen.Text & "|" & form.txtNachName.Text & "|" & form.txtMailAdresse.Text)

        Dim intZeilen As Integer
        Oberflaeche.Ausführen(Sub()
                                  ' The row count is taken right after saving, while the main
                                  ' window is filtered by the plate.
                                  Oberflaeche.Klicken(form.cmdAngebotAnzeigen)
                                  intZeilen = hauptfenster.dgvKundenMain.Rows.Count
                              End Sub)
        ' Single demands exactly one record; the update further down relies on it too.
        Dim angebot = Manuelle().Single()
        ' 4 tyres at 114.60 with the fitting for four and 19 % VAT
        Assert.Equal("1|Winter|205/55_R16_91_H|abkn42", angebot.Attribute("Datensatz").Value & "|" & angebot.Attribute("Key").Value.Replace(" ", "_"))
        ' 4 × 114,60 = 458,40. With 47,87 fitting, that is 506,27 net, and × 1,19 gives 602,4613,
        ' stored as 602,46. The PDF is named from the plate with its space as "_".
        Assert.Equal("Neumann|Continental|WinterContact TS 870|4|458,40|47,87|602,46|Goodyear|AB-KN_42_Reifen-Angebot_Winter.pdf",
                     Felder(angebot, "Name", "Fabrikat1", "Profil1", "Anzahl1", "Gesamt1", "Montage1", "Endbetrag1", "Fabrikat2", "Angebot"))
        Dim strPdf As String = Programm.Datei(m_strManuell & "AB-KN_42_Reifen-Angebot_Winter.pdf")
        Assert.Contains("WinterContact TS 870", Programm.PdfText(strPdf))
        ' An HTML copy is kept beside each PDF.
        Assert.True(File.Exists(strPdf.Replace(".pdf", ".html")))
        ' frmMain lists the manual offers, filtered by the plate
        Assert.True(hauptfenster.ChkManuelleAngebote.Checked)
        Assert.Equal(1, intZeilen)

        ' Counts before the actions, so only what they add is checked.
        Dim intGeöffnet As Integer = Programm.Geöffnet(0).Length
        Dim intEntwürfe As Integer = If(Directory.Exists(Programm.Datei("Ablage\Outlook\Entwürfe")), Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).Length, 0)
        ' Removes the printer copy so its reappearance proves the print action ran.
        File.Delete(Programm.Datei("Ablage\Drucker\AB-KN_42_Reifen-Angebot_Winter.pdf"))
        Oberflaeche.Ausführen(Sub()
                                  hauptfenster.dgvKundenMain.CurrentCell = hauptfenster.dgvKundenMain.Rows(0).Cells(0)
                                  ' Runs actions 1 to 3 on the selected first row, one after
                                  ' another.
                                  For Each intAktion In {1, 2, 3}
                                      hauptfenster.cboAktionAngebot.SelectedIndex = intAktion
                                      Oberflaeche.Klicken(hauptfenster.cmdAktionAusführen)
                                  Next
                              End Sub)
        Assert.Contains("AB-KN 42", File.ReadAllText(Programm.Datei("Angebote\Kunde.html")))
        ' The entry at the old count is the one the actions added: the PDF opened in the viewer.
        Assert.Equal("Acrobat" & vbTab & strPdf, Programm.Geöffnet(intGeöffnet + 1)(intGeöffnet))
        Assert.True(File.Exists(Programm.Datei("Ablage\Drucker\AB-KN_42_Reifen-Angebot_Winter.pdf")))
        ' Drafts are ordered by file name, and the last is taken as the newest.
        Dim mail = Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).OrderBy(Function(f) f).Last()
        Assert.Equal(intEntwürfe + 1, Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).Length)
        Assert.Contains("To: kurt@kunde.example", File.ReadAllText(mail))

        ' the same plate and size again updates the record
        Dim form2 = ManuellesAngebot(hauptfenster, "2")
        Oberflaeche.Ausführen(Sub()
                                  form2.txtKennzeichen.Text = "AB-KN 42"
                                  Oberflaeche.Klicken(form2.cmdAngebotAnzeigen)
                              End Sub)
        ' Still one record with Datensatz 1: 2 × 114,60 = 229,20 with fitting 28,68 for two.
        Assert.Equal("1|2|229,20|28,68", Manuelle().Single().Attribute("Datensatz").Value & "|" & Felder(Manuelle().Single(), "Anzahl1", "Gesamt1", "Montage1"))
    End Sub

    <Fact>
    Public Sub Manuelles_Angebot_für_drei_Reifen_mit_und_ohne_plus_eins_speichert_was_die_Vorschau_zeigt()
        ' Starts from delivered data with a one-customer defect list, then restarts without
        ' delivered data so that list is loaded.
        Programm.GelieferteDaten()
        Programm.MangelListe({"Einzig", "AB-E 1", "Continental", "TS 850", "205/55R16 91H", "Nein", "4"})
        Dim hauptfenster = Programm.Hauptfenster(bolGelieferteDaten:=False)
        ' AB-DR 2: 3 with the extra tyre, then changed to 4
        For Each strKennzeichen In {"AB-DR 2", "AB-DR 3", "AB-DR 4"}
            ' The first two plates get the extra tyre, the last does not.
            Dim bolPlusEins As Boolean = strKennzeichen <> "AB-DR 4"
            Dim form = ManuellesAngebot(hauptfenster, "3", bolPlusEins)
            ' The first plate's count is changed to 4 after the preview was built with 3 plus one.
            If strKennzeichen = "AB-DR 2" Then Oberflaeche.Ausführen(Sub() form.cboAnzahlReifen.SelectedItem = "4")
            ' The preview is read before saving, so the saved totals are checked against what it
            ' showed.
            Dim strVorschau As String = File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html"))
            Oberflaeche.Ausführen(Sub()
                                      form.txtKennzeichen.Text = strKennzeichen
                                      Oberflaeche.Klicken(form.cmdAngebotAnzeigen)
                                  End Sub)
            Dim angebot = Manuelle().Last()
            For Each strFeld In {"Endbetrag1", "Endbetrag2", "Endbetrag3"}
                ' Each saved total, formatted with two decimals, must appear in bold in the
                ' preview.
                Assert.Contains("<b>" & CDbl(angebot.Element(strFeld).Value).ToString("N2") & "</b>", strVorschau)
            Next
            ' With plus one, offer 1 keeps 3 and offers 2 and 3 get 4. After the change to 4 all
            ' show 4, not 5. Without plus one all show 3.
            Assert.Equal(If(strKennzeichen = "AB-DR 2", "4|4|4", If(bolPlusEins, "3|4|4", "3|3|3")), Felder(angebot, "Anzahl1", "Anzahl2", "Anzahl3"))
        Next
        ' frmMain lists the second manual offer although the defect list has one customer only
        Dim strKunde As String = Nothing
        ' The first grid row is the newest manual offer, not the defect-list customer.
        Oberflaeche.Ausführen(Sub() strKunde = CStr(hauptfenster.dgvKundenMain.Rows(0).Cells("Kennzeichen").Value))
        Assert.Equal("AB-DR 4", strKunde)
        Assert.Contains("AB-DR 4", File.ReadAllText(Programm.Datei("Angebote\Kunde.html")))
    End Sub

    <Fact>
    Public Sub Angebotsdaten_werden_gespeichert_Platzhalter_eingefügt_und_Texte_als_Vorschau_geschrieben()
        Programm.Starten()
        Dim strOben As String = Nothing, strGeladen As String = Nothing
        Oberflaeche.Ausführen(Sub()
                                  Dim form = FENLAFEN.My.MyProject.Forms.frmAngebotsDaten
                                  form.Show()
                                  form.txtFirmenName.Text = "Autohaus Süd"
                                  ' The handler is called by hand because setting Text raises no
                                  ' focus change.
                                  Oberflaeche.Aufrufen(form, "txtFirmenName_LostFocus", form, EventArgs.Empty)
                                  ' a placeholder and a format tag go in at the caret of the upper text
                                  form.txtTextOben.Text = "Guten Tag "
                                  ' 10 is the length of "Guten Tag ", so the caret sits at the
                                  ' end.
                                  form.txtTextOben.SelectionStart = 10
                                  ' GotFocus makes the upper text the target of the insert
                                  ' buttons.
                                  Oberflaeche.Aufrufen(form, "txtTextOben_GotFocus", form, EventArgs.Empty)
                                  ' Row 3 of the placeholders inserts %Nachname Kunde%.
                                  form.dgvPlatzhalterAnschreiben.CurrentCell = form.dgvPlatzhalterAnschreiben.Rows(3).Cells(0)
                                  Oberflaeche.Klicken(form.cmdPlatzhalterAnschreibenEinfügen)
                                  ' The line-break option inserts "<br>" at the caret.
                                  form.optAnschreibenZeilenumbruch.Checked = True
                                  Oberflaeche.Klicken(form.cmdFormatierungAnschreibenEinfügen)
                                  strOben = form.txtTextOben.Text
                                  ' Closing a shown default instance disposes it, so the next
                                  ' access builds a new form that loads the saved values.
                                  form.Close()
                                  form = FENLAFEN.My.MyProject.Forms.frmAngebotsDaten
                                  form.Show()
                                  strGeladen = form.txtFirmenName.Text & "|" & form.txtTextOben.Text
                                  ' this machine's Mono opens no document: the preview is written, its opening fails (README)
                                  form.txtTextSerienMail.Text = "Ihr Angebot für %KFZ-Kennzeichen%"
                                  ' Record.Exception swallows the failure of opening the preview;
                                  ' the file written before it is checked below.
                                  Record.Exception(Sub() Oberflaeche.Klicken(form.Button1))
                                  form.Close()
                              End Sub)
        Assert.Equal("Guten Tag %Nachname Kunde%<br>", strOben)
        Assert.Equal("Autohaus Süd|Guten Tag %Nachname Kunde%<br>", strGeladen)
        ' Row 0, column 1 of the user configuration holds the company name.
        Assert.Equal("Autohaus Süd", ArrFelderKonfigToolNutzer(0, 1))
        ' The preview writes "ü" as the entity &uuml;.
        Assert.Contains("Ihr Angebot f&uuml;r %KFZ-Kennzeichen%", File.ReadAllText(Programm.Datei("Angebote\TextVorschau.html")))
    End Sub

    <Fact>
    Public Sub Favoriten_und_Bad_Liste_werden_gespeichert_und_beim_nächsten_Start_angewandt()
        Programm.Starten()
        Oberflaeche.Ausführen(Sub()
                                  Dim favoriten = FENLAFEN.My.MyProject.Forms.frmKonfHersteller
                                  favoriten.Show()
                                  ' The row index is looked up by maker name, since the list order
                                  ' is not fixed.
                                  Dim intHankook = g_dtHerstellerListe.Rows.IndexOf(g_dtHerstellerListe.Select("[Liste aller Hersteller] = 'Hankook'").Single())
                                  Oberflaeche.Aufrufen(favoriten, "dgvHerstellerListe_CellClick", favoriten.dgvHerstellerListe, New DataGridViewCellEventArgs(0, intHankook))
                                  ' Priority 1 is what the restarted season list shows in its F
                                  ' column.
                                  favoriten.cboPriorität.Text = "1"
                                  Oberflaeche.Klicken(favoriten.cmdHerstellerHinzufügen)
                                  favoriten.Close()
                                  Dim bad = FENLAFEN.My.MyProject.Forms.frmBadList
                                  bad.Show()
                                  Dim intMichelin = g_dtHerstellerListe.Rows.IndexOf(g_dtHerstellerListe.Select("[Liste aller Hersteller] = 'Michelin'").Single())
                                  ' The bad list is filled the same way but needs no priority.
                                  Oberflaeche.Aufrufen(bad, "dgvHerstellerListe_CellClick", bad.dgvHerstellerListe, New DataGridViewCellEventArgs(0, intMichelin))
                                  Oberflaeche.Klicken(bad.cmdHerstellerHinzufügen)
                                  bad.Close()
                              End Sub)
        ' Favourites and bad list are each saved to their own XML file.
        Assert.Contains("<Hersteller>Hankook</Hersteller>", File.ReadAllText(Programm.Datei("Konfig\KonfigHersteller.xml")))
        Assert.Contains("<Hersteller>Michelin</Hersteller>", File.ReadAllText(Programm.Datei("Konfig\KonfigBadListe.xml")))

        ' A summer restart without delivered data, so the saved settings are applied to the loaded
        ' list.
        Programm.Starten(strSaison:="Sommer", bolGelieferteDaten:=False)
        Dim reifen = g_dsReifenListe_Saison.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) r("Fabrikat").ToString() & "|" & r("F").ToString()).ToList()
        Assert.Contains("Hankook|1", reifen)
        ' Makers on the bad list are left out of the season list entirely.
        Assert.DoesNotContain(reifen, Function(r) r.StartsWith("Michelin"))
    End Sub

End Class
