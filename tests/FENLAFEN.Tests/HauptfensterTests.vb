''' <summary>The jobs of frmMain: customer list, offers, actions, summaries, and the rules the offers rest on.</summary>
<Collection("Programm")>
Public Class HauptfensterTests

    ''' <summary>
    ''' The file named by the program's global path is reloaded on each call. The result holds one
    ''' Table1 element per customer, in file order, as last saved.
    ''' </summary>
    Private Function Saisonangebote() As List(Of XElement)
        Return XDocument.Load(Programm.Datei(g_strPfadUndDateiAngeboteSaison)).Descendants("Table1").ToList()
    End Function

    ''' <summary>
    ''' Joins one row's named fields with "|"; a missing field name makes it throw.
    ''' </summary>
    Private Function Felder(zeile As XElement, ParamArray namen() As String) As String
        Return String.Join("|", namen.Select(Function(n) zeile.Element(n).Value))
    End Function

    ''' <summary>
    ''' Moving CurrentCell is what makes frmMain rewrite Kunde.html and the preview for that row, as
    ''' the first test checks.
    ''' </summary>
    Private Sub ZeileWählen(dgv As DataGridView, intZeile As Integer)
        dgv.CurrentCell = dgv.Rows(intZeile).Cells(0)
    End Sub

    <Fact>
    Public Sub Kundenliste_filtern_und_Zeile_wählen_schreibt_die_Vorschau()
        Dim form = Programm.Hauptfenster()
        Dim intGefiltert, intAlle As Integer
        Oberflaeche.Ausführen(Sub()
                                  form.txtSucheName.Text = "Schulz"
                                  Oberflaeche.Klicken(form.cmdFiltern)
                                  ' One row matches, and filtering also writes Kunde.html and the
                                  ' offer preview for that customer.
                                  intGefiltert = form.dgvKundenMain.Rows.Count
                              End Sub)
        Assert.Equal(1, intGefiltert)
        Assert.Contains("AB-ES 77", File.ReadAllText(Programm.Datei("Angebote\Kunde.html")))
        Assert.Contains("Pilot Alpin 5", File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html")))

        Oberflaeche.Ausführen(Sub()
                                  ' Clearing the filter restores all three rows. Selecting row 2
                                  ' then rewrites both files for the third customer.
                                  Oberflaeche.Klicken(form.cmdFilternLöschen)
                                  intAlle = form.dgvKundenMain.Rows.Count
                                  ZeileWählen(form.dgvKundenMain, 2)
                              End Sub)
        Assert.Equal(3, intAlle)
        Assert.Contains("AB-BK 500", File.ReadAllText(Programm.Datei("Angebote\Kunde.html")))
        ' the seal customer is offered the seal tyre
        Assert.Contains("WinterContact TS 870 ContiSeal", File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html")))
    End Sub

    <Fact>
    Public Sub Expertenansicht_zeigt_passende_Reifen_und_berechnete_Angebote()
        Dim form = Programm.Hauptfenster(intStufe:=1)
        Dim reifen As New List(Of String), angebote As New List(Of String)
        Oberflaeche.Ausführen(Sub()
                                  form.chkExpertenAnsicht.Checked = True
                                  ' Row 1 is selected before row 0 because setting CurrentCell to
                                  ' the cell that is already current raises no change. The detour
                                  ' makes the grids refill for row 0 with the expert view on.
                                  ZeileWählen(form.dgvKundenMain, 1)
                                  ZeileWählen(form.dgvKundenMain, 0)
                                  ' Cells are read by column name, so the asserts don't depend on
                                  ' column order.
                                  reifen.AddRange(form.dgvReifenMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Fabrikat").Value)))
                                  angebote.AddRange(form.dgvReifenAngebotMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Fabrikat").Value) & "|" & CStr(r.Cells("Endbetrag").Value)))
                              End Sub)
        ' the favourites in the customer's size, season, load and speed, without the seal tyre, by rank
        Assert.Equal({"Continental", "Michelin", "Goodyear"}, reifen)
        ' The grid shows a decimal comma and a euro sign, unlike the plain values stored in the
        ' XML.
        Assert.Equal({"Continental|602,46 €", "Michelin|641,87 €", "Goodyear|570,47 €"}, angebote)
    End Sub

    <Fact>
    Public Sub Erstellen_schreibt_die_Angebote_und_öffnet_die_Angebotsliste()
        Dim form = Programm.Hauptfenster(intStufe:=1)
        Dim bolListeOffen, bolAnzeigen, bolLöschen, bolErstellen As Boolean
        Oberflaeche.Ausführen(Sub()
                                  form.smiAngeboteErstellen.PerformClick()
                                  bolListeOffen = FENLAFEN.My.MyProject.Forms.frmAngebote.Visible
                                  bolAnzeigen = form.smiAngeboteAnzeigen.Enabled
                                  bolLöschen = form.smiAngeboteLöschen.Enabled
                                  bolErstellen = form.smiAngeboteErstellen.Enabled
                                  FENLAFEN.My.MyProject.Forms.frmAngebote.Close()
                              End Sub)
        ' After creating, showing and deleting are enabled and creating is disabled.
        Assert.True(bolListeOffen And bolAnzeigen And bolLöschen And Not bolErstellen)

        Dim kunden = Saisonangebote()
        Assert.Equal(3, kunden.Count)
        ' offer 1 from the favourites: 95.50 net plus 20 % = 114.60 a tyre; four tyres with the fitting for four
        ' (56.96 gross = 47.87 net) and 19 % VAT
        Assert.Equal("offen|Continental|WinterContact TS 870|114,60|4|458,40|47,87|506,27|96,19|602,46", Felder(kunden(0), "Angebot", "Fabrikat1", "Profil1", "Einzelpreis1", "Anzahl1", "Gesamt1", "Montage1", "Summe1", "MwSt1", "Endbetrag1"))
        Assert.Equal("Michelin|Goodyear", Felder(kunden(0), "Fabrikat2", "Fabrikat3"))
        ' two tyres get the fitting for two (34.13 gross = 28.68 net)
        Assert.Equal("Continental|WinterContact TS 870 ContiSeal|2|28,68", Felder(kunden(2), "Fabrikat1", "Profil1", "Anzahl1", "Montage1"))

        Dim ganzjahr = XDocument.Load(Programm.Datei(g_strPfadUndDateiAngeboteGanzjahr)).Descendants("Table1").ToList()
        ' The all-season file gets its own offers, four tyres of the all-season model.
        Assert.Equal("Continental|AllSeasonContact 2|4", Felder(ganzjahr(0), "Fabrikat1", "Profil1", "Anzahl1"))
    End Sub

    <Fact>
    Public Sub Die_erste_Zeile_der_Reifenliste_wird_angeboten()
        ' The shipped data is restored first, so the edit below starts from the known list.
        Programm.GelieferteDaten()
        ' without the shipped first row, the favourite-1 winter tyre stands first in the list
        Dim liste = XDocument.Load(Programm.Datei("Quellen\Reifen_Liste.xml"))
        ' Only the first Reifenzeile is removed, and the list is saved back before the window
        ' opens.
        liste.Root.Elements("Reifenzeile").First().Remove()
        liste.Save(Programm.Datei("Quellen\Reifen_Liste.xml"))
        ' False is passed here, as in every test of this class that writes its own source files
        ' first, so those files stay as written.
        Dim form = Programm.Hauptfenster(intStufe:=1, bolGelieferteDaten:=False)
        Oberflaeche.Ausführen(Sub()
                                  form.smiAngeboteErstellen.PerformClick()
                                  FENLAFEN.My.MyProject.Forms.frmAngebote.Close()
                              End Sub)
        Assert.Equal("Continental|WinterContact TS 870|Michelin|Goodyear", Felder(Saisonangebote()(0), "Fabrikat1", "Profil1", "Fabrikat2", "Fabrikat3"))
    End Sub

    <Fact>
    Public Sub Erzielbarer_Umsatz_ist_die_Summe_der_Angebote()
        Dim form = Programm.Hauptfenster(intStufe:=1)
        Dim umsatz As String() = Nothing
        Oberflaeche.Ausführen(Sub()
                                  ' The three global sums are zeroed first, so the labels show
                                  ' only what this click adds up.
                                  sngUmsatzAngebot1 = 0 : sngUmsatzAngebot2 = 0 : sngUmsatzAngebot3 = 0
                                  form.smiInfoMaxUmsatz.PerformClick()
                                  Dim fenster = FENLAFEN.My.MyProject.Forms.frmMaxUmsatz
                                  umsatz = {fenster.lblAngebot1.Text, fenster.lblAngebot2.Text, fenster.lblAngebot3.Text}
                                  fenster.Close()
                              End Sub)
        ' Maier 602.46 + Schulz 856.07 + Korn (two seal tyres at 125.88, fitting for two) 333.72; Maier 641.87 + Schulz 788.10; Maier 570.47
        Assert.Equal({"1.792,25 €", "1.429,97 €", "570,47 €"}, umsatz)
    End Sub

    <Fact>
    Public Sub Angebotsaktionen_zeigen_drucken_und_versenden_das_erstellte_Angebot()
        Dim form = Programm.Hauptfenster(intStufe:=1)
        ' This is the PDF of the customer in file row 0.
        Dim strPdf As String = Programm.Datei("Angebote\" & Now.ToString("yyyy") & "\Winter_" & Now.ToString("yy") & "\AB-HM_123_Reifen-Angebot.pdf")
        Dim intGeöffnet As Integer = Programm.Geöffnet(0).Length
        Dim intEntwürfe As Integer = If(Directory.Exists(Programm.Datei("Ablage\Outlook\Entwürfe")), Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).Length, 0)
        File.Delete(Programm.Datei("Ablage\Drucker\AB-HM_123_Reifen-Angebot.pdf"))
        Oberflaeche.Ausführen(Sub()
                                  form.smiAngeboteErstellen.PerformClick()
                                  ' the offer list creates the first customer's offer and goes back to frmMain
                                  Dim liste = FENLAFEN.My.MyProject.Forms.frmAngebote
                                  liste.smiAngebotErstellen.PerformClick()
                                  liste.Close()
                                  ZeileWählen(form.dgvKundenMain, 0)
                                  ' The indexes run 1, 2, 3 and then 0. From these actions the
                                  ' asserts expect one opened PDF, one printout and one new draft,
                                  ' all for row 0.
                                  For Each intAktion In {1, 2, 3, 0}
                                      form.cboAktionAngebot.SelectedIndex = intAktion
                                      Oberflaeche.Klicken(form.cmdAktionAusführen)
                                  Next
                              End Sub)
        Assert.True(form.Visible)
        ' Once the offer is created, the Angebot field holds the PDF name in place of "offen".
        Assert.Equal("AB-HM_123_Reifen-Angebot.pdf", Saisonangebote()(0).Element("Angebot").Value)
        ' The argument is the count expected after the actions, and the entry at the old count is
        ' the first new one.
        Assert.Equal("Acrobat" & vbTab & strPdf, Programm.Geöffnet(intGeöffnet + 1)(intGeöffnet))
        Assert.Contains("WinterContact TS 870", Programm.PdfText(Programm.Datei("Ablage\Drucker\AB-HM_123_Reifen-Angebot.pdf")))
        ' The newest draft by name is taken as the one just written.
        Dim mail As String = File.ReadAllText(Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).OrderBy(Function(f) f).Last())
        Assert.Equal(intEntwürfe + 1, Directory.GetFiles(Programm.Datei("Ablage\Outlook\Entwürfe")).Length)
        Assert.Contains("To: hans.maier@kunde.example", mail)
        Assert.Contains("filename=AB-HM_123_Reifen-Angebot.pdf", mail)
    End Sub

    <Fact>
    Public Sub Löschen_leert_die_Ordner_der_Saisonangebote()
        Dim form = Programm.Hauptfenster(intStufe:=1)
        Oberflaeche.Ausführen(Sub()
                                  form.smiAngeboteErstellen.PerformClick()
                                  FENLAFEN.My.MyProject.Forms.frmAngebote.Close()
                              End Sub)
        Dim strSaison As String = Path.GetDirectoryName(Programm.Datei(g_strPfadUndDateiAngeboteSaison))
        Dim strGanzjahr As String = Path.GetDirectoryName(Programm.Datei(g_strPfadUndDateiAngeboteGanzjahr))
        Assert.NotEmpty(Directory.GetFiles(strSaison))
        ' the menu's handler ends the program after this (End), so the test runs what it deletes
        Oberflaeche.Ausführen(Sub()
                                  ' The all-season call targets "Winterfelge", the directory that
                                  ' holds the all-season offer file.
                                  LöscheAlleDatei(g_strPfadTool & "\Angebote\" & Now.ToString("yyyy") & "\Winter_" & Now.ToString("yy"))
                                  LöscheAlleDatei(g_strPfadTool & "\Angebote\" & Now.ToString("yyyy") & "\Ganzjahr_" & Now.ToString("yy") & "\Winterfelge")
                              End Sub)
        Assert.Empty(Directory.GetFiles(strSaison))
        Assert.Empty(Directory.GetFiles(strGanzjahr))
    End Sub

    ''' <summary>
    ''' A summer customer with Michelin Primacy 4 205/55 R16 91 V and a price list of tyres that fit
    ''' or miss in one point each; then "erstellen" in the summer season. Returns the offered brands.
    ''' </summary>
    Private Function SommerAngebote() As String
        ' Each row is Fabrikat|Profil|Br|Ho|Zo|LD|SP|Netto|Saison. Against a 205/55 R16 91 V
        ' summer tyre, only rows two and three fit. Row one differs in size and season, row four
        ' in speed (H), row five in load (88), row six in height (60), and row seven is a winter
        ' tyre.
        Dim reifen = {"Hankook|Ventus|195|65|15|91|H|50,00|Winter", "Continental|PremiumContact 7|205|55|16|91|V|90,00|Sommer",
                      "Goodyear|EfficientGrip 2|205|55|16|91|W|80,00|Sommer", "Michelin|Primacy 4|205|55|16|91|H|85,00|Sommer",
                      "Continental|EcoContact 6|205|55|16|88|V|70,00|Sommer", "Goodyear|Eagle F1|205|60|16|91|V|60,00|Sommer",
                      "Michelin|Alpin 6|205|55|16|91|V|95,00|Winter"}
        Dim namen = {"Fabrikat", "Profil", "Br", "Ho", "Zo", "LD", "SP", "Netto", "Saison"}
        ' One Reifenzeile is built per row. Element i of namen takes the row's i-th field, so
        ' Netto gets "90,00" for row two. Empty RF and Link follow, then Kennzeichen with bars
        ' replaced by spaces, and fixed Quelle and Teilenummer values.
        Call New XDocument(New XElement("Reifen", reifen.Select(Function(r) New XElement("Reifenzeile",
            namen.Select(Function(n, i) New XElement(n, r.Split("|"c)(i))).Concat({New XElement("RF"), New XElement("Kennzeichen", r.Replace("|", " ")),
            New XElement("Quelle", "b4t"), New XElement("Link"), New XElement("Teilenummer", "T")}))))).Save(Programm.Datei("Quellen\Reifen_Liste.xml"))
        ' One customer: season, number, maker, profile, size code, seal, count.
        Programm.MangelListe({"Sommer", "AB-S 1", "Michelin", "Primacy 4", "205/55R16 91V", "Nein", "4"})
        ' The offer folder is deleted, so no file from an earlier run stands in the new one's
        ' place.
        If Directory.Exists(Programm.Datei("Angebote")) Then Directory.Delete(Programm.Datei("Angebote"), True)
        Dim form = Programm.Hauptfenster(strSaison:="Sommer", intStufe:=1, bolGelieferteDaten:=False)
        Oberflaeche.Ausführen(Sub()
                                  form.smiAngeboteErstellen.PerformClick()
                                  FENLAFEN.My.MyProject.Forms.frmAngebote.Close()
                              End Sub)
        ' Returns the profiles of slots 1 to 3 for the first customer, with " - " for an empty
        ' slot.
        Return Felder(Saisonangebote()(0), "Profil1", "Profil2", "Profil3")
    End Function

    <Fact>
    Public Sub Angebote_passen_in_Größe_Saison_Last_und_Geschwindigkeit_nach_Favoritenrang()
        Programm.GelieferteDaten()
        ' not the H tyre (slower), the 88 (lower load), the 205/60 (other size) or the winter tyre
        Assert.Equal("PremiumContact 7|EfficientGrip 2| - ", SommerAngebote())
    End Sub

    <Fact>
    Public Sub Favoriten_Rang_und_Bad_Liste_bestimmen_die_Angebote()
        Programm.GelieferteDaten()
        ' The two makers' ranks are swapped, which swaps the two offers.
        Call New XDocument(New XElement("Reifenhersteller", New XElement("Favorit", New XElement("Hersteller", "Goodyear"), New XElement("Priorität", "1")),
                                        New XElement("Favorit", New XElement("Hersteller", "Continental"), New XElement("Priorität", "2")))).Save(Programm.Datei("Konfig\KonfigHersteller.xml"))
        Assert.Equal("EfficientGrip 2|PremiumContact 7| - ", SommerAngebote())

        ' The bad list drops that maker entirely. The rank file written above still applies, so
        ' one offer remains.
        Call New XDocument(New XElement("Reifenhersteller", New XElement("Bad", New XElement("Hersteller", "Goodyear")))).Save(Programm.Datei("Konfig\KonfigBadListe.xml"))
        Assert.Equal("PremiumContact 7| - | - ", SommerAngebote())
    End Sub

    <Fact>
    Public Sub Mengengerüste_summieren_die_Stückzahl_und_exportieren_sie()
        Programm.GelieferteDaten()
        ' A "ZR" size code is counted under the same dimension as an "R" one, and seal is its own
        ' key. The first maker gets 4 + 2 = 6; the second gets 4 without seal and 1 with seal.
        Programm.MangelListe({"A", "AB-A 1", "Continental", "TS 850", "205/55R16 91H", "Nein", "4"},
                    {"B", "AB-B 2", "Continental", "TS 860", "205/55ZR16 91H", "Nein", "2"},
                    {"C", "AB-C 3", "Michelin", "Alpin 6", "205/55R16 91H", "Nein", "4"},
                    {"D", "AB-D 4", "Michelin", "Alpin 6", "205/55R16 91H", "Ja", "1"})
        Dim form = Programm.Hauptfenster(intStufe:=1, bolGelieferteDaten:=False)
        Oberflaeche.Ausführen(Sub()
                                  form.smiKundenReifenMengengerüstNachMarkenUndDimensionen.PerformClick()
                                  Oberflaeche.Klicken(FENLAFEN.My.MyProject.Forms.frmMengengerüst1.cmdExportToCSV)
                                  ' This click is followed by the export from frmMengengerüst2,
                                  ' the summary by dimension alone.
                                  form.ToolStripMenuItem4.PerformClick()
                                  Oberflaeche.Klicken(FENLAFEN.My.MyProject.Forms.frmMengengerüst2.cmdExportToCSV)
                                  FENLAFEN.My.MyProject.Forms.frmMengengerüst1.Close()
                                  FENLAFEN.My.MyProject.Forms.frmMengengerüst2.Close()
                              End Sub)
        Assert.Equal({"Marke;Dimension;Seal;Stück", "Continental;205/55 R16 91 H;Nein;6", "Michelin;205/55 R16 91 H;Nein;4", "Michelin;205/55 R16 91 H;Ja;1"},
                     File.ReadAllLines(Programm.Datei("Exporte\Mengengerüst_Kunden_Reifen_nach_Marke_und_Dimension.csv")))
        ' By dimension alone: 6 + 4 = 10 without seal, and 1 with seal.
        Assert.Equal({"Dimension;Seal;Stück", "205/55 R16 91 H;Nein;10", "205/55 R16 91 H;Ja;1"},
                     File.ReadAllLines(Programm.Datei("Exporte\Mengengerüst_Kunden_Reifen_nach_Dimension.csv")))
    End Sub

    <Fact>
    Public Sub Mangelliste_Reifenliste_Nutzerübersicht_und_Version_zeigen_ihre_Daten()
        Dim form = Programm.Hauptfenster(intStufe:=9)
        Dim intKunden, intReifen, intNutzer As Integer
        Dim bolÜbersicht As Boolean
        Oberflaeche.Ausführen(Sub()
                                  form.smiKundenReifenAnzeigen.PerformClick()
                                  intKunden = FENLAFEN.My.MyProject.Forms.frmKundenMangelListe.dgvKunden.Rows.Count
                                  FENLAFEN.My.MyProject.Forms.frmKundenMangelListe.Close()
                                  ZeileWählen(form.dgvKundenMain, 1)
                                  form.smiReifenAnzeigenNeu.PerformClick()
                                  Dim reifen = FENLAFEN.My.MyProject.Forms.frmReifen
                                  ' the customer's match code (225/45 R17) finds its two winter tyres
                                  Oberflaeche.Klicken(reifen.cmdMatchCodeÜbergeben)
                                  intReifen = reifen.dgvReifen.Rows.Count
                                  reifen.Close()
                                  ' Available reports the item's own setting even while its menu
                                  ' is closed, where Visible would read False.
                                  bolÜbersicht = form.smiKonfigNutzerÜbersicht.Available
                                  form.smiKonfigNutzerÜbersicht.PerformClick()
                                  ' The grid's placeholder row for a new entry isn't counted.
                                  intNutzer = FENLAFEN.My.MyProject.Forms.frmToolNutzerÜbersicht.dgvToolNutzer.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Count()
                                  FENLAFEN.My.MyProject.Forms.frmToolNutzerÜbersicht.Close()
                                  form.smiInfoProgrammversion.PerformClick()
                                  ' The version message appears once from frmMain and once from
                                  ' the start window, and the assert counts both.
                                  FENLAFEN.My.MyProject.Forms.FrmStart.smiInfoProgrammversion.PerformClick()
                              End Sub)
        Assert.Equal(3, intKunden)
        Assert.Equal(2, intReifen)
        Assert.True(bolÜbersicht)
        Assert.Equal(8, intNutzer)
        Assert.Equal(2, Oberflaeche.Meldungen.Where(Function(m) m = "Programmversion: " & g_ToolBezeichnung).Count())
    End Sub

End Class
