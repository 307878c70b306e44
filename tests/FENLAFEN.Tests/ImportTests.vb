''' <summary>The five raw-data imports, driven from where the program starts them.</summary>
<Collection("Programm")>
Public Class ImportTests

    ''' <summary>
    ''' The header has 44 semicolon-separated columns, matching the 44 slots B4tZeile fills, so a
    ''' slot index names its column: 0 Artikelnr, 3 Herstellerbez, 4 Bezeichnung1, 7 Produktgruppe,
    ''' 8 Produktuntergruppe (the season), 17 Profil, 18 DOT_Jahr, 19 Preis, 20 Bestand, 22 RunFlat,
    ''' 43 Link EPREL.
    ''' </summary>
    Private Const B4T_KOPF As String = "Artikelnr;EAN;Herstellernr;Herstellerbez;Bezeichnung1;Bezeichnung2;Artikelkategorie;Produktgruppe;Produktuntergruppe;Praefix;Breite;Querschnitt;Felgendurchmesser;LoadIndex1;LoadIndex2;SpeedIndex;TubeType;Profil;DOT_Jahr;Preis;Bestand;Herstellerartikelnr;RunFlat;FelgeBreite;FelgeHoehe;Lochzahl;Lochkreis;ET;Design;Farbe;Nabenbohrung;Rollwiderstand;Nasshaftung;Geraeuschemission;Geraeuschklasse;Fahrzeugklasse;Demontiert;Schneeflocke;Eis;Nasshaftung Neu;Rollwiderstand Neu;Geraeuschklasse Neu;Geraeuschemission Neu;Link EPREL"

    ''' <summary>A line of a b4t price list: the named fields, the others empty.</summary>
    Private Function B4tZeile(strNr As String, strMarke As String, strBezeichnung As String, strGruppe As String, strSaison As String, strFelge As String, strProfil As String, strPreis As String, Optional strRunFlat As String = "0", Optional strDot As String = "") As String
        ' An upper bound of 43 gives 44 elements. Slots not set below stay Nothing until the join
        ' turns them into empty fields.
        Dim felder(43) As String
        felder(0) = strNr : felder(3) = strMarke : felder(4) = strBezeichnung : felder(7) = strGruppe : felder(8) = strSaison
        ' Every line gets the same size 205/55 R16 91H unless strFelge changes the rim. The import
        ' shortens the width "205.00" to "205", as the first test checks.
        felder(10) = "205.00" : felder(11) = "55.00" : felder(12) = strFelge : felder(13) = "91" : felder(15) = "H"
        ' The stock of 12.00 comes back as the "(Best. 12)" prefix of the imported Kennzeichen.
        felder(17) = strProfil : felder(18) = strDot : felder(19) = strPreis : felder(20) = "12.00" : felder(22) = strRunFlat
        ' The EPREL link is built from the article number, so each line's link differs.
        felder(43) = "https://eprel.example/" & strNr
        ' If(f, "") maps the unset Nothing slots to "", so a line always has 43 separators.
        Return String.Join(";", felder.Select(Function(f) If(f, "")))
    End Function

    ''' <summary>
    ''' Elements come back in document order. The assertions on sequence depend on this: kept rows
    ''' first, imported rows appended.
    ''' </summary>
    Private Function Reifenzeilen() As List(Of XElement)
        Return XDocument.Load(Programm.Datei("Quellen\Reifen_Liste.xml")).Descendants("Reifenzeile").ToList()
    End Function

    ''' <summary>
    ''' Overwrites the tyre list with exactly the given rows, so each import starts from known
    ''' contents.
    ''' </summary>
    Private Sub ReifenListe(ParamArray zeilen() As XElement)
        Call New XDocument(New XElement("Reifen", zeilen)).Save(Programm.Datei("Quellen\Reifen_Liste.xml"))
    End Sub

    ''' <summary>
    ''' Only source, season and make vary; the rest are fixed markers. A kept row still shows Netto
    ''' "50,00", which proves the import left it untouched.
    ''' </summary>
    Private Function Reifenzeile(strQuelle As String, strSaison As String, strFabrikat As String) As XElement
        Return New XElement("Reifenzeile", New XElement("Fabrikat", strFabrikat), New XElement("Profil", "Alt"), New XElement("Br", "205"), New XElement("Ho", "55"),
                            New XElement("Zo", "16"), New XElement("RF"), New XElement("LD", "91"), New XElement("SP", "H"), New XElement("Kennzeichen", "alt"),
                            New XElement("Netto", "50,00"), New XElement("Saison", strSaison), New XElement("Quelle", strQuelle), New XElement("Link"), New XElement("Teilenummer", "ALT"))
    End Function

    ''' <summary>
    ''' Reads every Kundenzeile the defect-list imports write, in file order.
    ''' </summary>
    Private Function Kunden() As List(Of XElement)
        Return XDocument.Load(Programm.Datei("Quellen\Mangel_Kunden_Reifen.xml")).Descendants("Kundenzeile").ToList()
    End Function

    ''' <summary>The price-list import as FrmStart_Shown starts it for level 2, with the answers to its questions.</summary>
    Private Sub PreislisteEinlesen(ParamArray antworten() As String)
        ' Answers are queued before the run and used in order by the questions the import asks.
        ' The OTLG imports ask two, b4t one.
        For Each strAntwort In antworten
            Oberflaeche.Antworten.Enqueue(strAntwort)
        Next
        ' The user level is set to 2 before GetRohdaten_b4t, as the summary says the start form
        ' does for that level.
        Oberflaeche.Ausführen(Sub()
                                  g_intNutzerStufe = 2
                                  GetRohdaten_b4t()
                              End Sub)
    End Sub

    <Fact>
    Public Sub B4t_Preisliste_ersetzt_die_b4t_Reifen()
        Programm.Starten()
        ' One b4t and one OTLG row: the b4t import should drop only its own source's row.
        ReifenListe(Reifenzeile("b4t", "Winter", "Altreifen"), Reifenzeile("OTLG", "Winter", "Originalteil"))
        ' Nine lines; only W1 (WINTER), S1 (SOMMER) and G1 (GANZJAHR) should survive. X1 is
        ' run-flat, X2 has a 13-inch rim, X3 has DEMO in its name, X4 has a DOT year, X5 is in
        ' group LKW and X6 has season ALLE.
        Programm.Csv(Programm.Datei("Rohdaten\b4t.csv"), B4T_KOPF,
                     B4tZeile("W1", "Pirelli", "205/55R16 91H Pirelli Sottozero 3", "PKW", "WINTER", "16.00", "Sottozero 3", "84.50"),
                     B4tZeile("S1", "Hankook", "205/55R16 91H Hankook Ventus Prime 4", "PKW", "SOMMER", "16.00", "Ventus Prime 4", "71.20"),
                     B4tZeile("G1", "Kleber", "205/55R16 91H Kleber Quadraxer 3", "PKW", "GANZJAHR", "16.00", "Quadraxer 3", "66.00"),
                     B4tZeile("X1", "Pirelli", "205/55R16 91H Pirelli Cinturato RFT", "PKW", "SOMMER", "16.00", "Cinturato", "99.00", strRunFlat:="1"),
                     B4tZeile("X2", "Pirelli", "165/70R13 79T Pirelli P1", "PKW", "SOMMER", "13.00", "P1", "45.00"),
                     B4tZeile("X3", "Pirelli", "205/55R16 91H DEMO Pirelli P7", "PKW", "SOMMER", "16.00", "P7", "60.00"),
                     B4tZeile("X4", "Pirelli", "205/55R16 91H Pirelli P Zero", "PKW", "SOMMER", "16.00", "P Zero", "80.00", strDot:="2022"),
                     B4tZeile("X5", "Pirelli", "315/80R22.5 Pirelli FH01", "LKW", "SOMMER", "16.00", "FH01", "300.00"),
                     B4tZeile("X6", "Pirelli", "205/55R16 91H Pirelli ohne Saison", "PKW", "ALLE", "16.00", "P6", "70.00"))
        ' The single "Yes" answers the import's one question.
        PreislisteEinlesen("Yes")

        ' the run-flat, 13-inch, demo, DOT, truck and season-less lines are left out
        Dim zeilen = Reifenzeilen()
        ' The kept OTLG row stays first, and the three surviving lines follow in file order. The
        ' old b4t row is gone.
        Assert.Equal({"Originalteil", "Pirelli", "Hankook", "Kleber"}, zeilen.Select(Function(z) z.Element("Fabrikat").Value))
        Dim pirelli = zeilen(1)
        ' The price keeps its decimal point ("84.50"), while the width loses its decimals.
        Assert.Equal("205|55|16|84.50|Winter|(Best. 12) 205/55R16 91H Pirelli Sottozero 3", String.Join("|", {"Br", "Ho", "Zo", "Netto", "Saison", "Kennzeichen"}.Select(Function(n) pirelli.Element(n).Value)))
        ' The import deletes its csv once read.
        Assert.False(File.Exists(Programm.Datei("Rohdaten\b4t.csv")))

        ' the next start offers the new tyre, with the markup on its price
        Programm.Starten(bolGelieferteDaten:=False)
        ' Single fails if the season table holds no Pirelli row or more than one; only W1 should
        ' be there.
        Dim reifen = g_dsReifenListe_Saison.Tables(0).Select("Fabrikat = 'Pirelli'").Single()
        ' The list price 84.50 is shown as 101.40: a markup of 16.90, a factor of 1.2 for this
        ' price, compared to two decimals.
        Assert.Equal(101.4, CDbl(reifen("Netto")), 2)
        ' The GANZJAHR line goes to the all-season table, not the season table.
        Assert.Equal("Kleber", g_dsReifenListe_Ganzjahr.Tables(0).Rows(0)("Fabrikat"))
    End Sub

    ''' <summary>
    ''' 17 columns: UVP is the list price and EK the purchase price. Dim carries a code such as "10
    ''' WI".
    ''' </summary>
    Private Const OTLG_KOPF As String = "Teilenummer;Fabrikat;Profil;Br;Ho;Zo;RF;LD;SP;Kennzeichen;Dim;Eprel-Link;Bestand;Einheit;UVP;EK;Bemerkung"

    <Fact>
    Public Sub OTLG_Winterliste_ersetzt_die_OTLG_Winterreifen()
        Programm.Starten()
        ' Two OTLG rows of different seasons and one b4t winter row, to show the winter list
        ' replaces only OTLG winter rows.
        ReifenListe(Reifenzeile("OTLG", "Winter", "AltWinter"), Reifenzeile("OTLG", "Sommer", "AltSommer"), Reifenzeile("b4t", "Winter", "Händler"))
        Programm.Csv(Programm.Datei("Rohdaten\otlg.csv"), OTLG_KOPF,
                     "5Q0601;Continental;WinterContact TS 870;205;55;16;;91;H;205/55 R16 91H;10 WI;https://eprel.example/5Q0601;4;Stk;150,00;98,40;",
                     "5Q0602;Dunlop;Winter Sport 5;205;55;16;;91;H;Notrad;11 NOT;;1;Stk;90,00;60,00;",
                     "5Q0603;BFGoodrich;All-Terrain;235;75;15;;104;S;Gelände;40 OFF;;1;Stk;190,00;140,00;",
                     "5Q0604;Continental;VanContact Winter;205;65;16;C;107;T;205/65 R16C 107T;10 WI;;4;Stk;160,00;120,00;")
        ' Two questions are answered this time.
        PreislisteEinlesen("Yes", "Yes")

        ' Without an "IS Code" column the list is reported as Einkauf, and the "WI" codes make it
        ' Winter.
        Assert.Contains(Oberflaeche.Meldungen, Function(m) m.Contains("OTLG-Einkauf-Winter"))
        Dim zeilen = Reifenzeilen()
        ' into the existing list, with the van tyre's C
        Assert.Equal({"AltSommer|", "Händler|", "Continental|", "Continental|C"}, zeilen.Select(Function(z) z.Element("Fabrikat").Value & "|" & z.Element("RF").Value))
        ' Netto takes the EK column (98,40) with its comma, not UVP. Quelle becomes OTLG, and Link
        ' comes from Eprel-Link.
        Assert.Equal("98,40|Winter|OTLG|https://eprel.example/5Q0601", String.Join("|", {"Netto", "Saison", "Quelle", "Link"}.Select(Function(n) zeilen(2).Element(n).Value)))
        ' The OTLG csv is deleted after import as well.
        Assert.False(File.Exists(Programm.Datei("Rohdaten\otlg.csv")))

        ' the next start offers it at its list price: the OTLG list holds sales prices (FrmStart's default,
        ' also after the purchase-price option and then the OTLG box were unticked and the box ticked again)
        Oberflaeche.Ausführen(Sub()
                                  Dim start = FENLAFEN.My.MyProject.Forms.FrmStart
                                  ' This option, and then the box unticked and ticked again, must
                                  ' leave the form in its default sales-price mode. The price
                                  ' below then stays 98,40, with no b4t-style markup added.
                                  start.rbtOTLG_EK.Checked = True
                                  start.chkOTLG_ListeVorhanden.Checked = False
                                  start.chkOTLG_ListeVorhanden.Checked = True
                              End Sub)
        Programm.Starten(bolGelieferteDaten:=False)
        ' 98,40 read back as 98.4, compared to two decimals.
        Assert.Equal(98.4, CDbl(g_dsReifenListe_Saison.Tables(0).Select("Profil = 'WinterContact TS 870'").Single()("Netto")), 2)
    End Sub

    <Fact>
    Public Sub OTLG_Liste_mit_Ganzjahresreifen_ist_Sommer_und_mit_IS_Code_Verkauf()
        Programm.Starten()
        ' OTLG rows of all three seasons, to show which seasons one list replaces.
        ReifenListe(Reifenzeile("OTLG", "Winter", "AltWinter"), Reifenzeile("OTLG", "Sommer", "AltSommer"), Reifenzeile("OTLG", "Ganzjahr", "AltGanzjahr"))
        ' The leading "IS Code" column shifts every field one place right. "12 SO" is summer and
        ' "13 GJ" all-season.
        Programm.Csv(Programm.Datei("Rohdaten\otlg.csv"), "IS Code;" & OTLG_KOPF,
                     "A1;5Q0701;Michelin;Primacy 4;205;55;16;;91;V;205/55 R16 91V;12 SO;;4;Stk;150,00;77,70;120,00",
                     "A2;5Q0702;Michelin;CrossClimate 2;205;55;16;;91;V;205/55 R16 91V;13 GJ;;4;Stk;160,00;88,80;130,00")
        ' Again two questions are answered.
        PreislisteEinlesen("Yes", "Yes")

        ' The "IS Code" column makes it Verkauf. A list holding summer and all-season lines is
        ' reported as Sommer.
        Assert.Contains(Oberflaeche.Meldungen, Function(m) m.Contains("OTLG-Verkauf-Sommer"))
        ' summer and all-season OTLG rows are replaced, the winter rows stay
        Assert.Equal({"AltWinter|Winter|50,00", "Michelin|Sommer|77,70", "Michelin|Ganzjahr|88,80"},
                     Reifenzeilen().Select(Function(z) z.Element("Fabrikat").Value & "|" & z.Element("Saison").Value & "|" & z.Element("Netto").Value))
    End Sub

    ''' <summary>
    ''' 18 columns: one row per tyre, with tread depth in Profiltiefe and the production week in
    ''' Prod.Woche.
    ''' </summary>
    Private Const CROSS_KOPF As String = "Briefkopf Zeile1;Titel;Vorname;Nachname;E-Mail;Straße;Plz;Ort;Aktuelles Amtliches Kennzeichen;Lagerort;Reifenmarke;Reifenmod.;Reifendimension;Mangel;Prod.Woche;Profiltiefe;Aktuelle Modellbezeichnung;Fahrgestellnummer"

    ''' <summary>
    ''' Returns one csv line per tread depth, all for the same customer and vehicle. The e-mail is
    ''' the lower-cased name, and the chassis number is "WVW" plus the plate.
    ''' </summary>
    Private Function CrossZeilen(strName As String, strKennzeichen As String, strLager As String, strModell As String, strDot As String, ParamArray profile() As String) As String()
        Return profile.Select(Function(p) $"Herrn;;Otto;{strName};{strName.ToLower()}@kunde.example;Weg 1;12345;Musterdorf;{strKennzeichen};{strLager};Continental;WinterContact TS 860;205/55 R16 91H;;{strDot};{p};{strModell};WVW{strKennzeichen}").ToArray()
    End Function

    ''' <summary>FrmStart's menu Rohdaten > Mangel-Liste erstellen > Cross, for the source the licence sets.</summary>
    Private Sub MangellisteAusCross(strQuelle As String)
        Oberflaeche.Ausführen(Sub()
                                  ' The source must be set before the click; the same menu item
                                  ' reads "Cross" or "CrossLorredex" formats.
                                  g_strQuelleDerEinlagerung = strQuelle
                                  ' Disposing the default instance makes the next My.Forms access
                                  ' create a fresh form.
                                  FENLAFEN.My.MyProject.Forms.FrmStart.Dispose()
                                  FENLAFEN.My.MyProject.Forms.FrmStart.smiMangelListeErstellenCross.PerformClick()
                              End Sub)
        ' Clears the queued dialog handlers so a frmProfilDOT handler cannot act in a later test.
        Oberflaeche.Formulare.Clear()
    End Sub

    <Fact>
    Public Sub Cross_Export_wird_Mangelliste_mit_Stückzahl_je_Kunde()
        Programm.Starten()
        Dim zeilen As New List(Of String) From {CROSS_KOPF}
        ' Four tyres, two at 2,5 mm and two at 6,0 mm, made in week 22 of 2024.
        zeilen.AddRange(CrossZeilen("Abgefahren", "AB-A 1", "L1", "Golf", "2224", "2,5", "2,5", "6,0", "6,0"))
        ' Four good treads but DOT 1218, so only age can list them.
        zeilen.AddRange(CrossZeilen("Alt", "AB-B 2", "L2", "Passat", "1218", "7,0", "7,0", "7,0", "7,0"))
        ' Good tread and the same recent DOT as the first set: neither rule applies.
        zeilen.AddRange(CrossZeilen("Gut", "AB-C 3", "L3", "Polo", "2224", "7,0", "7,0", "7,0", "7,0"))
        ' Csv returns the path, which the queued file dialog hands to the import.
        Oberflaeche.Dateien.Enqueue(Programm.Csv(Path.Combine(Programm.Eingang, "cross.csv"), zeilen.ToArray()))
        Oberflaeche.Antworten.Enqueue("Yes")
        ' The input box is answered with the season, which names the models file written below.
        Oberflaeche.Eingaben.Enqueue("Winter")
        Oberflaeche.Antworten.Enqueue("No")
        ' Accepts the profile/DOT dialog with its defaults, which the assertion below shows to be
        ' a 3.0 mm minimum.
        Oberflaeche.Formulare("frmProfilDOT") = Sub(f) Oberflaeche.Klicken(DirectCast(f, FENLAFEN.frmProfilDOT).cmdÜbernehmen)
        MangellisteAusCross("Cross")

        ' the worn tyres (2.5 mm under the 3.0 mm chosen) and the old ones (DOT 2018) make the list, the good set not
        Assert.Equal({"Abgefahren|2|Profiltiefe|Nein|Herr", "Alt|4|Reifenalter|Ja|Herr"},
                     Kunden().Select(Function(k) String.Join("|", {"Name", "Stück", "Mangelbeschreibung", "SEAL", "Anrede"}.Select(Function(n) k.Element(n).Value))))
        ' The models file for the entered season starts with its header. MatchCode 2055516 is the
        ' size's digits, 205, 55, 16.
        Assert.Equal({"Fahrzeugmodell;Fahrgestellnummer;MatchCode", "Golf;WVWAB-A 1;2055516"}, File.ReadAllLines(Programm.Datei("Quellen\Fahrzeugmodelle_Winter.csv")).Take(2))

        Programm.Starten(bolGelieferteDaten:=False)
        ' After a restart the display table holds both listed customers.
        Assert.Equal(2, g_dsMangelKundenReifenAnzeige.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub Cross_Fahrzeugmodelle_prüfen_öffnet_den_Explorer()
        Programm.Starten()
        Dim strCsv = Programm.Csv(Path.Combine(Programm.Eingang, "cross_modelle.csv"), CROSS_KOPF, CrossZeilen("Alt", "AB-B 2", "L2", "Passat", "1218", "7,0")(0))
        ' Remembers how many programs were opened so far, so only the new entry is checked.
        Dim intVorher As Integer = Programm.Geöffnet(0).Length
        ' The season input, then "Yes" to the question, lead to the explorer call.
        Oberflaeche.Eingaben.Enqueue("Sommer")
        Oberflaeche.Antworten.Enqueue("Yes")
        Dim bolPrüfen As Boolean
        Oberflaeche.Ausführen(Sub() bolPrüfen = FahrzeugmodellReifenMatchCode(strCsv))
        Assert.True(bolPrüfen)
        ' Each opened entry is program and arguments separated by a tab. The models file is
        ' selected in the explorer.
        Assert.Equal("explorer" & vbTab & "/e,/select," & Programm.Datei("Quellen\Fahrzeugmodelle_Sommer.csv"), Programm.Geöffnet(intVorher + 1).Last())
    End Sub

    <Fact>
    Public Sub Cross_Selektion_wird_Mangelliste_mit_einem_Eintrag_je_Reifensatz()
        Programm.Starten()
        ' The two-digit current year makes DOT 01YY a new tyre, so age cannot be why those rows
        ' are listed.
        Dim strJahr As String = (g_aktuellesJahr Mod 100).ToString("00")
        ' Four tyres of one set at storage L7 (VL, VR, HL) and one of a company's set. VR has a
        ' three-digit DOT "319" and a depth "3" without decimals.
        Dim strCsv = Programm.Csv(Path.Combine(Programm.Eingang, "selektion.csv"),
            "Briefanrede;Name2;Name1;E-Mail;Straße;PLZ;Ort;Amtl. Kz;Marke;Lagerort;Pos;Profil;Prod;Reifenmod.;Dimension;Mangel",
            $"Sehr geehrter Herr Maier;Hans;Maier;hm@kunde.example;Weg 1;12345;Musterdorf;AB-HM 1;Continental;L7;VL;2,5;01{strJahr};WinterContact Seal;205/55 R16 91H;",
            $"Sehr geehrter Herr Maier;Hans;Maier;hm@kunde.example;Weg 1;12345;Musterdorf;AB-HM 1;Continental;L7;VR;3;319;WinterContact Seal;205/55 R16 91H;",
            $"Sehr geehrter Herr Maier;Hans;Maier;hm@kunde.example;Weg 1;12345;Musterdorf;AB-HM 1;Continental;L7;HL;6,0;01{strJahr};WinterContact Seal;205/55 R16 91H;",
            $"Sehr geehrte Damen und Herren;Bäckerei;Korn;info@korn.example;Markt 1;12347;Probeheim;AB-BK 5;Michelin;L9;VL;3,5;10{strJahr};Alpin 6;225/45 R17 94V;")
        Oberflaeche.Dateien.Enqueue(strCsv)
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Formulare("frmProfilDOT") = Sub(f)
                                                    Dim dialog = DirectCast(f, FENLAFEN.frmProfilDOT)
                                                    ' A 4,0 mm minimum tread and a maximum age of 8
                                                    ' years for this run.
                                                    dialog.cboMindesProfilTiefe.Text = "4,0"
                                                    dialog.cboReifenalter.Text = "8"
                                                    Oberflaeche.Klicken(dialog.cmdÜbernehmen)
                                                End Sub
        ' "CrossLorredex" makes the same menu item read this selection format instead of the Cross
        ' export.
        MangellisteAusCross("CrossLorredex")

        ' the tread over 4.0 mm is left out; the two tyres of one set become one line with both defects
        Assert.Equal({"Herr|Maier|Hans||2|VL: 2,5 mm DOT 01" & strJahr & "; VR: 3,0 mm DOT 0319|Ja", "Firma|||Korn Bäckerei|1|VL: 3,5 mm DOT 10" & strJahr & "|Nein"},
                     Kunden().Select(Function(k) String.Join("|", {"Anrede", "Name", "Vorname", "Firma", "Stück", "Mangelbeschreibung", "SEAL"}.Select(Function(n) k.Element(n).Value))))
        Programm.Starten(bolGelieferteDaten:=False)
        Assert.Equal(2, g_dsMangelKundenReifenAnzeige.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub RLV_Export_wird_Mangelliste()
        Programm.Starten()
        ' Names come as "Last, First", or a company in Name 1 and Name 2. Makes are three-letter
        ' prefixes of the tyre type, and DOT and depths are lists.
        Dim strCsv = Programm.Csv(Path.Combine(Programm.Eingang, "rlv.csv"),
            "Anrede;Titel;Name 1;Name 2;E-Mail;Straße;Postleitzahl;Wohnort;Amtl. Kennzeichen;Lagerort/-platz;Automarke;Reifenherst./-typ;Reifengröße;Anzahl betroffene Reifen (DOT);einzelne DOT;einzelne Profiltiefen",
            "Frau;;Schulz, Eva;;eva@kunde.example;Bergstraße 7;12346;Beispielstadt;AB-ES 77;R-12;VW;MIC Alpin 5;225/45 R17 94V;2;2318: 2418;3 mm, 4 mm",
            "Firma;;Autohaus;Nord GmbH;nord@kunde.example;Ring 2;12349;Vorlagenbach;AB-AN 9;R-13;Audi;CON WinterContact Seal;205/55 R16 91H;4;2419;2 mm")
        ' The file dialog returns this csv, and the one "Yes" answers the import's question.
        Oberflaeche.Dateien.Enqueue(strCsv)
        Oberflaeche.Antworten.Enqueue("Yes")
        Oberflaeche.Ausführen(Sub()
                                  ' A fresh start form again; this import asks for no profile/DOT
                                  ' limits.
                                  FENLAFEN.My.MyProject.Forms.FrmStart.Dispose()
                                  FENLAFEN.My.MyProject.Forms.FrmStart.smiMangelListeErstellenRLV.PerformClick()
                              End Sub)

        ' "Last, First" is split, and a Firma row joins both names. The make prefix is expanded,
        ' and Stück is the count column. The DOT and depth lists are rewritten space-separated,
        ' without "mm".
        Assert.Equal({"Schulz|Eva||Michelin|Alpin 5|2|DOT: 2318 2418 | Profil: 3, 4|Nein", "||Autohaus Nord GmbH|Continental|WinterContact Seal|4|DOT: 2419 | Profil: 2|Ja"},
                     Kunden().Select(Function(k) String.Join("|", {"Name", "Vorname", "Firma", "Marke", "Reifenmodell", "Stück", "Mangelbeschreibung", "SEAL"}.Select(Function(n) k.Element(n).Value))))
        Programm.Starten(bolGelieferteDaten:=False)
        ' Both RLV customers appear in the display table after a restart.
        Assert.Equal(2, g_dsMangelKundenReifenAnzeige.Tables(0).Rows.Count)
    End Sub

End Class
