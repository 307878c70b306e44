Option Strict Off
Imports System.Text.RegularExpressions

''' <summary>
''' Turns the imported price list in g_dsGesamteReifenListeAusXML into the working tables the
''' quoting screens read. Rows of the current season go to a full season table and a slimmer display
''' table, and all-season rows go to their own table; each distinct bare size text also goes into a
''' per-season list for manual offers. GetReifenDatenSaisonAusXML does all of this in one pass. For
''' every row it asks GetAusschl (brand bad list, fixed marker tokens, OE markings) and
''' GetProfilAusschl whether to drop it, then parses and marks up the net price and derives rank,
''' ServOff and Seal through the smaller helpers. Those helpers read shared globals that must be
''' filled beforehand: bad list, favourites, chosen vehicle maker and its special attributes, season
''' and markup settings.
''' </summary>
Module modReifen
    Private m_strModulName As String = "modReifen"
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'u.a. werden hier die Reifendaten aus der Liste des Reifenhändlers
    'interpretiert
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Dim m_strSonderKennzeichnung_OE_Reifen() As String = {
   "AUDI", "AO", "AOE", "RO1", "RO2", "AO2", "RO3",
   "Volkswagen", "VO",
   "Alfa Romeo", "AR", "ARR",
   "Aston Martin", "AMX", "AMR", "AML", "AM6", "AM4", "AMP", "AMS", "A6A", "AM5", "AM9", "AM8", "AMV",
   "Bentley", "B", "BC", "BL", "BL1", "B1",
   "BMW", "M3",
   "Chrysler", "C1",
   "Ferrari", "K2", "K3", "K1",
   "F01",
   "F",
   "F03",
   "Ford", "F02", "FO",
   "J",
   "Jaguar", "JRS",
   "Lamborghini", "L",
   "Land Rover", "LR", "LR1", "LRO", "LRO1",
   "Lanzia", "LZ",
   "McLaren", "MC", "MC1",
   "Mercedes", "MOE", "MO-V", "MO-S", "MO", "MO1",
   "Maserati", "MGT",
   "Opel", "OP", "OP1",
   "Peugeot/Citroën", "SI",
   "Porsche", "NAO", "NO", "N1", "N2", "N3", "N4", "N5", "N6",
   "Renault", "RE",
   "Toyota", "A"}

    ''' <summary>
    ''' Comma-separated brand text that GetAusschl searches case-insensitively, using the tyre's
    ''' brand as the regex pattern. A brand therefore counts as listed whenever its name occurs
    ''' anywhere in this text, so "Nexen" matches as well as "Nexen Tire". Only brands found here
    ''' are subject to the OE-marking exclusion.
    ''' </summary>
    Dim m_strAlleMarkenMit_AO_Reifen As String = "Bridgestone, Continental, Dunlop, Falken, Goodyear, Hankook, Michelin, Nexen, Nexen Tire, Pirelli, Vredestein, Yokohama"

    ''' <summary>
    ''' Reads table 0 of g_dsGesamteReifenListeAusXML once, in row order, and sends each row to the
    ''' season branch or the all-season branch. Both branches run the same steps: skip rows with an
    ''' empty Profil, reject rows via GetAusschl and then GetProfilAusschl, parse and mark up Netto,
    ''' and build the display dimension with its RF or country suffix. They then fill the flags and
    ''' record the bare size once per season. The globals are only assigned after the loop, so an
    ''' exception mid-loop leaves the previously published datasets untouched.
    ''' </summary>
    Public Sub GetReifenDatenSaisonAusXML()

        ' strName and strNameGanzjahr live for the whole call and collect, separated by
        ' semicolons, every size text already put into the matching manual-offer table.
        ' dblAufschlag is reset for every accepted row before the markup rules run.
        Dim i As Integer, strName As String = "", strNameGanzjahr As String = "", strNetto As String, dblNetto As Double,
            dblAufschlag As Double
        ' Full season table, published as g_dsReifenListe_Saison. It carries the source columns
        ' plus the derived LdWert, kmh, F, ServOff and Seal.
        Dim dtLZ As DataTable = New DataTable 'Anzeigespalte
        Dim dr1, dr2 As DataRow
        ' Reduced season table for the offer screen, published as g_dsReifenAnzeige. It has no Br,
        ' Ho, Zo, LD, SP, Link or Teilenummer columns.
        Dim dtListe As DataTable = New DataTable
        Dim dtListeGanzjahr As DataTable = New DataTable 'zweite Liste Ganzjahr
        Dim drGanzjahr As DataRow
        Dim dtListeGanzjahrMan As DataTable = New DataTable 'für manuelles Angebot
        Dim drGJMan As DataRow
        Dim dtListeSaison_ManAngebot As DataTable = New DataTable 'für manuelles Angebot Saison
        Dim drSaisonMan As DataRow

        ' The two manual-offer tables hold only size text, MatchCode, load value and speed, one
        ' row per distinct size. Their LdWert and kmh columns are strings, unlike the Int32
        ' columns of the main tables.
        With dtListeSaison_ManAngebot.Columns
            .Add("Dimension", Type.GetType("System.String"))
            .Add("MatchCode", Type.GetType("System.String"))
            .Add("LdWert", Type.GetType("System.String"))
            .Add("kmh", Type.GetType("System.String"))

        End With
        With dtListeGanzjahrMan.Columns
            .Add("Dimension", Type.GetType("System.String"))
            .Add("MatchCode", Type.GetType("System.String"))
            .Add("LdWert", Type.GetType("System.String"))
            .Add("kmh", Type.GetType("System.String"))

        End With
        ' Column layout identical to dtLZ below, so a season row and an all-season row carry the
        ' same fields.
        With dtListeGanzjahr.Columns
            .Add("ID", Type.GetType("System.Int32"))
            .Add("Fabrikat", Type.GetType("System.String"))
            .Add("Profil", Type.GetType("System.String"))
            .Add("Dimension", Type.GetType("System.String"))
            .Add("MatchCode", Type.GetType("System.String"))
            .Add("Br", Type.GetType("System.String"))
            .Add("Ho", Type.GetType("System.String"))
            .Add("Zo", Type.GetType("System.String"))
            .Add("LD", Type.GetType("System.String"))
            .Add("SP", Type.GetType("System.String"))
            .Add("LdWert", Type.GetType("System.Int32"))
            .Add("kmh", Type.GetType("System.Int32"))
            .Add("RF", Type.GetType("System.String"))
            .Add("Kennzeichen", Type.GetType("System.String"))
            .Add("Netto", Type.GetType("System.Double"))
            .Add("Quelle", Type.GetType("System.String"))
            .Add("F", Type.GetType("System.Byte"))
            .Add("ServOff", Type.GetType("System.String"))
            .Add("Seal", Type.GetType("System.String"))
            .Add("Link", Type.GetType("System.String"))
            .Add("Teilenummer", Type.GetType("System.String"))
            .Add("Saison", Type.GetType("System.String"))

        End With
        With dtLZ.Columns
            .Add("ID", Type.GetType("System.Int32"))
            .Add("Fabrikat", Type.GetType("System.String"))
            .Add("Profil", Type.GetType("System.String"))
            .Add("Dimension", Type.GetType("System.String"))
            .Add("MatchCode", Type.GetType("System.String"))
            .Add("Br", Type.GetType("System.String"))
            .Add("Ho", Type.GetType("System.String"))
            .Add("Zo", Type.GetType("System.String"))
            .Add("LD", Type.GetType("System.String"))
            .Add("SP", Type.GetType("System.String"))
            .Add("LdWert", Type.GetType("System.Int32"))
            .Add("kmh", Type.GetType("System.Int32"))
            .Add("RF", Type.GetType("System.String"))
            .Add("Kennzeichen", Type.GetType("System.String"))
            .Add("Netto", Type.GetType("System.Double"))
            .Add("Quelle", Type.GetType("System.String"))
            .Add("F", Type.GetType("System.Byte"))
            .Add("ServOff", Type.GetType("System.String"))
            .Add("Seal", Type.GetType("System.String"))
            .Add("Link", Type.GetType("System.String"))
            .Add("Teilenummer", Type.GetType("System.String"))
            .Add("Saison", Type.GetType("System.String"))
        End With
        With dtListe.Columns
            .Add("ID", Type.GetType("System.Int32"))
            .Add("Fabrikat", Type.GetType("System.String"))
            .Add("Profil", Type.GetType("System.String"))
            .Add("Dimension", Type.GetType("System.String"))
            .Add("MatchCode", Type.GetType("System.String"))
            .Add("LdWert", Type.GetType("System.Int32"))
            .Add("kmh", Type.GetType("System.Int32"))
            .Add("RF", Type.GetType("System.String"))
            .Add("Netto", Type.GetType("System.Double"))
            .Add("Quelle", Type.GetType("System.String"))
            .Add("F", Type.GetType("System.Byte"))
            .Add("ServOff", Type.GetType("System.String"))
            .Add("Seal", Type.GetType("System.String"))
            .Add("Kennzeichen", Type.GetType("System.String"))
            .Add("Saison", Type.GetType("System.String"))

        End With
        With g_dsGesamteReifenListeAusXML.Tables(0)
            'nächsten Eintrag holen
            For i = 0 To .Rows.Count - 1
                '===PB update
                Dim BarValue As Integer
                ' Progress in percent of rows visited. Example: i = 1 of 3 rows gives 33.33, which
                ' is stored as 33 in the Integer. Because i stops at Count - 1, the bar never
                ' reaches 100 inside the loop, and an empty table never touches it.
                BarValue = 100 * i / .Rows.Count
                FrmStart.pbToolStrip.Value = BarValue
                '=====================================
                'wenn Reifen DS 
                '-----------------
                If g_strSaison.ToLower = CStr(.Rows(i).Item("Saison")).ToLower Then
                    'gefundenen Reifen bewerten und ggf. hinzufügen
                    If CStr(.Rows(i).Item("Profil")) <> "" Then
                        ' Plain size text without RF or country suffix. Br 205, Ho 55, Zo 16, LD
                        ' 91, SP V gives "205/55 R16 91 V". This text is what GetAusschl receives
                        ' as the dimension and what the manual-offer list stores.
                        Dim strSpaltenInhalt As String = CStr(.Rows(i).Item("Br")) & "/" & CStr(.Rows(i).Item("Ho")) & " R" & CStr(.Rows(i).Item("Zo")) & " " & CStr(.Rows(i).Item("LD")) & " " & CStr(.Rows(i).Item("SP"))
                        ' The bad list and marking filters run before the profile filter. A row
                        ' rejected by either never reaches any of the tables.
                        If GetAusschl(.Rows(i).Item("Fabrikat").ToString, .Rows(i).Item("Profil").ToString, strSpaltenInhalt, .Rows(i).Item("Kennzeichen").ToString) = False Then
                            If GetProfilAusschl(.Rows(i).Item("Profil")) = False Then
                                'nur wenn es kein Auschluß gibt 

                                '----------
                                'HIER:Preiszusammensetzung
                                'grundsätzlich alle Preise interpretieren 
                                'und nach Einkauf/Verkauf berechnen
                                '-------------------------------------------------
                                'Preis Netto
                                dblNetto = Convert.ToDouble(Decimal.Parse(.Rows(i).Item("Netto").ToString, New Globalization.CultureInfo("de-DE")))
                                dblNetto = .Rows(i).Item("Netto")
                                ' The Netto text is normalised by hand so that both dot and comma
                                ' notations from the list end up with a single decimal comma.
                                strNetto = .Rows(i).Item("Netto")
                                'Punkte eleminieren, wg. Tausender-double  
                                strNetto = Replace(strNetto, ".", ",")
                                'alle Kommas außer dem letzten streichen
                                Dim pos As Integer = strNetto.LastIndexOf(",")
                                If Not pos < 0 Then
                                    ' Keeps only the last separator as the decimal mark.
                                    ' "1.234,56" first becomes "1,234,56"; the last comma is at
                                    ' index 5, so the result is "1234" & ",56" = "1234,56".
                                    ' "89.90" becomes "89,90" and is left as is.
                                    strNetto = strNetto.Substring(0, pos).Replace(",", "") + strNetto.Substring(pos)
                                End If
                                dblNetto = Convert.ToDouble(strNetto)

                                'nur wenn ein FSR ohne OTLG gesucht wird
                                If CStr(.Rows(i).Item("Quelle")) <> "OTLG" And g_bolNurOTLG = True Then
                                    ' g_bolNurOTLG is cleared by the first accepted row whose
                                    ' source is not OTLG. It remains True after the loop only if
                                    ' every accepted row came from OTLG.
                                    g_bolNurOTLG = False
                                End If
                                dblAufschlag = 0  'immer 0 setzen, falls g_bolOTLG_Einkaufspreis = False
                                'wenn OE-Liste Einkaufspreise hat, soll kein Aufschlag gerechnet werden
                                If CStr(.Rows(i).Item("Quelle")) <> "OTLG" Then
                                    ' Two-tier markup for non-OTLG rows. Example: threshold
                                    ' g_dblAufschlagAb 100, large rate 20, small rate 10. Net 80
                                    ' is not above 100, so it gets 80 * 20 / 100 = 16 and ends at
                                    ' 96. Net 150 gets 15 and ends at 165. A net price equal to
                                    ' the threshold takes the large rate.
                                    If dblNetto <= g_dblAufschlagAb Then
                                        dblAufschlag = dblNetto * g_dblAufschlagInProzentGross / 100
                                    Else
                                        dblAufschlag = dblNetto * g_dblAufschlagInProzentKlein / 100
                                    End If
                                End If
                                'nur wenn OTLG und OTLG-Liste läuft 
                                If CStr(.Rows(i).Item("Quelle")) = "OTLG" And g_bolOTLG_Liste_Vorhanden = True Then
                                    ''zusätzlich nur, wenn Aufschlag auf OTLG Einkaufspreise ist
                                    If g_bolOTLG_Einkaufspreis = True Then
                                        ' OTLG rows get the same markup only when an OTLG list is
                                        ' present and its prices are flagged as purchase prices.
                                        ' Otherwise dblAufschlag keeps the 0 set above and the
                                        ' OTLG price passes through unchanged.
                                        If dblNetto <= g_dblAufschlagAb Then
                                            dblAufschlag = dblNetto * g_dblAufschlagInProzentGross / 100
                                        Else
                                            dblAufschlag = dblNetto * g_dblAufschlagInProzentKlein / 100
                                        End If
                                    End If
                                End If
                                'Aufschlag hinzurechnen
                                dblNetto = dblNetto + dblAufschlag
                                dblNetto = dblNetto
                                '---HIER soll nun alles ineinander greifen 
                                dr1 = dtLZ.NewRow
                                ' ID is the number of the source row, counted from 1, which ties
                                ' entries in every result table back to the same imported row.
                                dr1("ID") = i + 1
                                dr1("Saison") = .Rows(i).Item("Saison")
                                dr1("Fabrikat") = .Rows(i).Item("Fabrikat")
                                Dim strProfilEintrag As String = .Rows(i).Item("Profil")
                                ' Apostrophes are stripped from the stored profile name. Seal
                                ' detection further down still reads the unmodified source
                                ' profile.
                                strProfilEintrag = Replace(strProfilEintrag, "'", "")
                                dr1("Profil") = strProfilEintrag
                                Dim strRF As String = ""
                                Dim strLandesspezi As String = ""
                                ' OTLG rows carry the C marking or a country-specific code
                                ' directly in their RF column. Other sources derive both from the
                                ' free-text Kennzeichen through GetDimensionFormat_RF_C and
                                ' GetSpezi_DimensKategorie. RF and the country code exclude each
                                ' other: a row gets one of them or neither.
                                If CStr(.Rows(i).Item("Quelle")) = "OTLG" Then
                                    '-------------------
                                    'c-RF oder Landespizzi 
                                    'NEU
                                    'Optimierung unvollständig verschlüsselte OTLG-L-Daten
                                    If CStr(.Rows(i).Item("RF")) = "C" Then
                                        strRF = " C"
                                    Else
                                        If CStr(.Rows(i).Item("RF")) <> "" Then
                                            strLandesspezi = .Rows(i).Item("RF")
                                        End If
                                    End If
                                Else
                                    '-----------------
                                    'ist rf-c gekennzeichnet?
                                    If GetDimensionFormat_RF_C(.Rows(i).Item("Kennzeichen")) = True Then
                                        strRF = " C"
                                    Else
                                        'wenn nein, ist es eine Landesspeziallösung
                                        strLandesspezi = GetSpezi_DimensKategorie(.Rows(i).Item("Kennzeichen"))
                                        ' "WasAnderes" from GetSpezi_DimensKategorie means no
                                        ' country-specific category applies, so nothing is
                                        ' appended to the dimension.
                                        If strLandesspezi = "WasAnderes" Then
                                            strLandesspezi = ""
                                        End If

                                    End If

                                End If
                                ' Display dimension with suffixes. 205, 55, 16 with C, LD 91, SP V
                                ' and no country code gives "205/55 R16 C 91 V " with a trailing
                                ' space. A country code takes the place after that last space.
                                dr1("Dimension") = CStr(.Rows(i).Item("Br")) & "/" & CStr(.Rows(i).Item("Ho")) & " R" & CStr(.Rows(i).Item("Zo")) & strRF & " " & CStr(.Rows(i).Item("LD")) & " " & CStr(.Rows(i).Item("SP")) & " " & strLandesspezi


                                ' MatchCode is the bare digits of width, height and rim, e.g.
                                ' "2055516". It is the same for every load or speed variant of a
                                ' size.
                                dr1("MatchCode") = CStr(.Rows(i).Item("Br")) & CStr(.Rows(i).Item("Ho")) & CStr(.Rows(i).Item("Zo"))
                                dr1("Br") = .Rows(i).Item("Br")
                                dr1("Ho") = .Rows(i).Item("Ho")
                                dr1("Zo") = .Rows(i).Item("Zo")
                                ' The RF column stores "C" without its leading space, or the
                                ' country code, or an empty string.
                                dr1("RF") = Replace(strRF, " ", "") & strLandesspezi
                                dr1("LD") = .Rows(i).Item("LD")
                                dr1("SP") = .Rows(i).Item("SP")
                                ' LD with any "/" removed, as an integer. "91" gives 91, and a
                                ' dual load index such as "109/107" gives 109107. A value that is
                                ' not numeric after removal makes CInt throw, which aborts the
                                ' whole pass.
                                dr1("LdWert") = CInt(Replace(.Rows(i).Item("LD"), "/", ""))
                                ' kmh holds the speed symbol as converted by GetSpeedIndex, so
                                ' rows can be compared by speed as a number.
                                dr1("kmh") = GetSpeedIndex(.Rows(i).Item("SP"))
                                dr1("Kennzeichen") = .Rows(i).Item("Kennzeichen")
                                dr1("Netto") = dblNetto.ToString("N2")
                                dr1("Quelle") = .Rows(i).Item("Quelle")
                                ' F is the favourite rank from GetRang, 100 when the brand is not
                                ' in the favourites table. The stock and offer checks below may
                                ' override it.
                                dr1("F") = GetRang(.Rows(i).Item("Fabrikat"))
                                dr1("ServOff") = GetServOff(.Rows(i).Item("Kennzeichen"))
                                ' Seal looks at Kennzeichen first and falls back to the profile
                                ' name only when Kennzeichen yields "Nein", so either source can
                                ' set "Ja".
                                Dim strZwischenErgebnis As String = GetSealAusKennzeichen(.Rows(i).Item("Kennzeichen"))
                                dr1("Seal") = strZwischenErgebnis
                                If strZwischenErgebnis = "Nein" Then
                                    dr1("Seal") = GetSealAusProfil(.Rows(i).Item("Profil"))
                                End If
                                dr1("Link") = .Rows(i).Item("Link")
                                dr1("Teilenummer") = .Rows(i).Item("Teilenummer")

                                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                                '---für Dimensionsliste MatchCode Kennzeichen LDwert kmh-------
                                Try
                                    ' The bare size text is used as a case-insensitive regex
                                    ' pattern against the semicolon-joined sizes collected so far.
                                    ' A match means the size is already listed. After "205/55 R16
                                    ' 91 V;" a second brand in that size adds nothing. If the
                                    ' match throws, only the manual-offer entry is skipped; the
                                    ' row still goes into the main tables.
                                    If Not Regex.IsMatch(strName, strSpaltenInhalt, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                                        strName = strName & strSpaltenInhalt & ";"
                                        drSaisonMan = dtListeSaison_ManAngebot.NewRow
                                        drSaisonMan("Dimension") = strSpaltenInhalt
                                        drSaisonMan("MatchCode") = dr1("MatchCode")
                                        drSaisonMan("LdWert") = dr1("LdWert")
                                        drSaisonMan("kmh") = dr1("kmh")
                                        dtListeSaison_ManAngebot.Rows.Add(drSaisonMan)

                                    End If
                                Catch ex As Exception

                                End Try
                                '-------------------------------------------
                                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                                'Lagerreifen/Angebot:
                                'F - Auf 0 setzen!
                                'ServOff auf "+" setzen!
                                '-----------------
                                If InStr(.Rows(i).Item("Kennzeichen").ToString, "Lager") <> 0 Then
                                    ' A Kennzeichen containing "Lager" or "Angebot" forces F to 0,
                                    ' the lowest Byte value, and sets ServOff to "+" in this
                                    ' table. When both words appear, the later check simply
                                    ' repeats the same values.
                                    dr1("F") = "0"
                                    dr1("ServOff") = "+"
                                End If
                                If InStr(.Rows(i).Item("Kennzeichen").ToString, "Angebot") <> 0 Then
                                    dr1("F") = "0"
                                    dr1("ServOff") = "+"
                                End If

                                'In Tabelle eintragen 
                                dtLZ.Rows.Add(dr1)

                                '------------------------
                                'Für AngebotsBildschirm
                                'nötige Einträge kommen aus Liste-LZ
                                dr2 = dtListe.NewRow
                                ' Display row for the offer screen. Its fields are recomputed from
                                ' the source row rather than copied from dr1, except Dimension and
                                ' RF.
                                dr2("ID") = i + 1
                                dr2("Fabrikat") = .Rows(i).Item("Fabrikat")
                                dr2("Profil") = .Rows(i).Item("Profil")
                                ' Dimension and RF are taken from dr1, so both season tables show
                                ' identical size text and suffix.
                                dr2("Dimension") = dr1("Dimension")
                                dr2("Saison") = .Rows(i).Item("Saison")
                                dr2("MatchCode") = CStr(.Rows(i).Item("Br")) & CStr(.Rows(i).Item("Ho")) & CStr(.Rows(i).Item("Zo"))
                                dr2("LdWert") = CInt(Replace(.Rows(i).Item("LD"), "/", ""))
                                dr2("kmh") = GetSpeedIndex(.Rows(i).Item("SP"))
                                dr2("RF") = dr1("RF")
                                dr2("Kennzeichen") = .Rows(i).Item("Kennzeichen")
                                dr2("Netto") = dblNetto.ToString("N2")
                                dr2("Quelle") = .Rows(i).Item("Quelle")
                                dr2("F") = GetRang(.Rows(i).Item("Fabrikat"))
                                dr2("ServOff") = GetServOff(.Rows(i).Item("Kennzeichen"))
                                strZwischenErgebnis = GetSealAusKennzeichen(.Rows(i).Item("Kennzeichen"))
                                dr2("Seal") = strZwischenErgebnis
                                If strZwischenErgebnis = "Nein" Then
                                    dr2("Seal") = GetSealAusProfil(.Rows(i).Item("Profil"))
                                End If
                                ' In this table a "Lager" marking sets ServOff to "-". An
                                ' "Angebot" marking, checked afterwards, sets "+" and therefore
                                ' wins when both words are present.
                                If InStr(.Rows(i).Item("Kennzeichen").ToString, "Lager") <> 0 Then
                                    dr2("F") = "0"
                                    dr2("ServOff") = "-"
                                End If
                                If InStr(.Rows(i).Item("Kennzeichen").ToString, "Angebot") <> 0 Then
                                    dr2("F") = "0"
                                    dr2("ServOff") = "+"
                                End If
                                'In Tabelle eintragen 
                                dtListe.Rows.Add(dr2)
                            End If
                        End If
                    End If
                    '------------
                    'nächste Saison ganzjahrreifen
                ElseIf .Rows(i).Item("Saison").ToString = "Ganzjahr" Then
                    ' The all-season branch runs only for rows whose Saison is exactly "Ganzjahr",
                    ' case-sensitive, and only when the current season did not match first. It
                    ' repeats the season steps but fills only dtListeGanzjahr and the all-season
                    ' manual list.
                    If CStr(.Rows(i).Item("Profil")) <> "" Then
                        Dim strSpaltenInhalt As String = CStr(.Rows(i).Item("Br")) & "/" & CStr(.Rows(i).Item("Ho")) & " R" & CStr(.Rows(i).Item("Zo")) & " " & CStr(.Rows(i).Item("LD")) & " " & CStr(.Rows(i).Item("SP"))
                        If GetAusschl(.Rows(i).Item("Fabrikat").ToString, .Rows(i).Item("Profil").ToString, strSpaltenInhalt, .Rows(i).Item("Kennzeichen").ToString) = False Then
                            If GetProfilAusschl(.Rows(i).Item("Profil")) = False Then
                                ' Same normalisation as in the season branch: dots become commas
                                ' and only the last comma stays as the decimal mark before
                                ' parsing.
                                strNetto = .Rows(i).Item("Netto")
                                'Punkte eleminieren, wg. Tausender-double  
                                strNetto = Replace(strNetto, ".", ",")
                                'alle Kommas außer dem letzten streichen
                                Dim pos As Integer = strNetto.LastIndexOf(",")
                                If Not pos < 0 Then
                                    strNetto = strNetto.Substring(0, pos).Replace(",", "") + strNetto.Substring(pos)
                                End If
                                dblNetto = Convert.ToDouble(strNetto)
                                'nur wenn ein FSR ohne OTLG gesucht wird
                                If CStr(.Rows(i).Item("Quelle")) <> "OTLG" And g_bolNurOTLG = True Then
                                    ' An accepted all-season row from a non-OTLG source clears
                                    ' g_bolNurOTLG, just as a season row does.
                                    g_bolNurOTLG = False
                                End If
                                dblAufschlag = 0  'immer 0 setzen, falls g_bolOTLG_Einkaufspreis = False
                                'wenn OE-Liste Einkaufspreise hat, soll kein Aufschlag gerechnet werden
                                If CStr(.Rows(i).Item("Quelle")) <> "OTLG" Then
                                    ' The same threshold and two rates apply as for season rows,
                                    ' so an all-season tyre and a season tyre with equal net price
                                    ' get equal markup.
                                    If dblNetto <= g_dblAufschlagAb Then
                                        dblAufschlag = dblNetto * g_dblAufschlagInProzentGross / 100
                                    Else
                                        dblAufschlag = dblNetto * g_dblAufschlagInProzentKlein / 100
                                    End If
                                End If
                                'nur wenn OTLG und OTLG-Liste läuft 
                                If CStr(.Rows(i).Item("Quelle")) = "OTLG" And g_bolOTLG_Liste_Vorhanden = True Then
                                    ''zusätzlich nur, wenn Aufschlag auf OTLG Einkaufspreise ist
                                    If g_bolOTLG_Einkaufspreis = True Then
                                        If dblNetto <= g_dblAufschlagAb Then
                                            dblAufschlag = dblNetto * g_dblAufschlagInProzentGross / 100
                                        Else
                                            dblAufschlag = dblNetto * g_dblAufschlagInProzentKlein / 100
                                        End If
                                    End If
                                End If
                                'Aufschlag hinzurechnen
                                dblNetto = dblNetto + dblAufschlag
                                dblNetto = dblNetto

                                ' Saison is written as the literal "Ganzjahr" instead of being
                                ' copied from the source row.
                                drGanzjahr = dtListeGanzjahr.NewRow
                                drGanzjahr("ID") = i + 1
                                drGanzjahr("Saison") = "Ganzjahr"
                                drGanzjahr("Fabrikat") = .Rows(i).Item("Fabrikat")
                                Dim strProfilEintrag As String = .Rows(i).Item("Profil")
                                strProfilEintrag = Replace(strProfilEintrag, "'", "")
                                drGanzjahr("Profil") = strProfilEintrag
                                Dim strRFA As String = ""
                                Dim strOEO_Spezis As String = ""
                                ' The RF versus country-code choice here follows the same rules as
                                ' the season branch, with strRFA and strOEO_Spezis in place of
                                ' strRF and strLandesspezi.
                                If CStr(.Rows(i).Item("Quelle")) = "OTLG" Then
                                    '-------------------
                                    'c-RF oder Landespizzi 
                                    'NEU
                                    'Optimierung unvollständig verschlüsselte OTLG-L-Daten
                                    If CStr(.Rows(i).Item("RF")) = "C" Then
                                        strRFA = " C"
                                    Else
                                        If CStr(.Rows(i).Item("RF")) <> "" Then
                                            strOEO_Spezis = .Rows(i).Item("RF")
                                        End If
                                    End If
                                Else
                                    '-----------------
                                    'ist rf-c gekennzeichnet?
                                    If GetDimensionFormat_RF_C(.Rows(i).Item("Kennzeichen")) = True Then
                                        strRFA = " C"
                                    Else
                                        'wenn nein, ist es eine Landesspeziallösung
                                        strOEO_Spezis = GetSpezi_DimensKategorie(.Rows(i).Item("Kennzeichen"))
                                        If strOEO_Spezis = "WasAnderes" Then
                                            strOEO_Spezis = ""
                                        End If
                                    End If
                                End If
                                ' Built exactly like the season dimension, so the two lists show
                                ' sizes in the same format, e.g. "205/55 R16 C 91 V ".
                                drGanzjahr("Dimension") = CStr(.Rows(i).Item("Br")) & "/" & CStr(.Rows(i).Item("Ho")) & " R" & CStr(.Rows(i).Item("Zo")) & strRFA & " " & CStr(.Rows(i).Item("LD")) & " " & CStr(.Rows(i).Item("SP")) & " " & strOEO_Spezis
                                drGanzjahr("MatchCode") = CStr(.Rows(i).Item("Br")) & CStr(.Rows(i).Item("Ho")) & CStr(.Rows(i).Item("Zo"))
                                drGanzjahr("Br") = .Rows(i).Item("Br")
                                drGanzjahr("Ho") = .Rows(i).Item("Ho")
                                drGanzjahr("Zo") = .Rows(i).Item("Zo")
                                drGanzjahr("RF") = Replace(strRFA, " ", "") & strOEO_Spezis
                                drGanzjahr("LD") = .Rows(i).Item("LD")
                                drGanzjahr("SP") = .Rows(i).Item("SP")
                                drGanzjahr("LdWert") = CInt(Replace(.Rows(i).Item("LD"), "/", ""))
                                drGanzjahr("kmh") = GetSpeedIndex(.Rows(i).Item("SP"))
                                drGanzjahr("Kennzeichen") = .Rows(i).Item("Kennzeichen")
                                drGanzjahr("Netto") = dblNetto.ToString("N2")
                                drGanzjahr("Quelle") = .Rows(i).Item("Quelle")
                                drGanzjahr("F") = GetRang(.Rows(i).Item("Fabrikat"))
                                drGanzjahr("ServOff") = GetServOff(.Rows(i).Item("Kennzeichen"))
                                drGanzjahr("ServOff") = GetServOff(.Rows(i).Item("Kennzeichen"))
                                'Flags
                                Dim strZwischenErgebnis As String = GetSealAusKennzeichen(.Rows(i).Item("Kennzeichen"))
                                drGanzjahr("Seal") = strZwischenErgebnis
                                If strZwischenErgebnis = "Nein" Then
                                    drGanzjahr("Seal") = GetSealAusProfil(.Rows(i).Item("Profil"))
                                End If
                                drGanzjahr("Link") = .Rows(i).Item("Link")
                                drGanzjahr("Teilenummer") = .Rows(i).Item("Teilenummer")
                                Try
                                    ' A separate accumulator from strName, so a size offered both
                                    ' as season and as all-season tyre appears once in each
                                    ' manual-offer table.
                                    If Not Regex.IsMatch(strNameGanzjahr, strSpaltenInhalt, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                                        strNameGanzjahr = strNameGanzjahr & strSpaltenInhalt & ";"
                                        drGJMan = dtListeGanzjahrMan.NewRow
                                        drGJMan("Dimension") = strSpaltenInhalt
                                        drGJMan("MatchCode") = drGanzjahr("MatchCode")
                                        drGJMan("LdWert") = drGanzjahr("LdWert")
                                        drGJMan("kmh") = drGanzjahr("kmh")
                                        dtListeGanzjahrMan.Rows.Add(drGJMan)


                                    End If
                                Catch ex As Exception

                                End Try
                                ' A stock marking sets F to 0 and ServOff to "-". An offer marking
                                ' checked next sets ServOff to "+" and wins when both words occur.
                                If InStr(.Rows(i).Item("Kennzeichen").ToString, "Lager") <> 0 Then
                                    drGanzjahr("F") = "0"
                                    drGanzjahr("ServOff") = "-"
                                End If
                                If InStr(.Rows(i).Item("Kennzeichen").ToString, "Angebot") <> 0 Then
                                    drGanzjahr("F") = "0"
                                    drGanzjahr("ServOff") = "+"
                                End If
                                'In Tabelle eintragen 
                                dtListeGanzjahr.Rows.Add(drGanzjahr)
                            End If
                        End If
                    End If
                End If
            Next
        End With
        'und hinzufügen in dataset
        g_dsReifenListe_Saison = New DataSet
        ' Each call replaces the five global datasets with new ones holding the tables just built.
        ' DataSet objects fetched earlier by other code keep their old contents.
        g_dsReifenListe_Saison.Tables.Add(dtLZ)
        g_dsReifenAnzeige = New DataSet
        g_dsReifenAnzeige.Tables.Add(dtListe)
        g_dsReifenListe_Ganzjahr = New DataSet
        g_dsReifenListe_Ganzjahr.Tables.Add(dtListeGanzjahr)
        g_dsGanzjahresreifen_ManuellesAngebot = New DataSet
        g_dsGanzjahresreifen_ManuellesAngebot.Tables.Add(dtListeGanzjahrMan)
        g_dsSaison_ManuellesAngebot = New DataSet
        g_dsSaison_ManuellesAngebot.Tables.Add(dtListeSaison_ManAngebot)

    End Sub
    '-----------
    'BAD LIST
    '-----------
    Private Function BadList(ByVal strFabrikat As String) As Boolean
        ' True when any Hersteller entry of the bad list occurs, case-insensitively, inside the
        ' brand name. The entry "nexen" rejects "Nexen Tire". The search stops at the first hit.
        ' GetAusschl checks that the dataset and its table exist before calling this.
        Dim bolHIT As Boolean = False
        With g_dsReifenBadListe.Tables(0)
            'nächsten Eintrag holen
            'zeilewise suchen 
            For i = 0 To .Rows.Count - 1
                'Treffer pr+ufen
                If InStr(LCase(strFabrikat), LCase(CStr(.Rows(i).Item("Hersteller")))) <> 0 Then
                    'gefunden
                    bolHIT = True
                    Exit For
                End If
            Next
        End With
        Return bolHIT
    End Function
    '-----------
    'Priorität
    '-----------
    Private Function GetRang(ByVal strFabrikat As String) As Byte
        ' Starts at 100 for brands with no entry and scans every favourite without stopping. When
        ' several Hersteller entries occur in the brand name, the last matching row's Priorität
        ' decides. The favourites dataset must already hold a table, because it is read without a
        ' check.
        Dim bytFabrikatsRang As Byte = 100
        With g_dsReifenFavoriten.Tables(0)
            'nächsten Eintrag holen
            'zeilewise suchen 
            For i = 0 To .Rows.Count - 1
                'Treffer pr+ufen
                If InStr(LCase(strFabrikat), LCase(CStr(.Rows(i).Item("Hersteller")))) <> 0 Then
                    'gefunden
                    bytFabrikatsRang = .Rows(i).Item("Priorität")
                End If
            Next
        End With
        Return bytFabrikatsRang
    End Function
    '-----------
    'Spalte 1: ServOff  
    '-----------
    Private Function GetServOff(ByVal strKennzeichen As String) As String
        ' "Ja" when Kennzeichen contains "servoff" or "service offensive" in any letter case, else
        ' "Nein".
        If InStr(LCase(strKennzeichen), "servoff") <> 0 Or InStr(LCase(strKennzeichen), "service offensive") <> 0 Then
            Return "Ja"
        Else
            Return "Nein"
        End If
    End Function
    '-----------
    'Spalte 1: SEAL 
    '-----------
    Private Function GetSealAusKennzeichen(ByVal strKennzeichen As String) As String
        ' "Ja" when Kennzeichen mentions "seal" or "airstop" in any letter case. The caller treats
        ' "Nein" as a cue to also test the profile name.
        If InStr(LCase(strKennzeichen), "seal") <> 0 Or InStr(LCase(strKennzeichen), "airstop") <> 0 Then
            Return "Ja"
        Else
            Return "Nein"
        End If
    End Function
    '-----------
    'Spalte 1: SEAL 
    '-----------
    Private Function GetSealAusProfil(ByVal strProfil As String) As String
        ' Same words as GetSealAusKennzeichen, tested against the profile name, which serves as
        ' the second source for the Seal flag.
        If InStr(LCase(strProfil), "seal") <> 0 Or InStr(LCase(strProfil), "airstop") <> 0 Then
            Return "Ja"
        Else
            Return "Nein"
        End If
    End Function

    '-----------
    'automatischer Ausschluß
    '-----------
    Private Function GetAusschl(ByVal strMarke As String, ByVal strProfil As String, ByVal strDimension As String, ByVal strKennzeichen As String) As Boolean

        ' Returns True to drop a row. Checks run in a fixed order: brand bad list, then an empty
        ' Kennzeichen (keep the row), then fixed marker tokens, then OE markings. The OE check
        ' applies only when a specific vehicle maker is chosen and the brand appears in
        ' m_strAlleMarkenMit_AO_Reifen. strProfil and strDimension are accepted but not read.
        Dim bolHIT As Boolean = False
        If Not g_dsReifenBadListe Is Nothing Then
            If g_dsReifenBadListe.Tables.Count > 0 Then
                ' A brand on the bad list is dropped regardless of its markings or of the vehicle
                ' selection.
                If BadList(strMarke) Then
                    Return True
                End If
            End If
        End If
        'nicht jede gelistete OE hat AO oder AR oder AO2 - pralles GRips, sondern nach Kennzeichnung filtern
        If strKennzeichen = "" Then
            ' With no Kennzeichen there is nothing to filter by, so the row is kept once the bad
            ' list has passed.
            Return False
        End If


        '---------------------------------------
        'der automatische Einbau nach Tabelle darf nur erfolgen, wenn bei efahrzeugauswahl die Markenvorgabe ALLE gewählt wurde!!!!
        'bei Fahrzeugmarkenvorgabe darf aus der globalen Regel kein Reifen von pick gezogen werden
        'Fall: DruckApp BMW 
        'e g_strFahrzeugHersteller = "- für ALLE -"
        'g_strSonderAtributeFahrzeugHersteller wurde im Auto-Modus gefüllt 
        '---------------------------------------

        'zusätzliche Dimensionen verhindern 
        If strKennzeichen <> "" Then
            'Klammern neutralisieren 
            strKennzeichen = Regex.Replace(strKennzeichen, "[\()]", " ")

            ' Brackets were just turned into spaces, so a marking such as "(AO)" reads " AO " and
            ' fits the space-delimited tests below. The fixed tokens PZC4, P7C2, PZ4, DEMO, R0 and
            ' DOT drop the row wherever they occur as substrings, regardless of brand or vehicle
            ' choice.
            If InStr(strKennzeichen, "PZC4") <> 0 Or InStr(strKennzeichen, "P7C2") <> 0 Or InStr(strKennzeichen, "PZ4") <> 0 Or InStr(strKennzeichen, "DEMO") <> 0 Or InStr(strKennzeichen, "R0") <> 0 Or InStr(strKennzeichen, "DOT") <> 0 Then bolHIT = True

            ' OE filtering is only reached when no fixed token hit. With the maker choice "- für
            ' ALLE -" it is skipped entirely, and the row is kept.
            If bolHIT = False Then
                '---------------------------------------------------------------
                'Spezialfall: AUDI Sport RS - 305/30R20 HC SSR AO - immer aufnehmen 
                'OE-Bezeichnung NICHT als Vorgabe anzeigen 
                'geplant gesetzt  - Fahrzeugauswahl Audi RS (kein Sport)
                'jedoch Kennzeichen [AUDI Sport RS]
                '---------------------------------------------------------------
                If g_strFahrzeugHersteller <> "- für ALLE -" Then
                    ' The brand is used as a case-insensitive regex pattern over the AO brand
                    ' text. Brands not found there keep their OE-marked tyres.
                    If Regex.IsMatch(m_strAlleMarkenMit_AO_Reifen, strMarke, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                        ' With no special attributes for the vehicle maker, every OE marking in
                        ' the list excludes the tyre. When attributes are set, markings that occur
                        ' in them are allowed and all others exclude.
                        If g_strSonderAtributeFahrzeugHersteller = "" Then
                            'OK, alles darf - prüfen, ob OE - reifen zu verbannen sind 
                            For i = 0 To m_strSonderKennzeichnung_OE_Reifen.Length - 1

                                ' Each entry of m_strSonderKennzeichnung_OE_Reifen, brand names
                                ' included, must stand as a whole token in Kennzeichen. It can sit
                                ' between spaces, at the end after a space, alone, at the start
                                ' before a comma, or after a space and before a comma. Example:
                                ' "XL (AO)" became "XL  AO " and matches " AO ", so the tyre is
                                ' dropped, while "AOX" alone matches none of the five forms.
                                ' Letter case is ignored.
                                If Regex.IsMatch(strKennzeichen, " " & m_strSonderKennzeichnung_OE_Reifen(i).ToString & " ", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                Regex.IsMatch(strKennzeichen, " " & m_strSonderKennzeichnung_OE_Reifen(i).ToString & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                Regex.IsMatch(strKennzeichen, "^" & m_strSonderKennzeichnung_OE_Reifen(i).ToString & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                    Regex.IsMatch(strKennzeichen, "^" & m_strSonderKennzeichnung_OE_Reifen(i).ToString & ",", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                    Regex.IsMatch(strKennzeichen, " " & m_strSonderKennzeichnung_OE_Reifen(i).ToString & ",", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then

                                    bolHIT = True
                                    Exit For
                                End If

                            Next
                        Else
                            'Sonderkrambehandlung 
                            ' g_strSonderAtributeFahrzeugHersteller ist gesetzt wg. auto DB 
                            'alles verbieten, was NICHT dabei ist
                            For i = 0 To m_strSonderKennzeichnung_OE_Reifen.Length - 1
                                ' The entry is looked for as a plain substring of the attribute
                                ' text, so short entries such as "A" or "B" count as allowed
                                ' whenever those letters occur anywhere in the attributes.
                                If Regex.IsMatch(g_strSonderAtributeFahrzeugHersteller, m_strSonderKennzeichnung_OE_Reifen(i).ToString, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                                    'OK okay alles aufnehmen 
                                    'Hier nicht behandeln 
                                    Continue For
                                Else
                                    ' The same five whole-token forms as above. An OE marking that
                                    ' is not among the vehicle's attributes drops the tyre, and
                                    ' the first hit ends the scan.
                                    If Regex.IsMatch(strKennzeichen, " " & m_strSonderKennzeichnung_OE_Reifen(i).ToString & " ", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                        Regex.IsMatch(strKennzeichen, " " & m_strSonderKennzeichnung_OE_Reifen(i).ToString & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                        Regex.IsMatch(strKennzeichen, "^" & m_strSonderKennzeichnung_OE_Reifen(i).ToString & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                        Regex.IsMatch(strKennzeichen, "^" & m_strSonderKennzeichnung_OE_Reifen(i).ToString & ",", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or
                                        Regex.IsMatch(strKennzeichen, " " & m_strSonderKennzeichnung_OE_Reifen(i).ToString & ",", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                                        bolHIT = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    Else
                        'Marke, die kein AO hat, bleibt immer, sofern nicht, weil in der BL oder kein Profil o.ä. 

                    End If

                End If

            End If

        End If
        ' False when no stage above found a reason to drop the row, so the caller goes on to the
        ' profile filter.
        Return bolHIT

    End Function
    '-----------
    'Profil ausschliessen
    '-----------
    Public Function GetProfilAusschl(ByVal strProfil As String) As Boolean

        '-----------------
        'Profil bestimmte löschen
        '-----------------
        If InStr(strProfil, "*") <> 0 Or InStr(strProfil, "BMW") <> 0 Then
            ' A profile name containing "*" or "BMW" is dropped, independently of brand and
            ' Kennzeichen. The season and all-season branches both call this after GetAusschl has
            ' passed.
            Return True
        Else
            Return False
        End If

    End Function

End Module
