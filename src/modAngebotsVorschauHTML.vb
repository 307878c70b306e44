Imports System.Globalization

''' <summary>
''' Module-level fields carry data between steps. GetKundenDaten and GetAngebote fill the row
''' fields, and the HTML builders read them. On the computed-table path, the amount fields are
''' written first and then read back by the fitting-cost row and the totals rows.
''' </summary>
Module modAngebotsVorschauHTML

    ''' <summary>
    ''' The customer's own row from g_dsAngeboteKundenReifenFürSaison. Both pages read contact
    ''' details, current tyre data and, on the export path, every offer value from this row.
    ''' </summary>
    Private m_drKundenReifen As DataRow

    ''' <summary>
    ''' Offer rows from the first table of g_dsReifenListe_Saison, filled by GetAngebote. Only the
    ''' computed-table path reads them, and only up to g_bytAnzahlAngeboteProKunde offers.
    ''' </summary>
    Private m_drAngebot1 As DataRow
    Private m_drAngebot2 As DataRow
    Private m_drAngebot3 As DataRow
    ''' <summary>
    ''' A single DataView reused by every GetAngebote call. Its Table and Sort are reassigned on
    ''' each call before Find is used, so no earlier setting carries over.
    ''' </summary>
    Private m_dvFindeReifenDatensatzAusKomplex As New DataView
    Private kultur As CultureInfo = New CultureInfo("de-DE")
    ''' <summary>
    ''' Net unit prices of offers one to three. They are reset to zero and reloaded in
    ''' GetTabelleKundenangeboteAusMain before GetMontageKostenNichtExport multiplies them by the
    ''' tyre count.
    ''' </summary>
    Private m_dblEinzelbetragBetragNetto1 As Double = 0
    Private m_dblEinzelbetragBetragNetto2 As Double = 0
    Private m_dblEinzelbetragBetragNetto3 As Double = 0
    ''' <summary>
    ''' Net totals (tyres plus fitting) per offer. Only GetMontageKostenNichtExport assigns them,
    ''' and the Summe, MwSt. and Endbetrag rows read them afterwards, so that call must come first.
    ''' </summary>
    Private m_dblSumme1 As Double = 0
    Private m_dblSumme2 As Double = 0
    Private m_dblSumme3 As Double = 0


    ''' <summary>
    ''' Entry point that writes both HTML pages into the Angebote folder under g_strPfadTool. It
    ''' loads the customer row and then the offer rows, because both builders read those module
    ''' fields. Each file is written with File.WriteAllText, which replaces any earlier file of the
    ''' same name. If the lookups return False, the strings stay empty and empty files are still
    ''' written.
    ''' </summary>
    Public Sub SetAngebotsVorschauHTML()

        '*** Keine Angebote erstellt wurden, bzw. Kunde nicht gefunden wurde.
        If g_bytAnzahlAngeboteProKunde = 0 Then Exit Sub

        '*** Für Aufruf -Vorschau Angeboe-  in AngebotsManager:
        '*** Datei der Vorschau auf der Festplatte.
        Dim strPfadUndDateiAngebotsVorschau As String = g_strPfadTool & "\Angebote\Angebotsvorschau.html"
        ' Stays empty unless both lookups succeed, so the preview file is overwritten with nothing
        ' rather than keeping an older offer.
        Dim strHTMLAngebot As String = ""

        '*** Für Aufruf Reifen-Direkt-kaufen im Kunden-Webbrowser.
        '*** Gespeicherte HTML Datei mit den Kundendaten.
        Dim strPfadUndDateiKunde As String = g_strPfadTool & "\Angebote\Kunde.html"
        Dim strKunde As String = ""


        ' GetKundenDaten must run before GetAngebote and the builders, because the builders read
        ' m_drKundenReifen and the offer rows without checking them.
        If GetKundenDaten() Then
            If GetAngebote() Then
                ' Builds the comparison table page, computed or taken from stored export values as
                ' ErstelleAngebotsVorschauInHTML decides.
                strHTMLAngebot = ErstelleAngebotsVorschauInHTML()
                ' Builds the contact page that is saved as Kunde.html.
                strKunde = ErstelleAngebotsVorschauKundeInHTML()
            End If
        End If

        '*** Für Aufruf -Vorschau Angebot-  in AngebotsManager.
        '*** HTML speichern, die Vorschau wird dann später über einen Button angezeigt.
        IO.File.WriteAllText(strPfadUndDateiAngebotsVorschau, strHTMLAngebot)
        If IO.File.Exists(strPfadUndDateiAngebotsVorschau) Then
            Try
            Catch ex As Exception
                MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndDateiAngebotsVorschau)
        End If

        ' The second file holds only the customer's contact data and defect list. It is written
        ' even when the preview file check above reported a problem.
        IO.File.WriteAllText(strPfadUndDateiKunde, strKunde)

        If IO.File.Exists(strPfadUndDateiKunde) Then
            Try
            Catch ex As Exception
                MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndDateiKunde)
        End If

    End Sub

    ''' <summary>
    ''' Builds a one-column table of the customer's contact data. It shows the number plate,
    ''' salutation and title, first name, name, company, street, postcode with town, mail address
    ''' and the defect list. Every text value passes through UmlauteSuchenUndErsetzen so that
    ''' umlauts and HTML special characters appear as entities. Row values are handed over as Object
    ''' and converted to String on the call.
    ''' </summary>
    Private Function ErstelleAngebotsVorschauKundeInHTML() As String

        Dim strText As String = ""

        strText = "<!doctype html>" & vbCrLf
        strText = strText & "<!DOCTYPE html PUBLIC "" "">" & vbCrLf
        strText = strText & "<html>" & vbCrLf

        '*** Kopf beginnt.
        strText = strText & "<head>" & vbCrLf
        strText = strText & "<meta charset=''utf-8''>" & vbCrLf
        strText = strText & "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbCrLf
        strText = strText & "<meta http-equiv=''expires'' content=''0''>" & vbCrLf
        strText = strText & "<meta name=''robots'' content=''nofollow''>" & vbCrLf
        strText = strText & "<meta name=''author'' content=''(GalteBex Systeme)''>" & vbCrLf

        '*** Das Style der einzelnen Tabellenelemente.
        strText = strText & "<style type=''text/css''>" & vbCrLf
        ' This page uses a left-aligned layout with a light green table background, unlike the
        ' right-aligned price table of the offer page.
        strText = strText & "body           {background-color: #f0f0f0; font-size: 0.9em; padding: 0px; margin-top: 0.5em}" & vbCrLf
        strText = strText & "table          {background-color: Honeydew; width: 100%;}" & vbCrLf
        strText = strText & "table,th,td    {border: 1px solid #e0e0e0; border-collapse: collapse; font-family: 'Arial' , sans-serif; padding: 2px;}" & vbCrLf
        strText = strText & "th,td          {padding-left: 5px; padding-right: 5px; text-align: left;}" & vbCrLf
        strText = strText & "</style>" & vbCrLf

        '*** Kopf endet.
        strText = strText & "</head>" & vbCrLf

        '*** Body beginnt.
        strText = strText & "<body>" & vbCrLf

        strText = strText & "<table>" & vbCrLf
        strText = strText & "   <tbody>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        ' The number plate is the first and only highlighted line: red text with the plate in
        ' bold.
        strText = strText & "           <td> <font color=""red"">amtl. Kennzeichen: <b>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Kennzeichen")) & "</b></font></td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        ' Salutation and title share one cell, separated by a single space.
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Anrede")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen("Titel")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Vorname")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Name")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Firma")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Straße")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        ' Postcode and town share one cell, like a postal address line.
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("PLZ")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen("Ort")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Mailadresse")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        ' CStr throws on a DBNull value, so this column must hold a string, even an empty one, for
        ' the page to be built.
        Dim strMangelbeschreibung As String = CStr(m_drKundenReifen("Mangelbeschreibung"))
        ' The defect text is stored as entries separated by semicolons. Each entry is escaped on
        ' its own and then joined with <br>, so the inserted line breaks stay real tags. Escaping
        ' after the join would turn them into literal text. Example: "Ventil defekt;Profil < 3mm"
        ' becomes "Ventil defekt<br>Profil &lt; 3mm". UmlauteSuchenUndErsetzen is passed through
        ' AddressOf as a String-to-String converter.
        strMangelbeschreibung = String.Join("<br>", Array.ConvertAll(Split(strMangelbeschreibung, ";"), AddressOf UmlauteSuchenUndErsetzen))
        strText = strText & "           <td>" & strMangelbeschreibung & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "   </tbody>" & vbCrLf

        strText = strText & "</table>" & vbCrLf

        strText = strText & "</body>" & vbCrLf
        strText = strText & "</html>"

        Return strText

    End Function


    ''' <summary>
    ''' Builds the full offer page around a comparison table with one label column, one
    ''' customer-tyre column and one column per offer. The head defines the colours for the three
    ''' offer columns. The body table comes from one of two builders, chosen by whether the season
    ''' export file exists.
    ''' </summary>
    Private Function ErstelleAngebotsVorschauInHTML() As String
        '*** Erstellen und Vorschau einer möglichen 3-Angeboteliste.


        Dim strText As String = ""

        strText = "<!doctype html>" & vbCrLf
        strText = strText & "<!DOCTYPE html PUBLIC "" "">" & vbCrLf
        strText = strText & "<html>" & vbCrLf

        '*** Kopf beginnt.
        strText = strText & "<head>" & vbCrLf
        strText = strText & "<meta charset=''utf-8''>" & vbCrLf
        strText = strText & "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbCrLf
        strText = strText & "<meta http-equiv=''expires'' content=''0''>" & vbCrLf
        strText = strText & "<meta name=''robots'' content=''nofollow''>" & vbCrLf
        strText = strText & "<meta name=''author'' content=''(GalteBex Systeme)''>" & vbCrLf

        ' Only this page gets a title; the contact page has none.
        strText = strText & "<title>Reifen-Angebot</title>" & vbCrLf

        strText = strText & "<noscript>" & vbCrLf
        strText = strText & "JavaScript deaktiviert!" & vbCrLf
        strText = strText & "</noscript>" & vbCrLf

        '*** Das Style der einzelnen Tabellenelemente.
        strText = strText & "<style type=''text/css''>" & vbCrLf
        strText = strText & "body           {background-color: #f0f0f0; font-size: 0.8em; padding: 0px; margin-top: 0.5em}" & vbCrLf
        strText = strText & "table          {background-color: #FCFCFC; width: 100%;}" & vbCrLf
        strText = strText & "table,th,td    {border: 1px solid #e0e0e0; border-collapse: collapse; font-family: 'Arial' , sans-serif; padding: 2px;}" & vbCrLf
        ' All cells are right-aligned so that the amounts in the price rows line up by their last
        ' digit.
        strText = strText & "th,td          {padding-left: 20px; padding-right: 10px; text-align: right;}" & vbCrLf

        ' These ids match the <col id> elements that both table builders emit for the third to
        ' fifth columns. The first, second and third offers therefore get increasingly darker blue
        ' backgrounds.
        strText = strText & "#spalte3                       {background: #E0FFFF;}" & vbCrLf
        strText = strText & "#spalte4                       {background: #BFEFFF;}" & vbCrLf
        strText = strText & "#spalte5                       {background: #A4D3EE;}" & vbCrLf

        strText = strText & "</style>" & vbCrLf

        '*** Kopf endet.
        strText = strText & "</head>" & vbCrLf

        '*** Body beginnt.
        strText = strText & "<body>" & vbCrLf

        ' g_strPfadUndDateiAngeboteSaison is appended directly to g_strPfadTool, so it must begin
        ' with its own path separator.
        Dim strUndDatei As String = g_strPfadTool & g_strPfadUndDateiAngeboteSaison
        ' When the export file exists, all offer values come pre-stored in the customer row
        ' (columns suffixed 1 to 3). Otherwise they are computed here from the offer rows and the
        ' global fitting costs.
        If IO.File.Exists(strUndDatei) Then
            strText = strText & GetTabelleKundenangeboteAusExport()
        Else
            strText = strText & GetTabelleKundenangeboteAusMain()
        End If

        strText = strText & "</body>" & vbCrLf
        strText = strText & "</html>"

        Return strText

    End Function

    ''' <summary>
    ''' Takes the customer row by position. An ID of 1 maps to Rows(0), so IDs must be 1-based and
    ''' match the row order of the first table. It always returns True. An ID outside the row range
    ''' makes the row access throw instead of returning False.
    ''' </summary>
    Private Function GetKundenDaten() As Boolean

        m_drKundenReifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(g_intID_Kundenreifen - 1)

        Return True

    End Function

    ''' <summary>
    ''' Loads up to three offer rows by the tyre IDs in g_arrReifenIDSaison. The number loaded is
    ''' set by g_bytAnzahlAngeboteProKunde. The shared DataView is sorted by ID so that Find can
    ''' search it by key. If an ID is not in the list, Find returns -1 and the row access throws. It
    ''' always returns True.
    ''' </summary>
    Private Function GetAngebote() As Boolean

        ' Set when the second slot is empty and the third offer has moved into second place, so
        ' the third row is not also loaded.
        Dim bolGleicheReifenDaten As Boolean = False
        Dim dvReifenDatensatzAusKomplex As DataView


        dvReifenDatensatzAusKomplex = m_dvFindeReifenDatensatzAusKomplex
        With dvReifenDatensatzAusKomplex
            .Table = g_dsReifenListe_Saison.Tables(0)
            .Sort = "ID"
            If g_bytAnzahlAngeboteProKunde > 0 Then
                ' With at least one offer, the first slot is always used as is, with no check on
                ' its ID.
                m_drAngebot1 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_arrReifenIDSaison(0)))
            End If
            If g_bytAnzahlAngeboteProKunde > 1 Then
                ' An ID of zero or less in the second slot means that slot is empty. The second
                ' offer is then taken from the third slot. Example: IDs (17, 0, 42) with three
                ' offers give offer one = 17 and offer two = 42, and offer three is not loaded.
                If g_arrReifenIDSaison(1) > 0 Then
                    m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_arrReifenIDSaison(1)))
                Else
                    m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_arrReifenIDSaison(2)))
                    bolGleicheReifenDaten = True
                End If
            End If
            If g_bytAnzahlAngeboteProKunde > 2 Then
                ' The third row is loaded only if the third ID is positive and has not already
                ' been used as the second offer.
                If g_arrReifenIDSaison(2) > 0 And Not bolGleicheReifenDaten Then
                    m_drAngebot3 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_arrReifenIDSaison(2)))
                End If
            End If
        End With
        dvReifenDatensatzAusKomplex = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Escapes text for HTML. The five markup characters become entities, then the German umlauts
    ''' and ß become named entities. The ampersand must be replaced first, because the later
    ''' replacements insert ampersands of their own. Example: "Müller &amp; Sohn" gives
    ''' "M&amp;uuml;ller &amp;amp; Sohn". If &amp; were replaced last, the result would contain
    ''' "&amp;amp;uuml;". The method must keep its String-to-String signature, because it is also
    ''' used as a Converter delegate.
    ''' </summary>
    Private Function UmlauteSuchenUndErsetzen(ByVal strText As String) As String

        strText = Replace(strText, "&", "&amp;")
        strText = Replace(strText, "<", "&lt;")
        strText = Replace(strText, ">", "&gt;")
        strText = Replace(strText, """", "&quot;")
        strText = Replace(strText, "'", "&#39;")
        strText = Replace(strText, "ä", "&auml;")
        strText = Replace(strText, "ö", "&ouml;")
        strText = Replace(strText, "ü", "&uuml;")
        strText = Replace(strText, "Ä", "&Auml;")
        strText = Replace(strText, "Ö", "&Ouml;")
        strText = Replace(strText, "Ü", "&Uuml;")
        strText = Replace(strText, "ß", "&szlig;")

        Return strText

    End Function


    ''' <summary>
    ''' Builds the comparison table by calculation. Unit prices come from the Netto column of each
    ''' offer row. Quantities come from g_intAnzahlReifenDesKunden. The fitting row and the totals
    ''' come from GetMontageKostenNichtExport and g_dblMwStSatz. The customer column stays empty in
    ''' every price row. Amounts use "N2", so two decimals are shown with the current thread
    ''' culture's separators.
    ''' </summary>
    Private Function GetTabelleKundenangeboteAusMain() As String
        '*** Tabelle -------------------------------------------

        Dim strText As String = ""

        ' The amount fields are module-wide and persist between calls. Resetting them keeps a
        ' previous customer's prices or sums from showing up in offer columns that are not
        ' recalculated.
        m_dblEinzelbetragBetragNetto1 = 0
        m_dblEinzelbetragBetragNetto2 = 0
        m_dblEinzelbetragBetragNetto3 = 0
        m_dblSumme1 = 0
        m_dblSumme2 = 0
        m_dblSumme3 = 0

        strText = strText & "<table>" & vbCrLf
        ' Five column definitions, the last three carrying the ids that the page style colours as
        ' offer columns.
        strText = strText & "<col>" & vbCrLf
        strText = strText & "<col>" & vbCrLf
        strText = strText & "<col id=""spalte3"">" & vbCrLf
        strText = strText & "<col id=""spalte4"">" & vbCrLf
        strText = strText & "<col id=""spalte5"">" & vbCrLf
        strText = strText & "   <tbody>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        strText = strText & "           <td><b>Kundenreifen</b></td>" & vbCrLf
        ' With a single offer the header reads "Ihr Angebot" instead of numbering the offers.
        If g_bytAnzahlAngeboteProKunde = 1 Then
            strText = strText & "           <td><b>Ihr Angebot</b></td>" & vbCrLf
        Else
            strText = strText & "           <td><b>Erstes Angebot</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td><b>Zweites Angebot</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td><b>Drittes Angebot</b></td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Teilenummer</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' Part numbers and SEAL values are inserted without escaping. The customer column of the
        ' part-number row is left empty.
        strText = strText & "           <td>" & m_drAngebot1("Teilenummer") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drAngebot2("Teilenummer") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drAngebot3("Teilenummer") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Fabrikat</td>" & vbCrLf
        ' The customer's current brand, model and size come from the customer row under different
        ' column names (Marke, Reifenmodell, Dimension) than the offer rows use.
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Marke")) & "</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot1("Fabrikat")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot2("Fabrikat")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot3("Fabrikat")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Profil</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Reifenmodell")) & "</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot1("Profil")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot2("Profil")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot3("Profil")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Dimension</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Dimension")) & "</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot1("Dimension")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot2("Dimension")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drAngebot3("Dimension")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Seal</td>" & vbCrLf
        strText = strText & "           <td>" & m_drKundenReifen("SEAL") & "</td>" & vbCrLf
        strText = strText & "           <td>" & m_drAngebot1("SEAL") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drAngebot2("SEAL") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drAngebot3("SEAL") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Einzelpreis</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' CDbl requires a numeric Netto value. The same conversion is repeated further down to
        ' store the prices for the totals.
        strText = strText & "           <td>" & CDbl(m_drAngebot1("Netto")).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & CDbl(m_drAngebot2("Netto")).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & CDbl(m_drAngebot3("Netto")).ToString("N2") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Anzahl</td>" & vbCrLf
        ' The customer column shows the stored Stück value, while the offer columns use
        ' g_intAnzahlReifenDesKunden.
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Stück")) & "</td>" & vbCrLf
        ' The first offer is always priced for exactly the customer's tyre count, odd or not.
        strText = strText & "           <td>" & g_intAnzahlReifenDesKunden & "</td>" & vbCrLf
        '*** Falls ungerade Anzahl an KundenReifen, wird + 1 für die restlichen Angebote ausgewiesen.
        If g_intAnzahlReifenDesKunden Mod 2 <> 0 Then
            If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & g_intAnzahlReifenDesKunden + 1 & "</td>" & vbCrLf
            If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & g_intAnzahlReifenDesKunden + 1 & "</td>" & vbCrLf
        Else
            If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & g_intAnzahlReifenDesKunden & "</td>" & vbCrLf
            If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & g_intAnzahlReifenDesKunden & "</td>" & vbCrLf
        End If
        strText = strText & "       </tr>" & vbCrLf

        ' The prices must be stored here, before the Gesamt row and before
        ' GetMontageKostenNichtExport, because both multiply these fields by the tyre count.
        m_dblEinzelbetragBetragNetto1 = CDbl(m_drAngebot1("Netto"))
        If g_bytAnzahlAngeboteProKunde > 1 Then m_dblEinzelbetragBetragNetto2 = CDbl(m_drAngebot2("Netto"))
        If g_bytAnzahlAngeboteProKunde > 2 Then m_dblEinzelbetragBetragNetto3 = CDbl(m_drAngebot3("Netto"))

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Gesamt</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' Example with 3 tyres, offer one at 80.00 net and offer two at 90.00 net: offer one shows
        ' 3 × 80.00 = 240.00, and offer two shows 4 × 90.00 = 360.00.
        strText = strText & "           <td>" & (m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden).ToString("N2") & "</td>" & vbCrLf
        If g_intAnzahlReifenDesKunden Mod 2 <> 0 Then
            If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & (m_dblEinzelbetragBetragNetto2 * (g_intAnzahlReifenDesKunden + 1)).ToString("N2") & "</td>" & vbCrLf
            If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & (m_dblEinzelbetragBetragNetto3 * (g_intAnzahlReifenDesKunden + 1)).ToString("N2") & "</td>" & vbCrLf
        Else
            If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & (m_dblEinzelbetragBetragNetto2 * g_intAnzahlReifenDesKunden).ToString("N2") & "</td>" & vbCrLf
            If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & (m_dblEinzelbetragBetragNetto3 * g_intAnzahlReifenDesKunden).ToString("N2") & "</td>" & vbCrLf
        End If
        strText = strText & "       </tr>" & vbCrLf


        '*** In Main werden keine Leerspalten mit Kundenreifen eingeblendet.
        strText = strText & GetMontageKostenNichtExport()

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Summe</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' If the tyre count was outside 1 to 4, no sum was assigned and the reset value of 0.00 is
        ' shown.
        strText = strText & "           <td>" & m_dblSumme1.ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_dblSumme2.ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_dblSumme3.ToString("N2") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>MwSt.</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' VAT is the net sum times g_dblMwStSatz, so the rate is expected as a fraction. With 0.19
        ' and a sum of 300.00, this row shows 57.00 and the Endbetrag row shows 357.00.
        strText = strText & "           <td>" & (m_dblSumme1 * g_dblMwStSatz).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & (m_dblSumme2 * g_dblMwStSatz).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & (m_dblSumme3 * g_dblMwStSatz).ToString("N2") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "           <tr>" & vbCrLf
        strText = strText & "               <td><b>Endbetrag</b> (in EURO)</td>" & vbCrLf
        strText = strText & "               <td></td>" & vbCrLf
        ' The final amount is calculated again from the sum and the rate rather than read from the
        ' VAT row, so both rows round on their own.
        strText = strText & "           <td><b>" & (m_dblSumme1 + (m_dblSumme1 * g_dblMwStSatz)).ToString("N2") & "</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td><b>" & (m_dblSumme2 + (m_dblSumme2 * g_dblMwStSatz)).ToString("N2") & "</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td><b>" & (m_dblSumme3 + (m_dblSumme3 * g_dblMwStSatz)).ToString("N2") & "</b></td>" & vbCrLf
        strText = strText & "           </tr>" & vbCrLf

        strText = strText & "   </tbody>" & vbCrLf
        strText = strText & "</table>" & vbCrLf

        Return strText

    End Function

    ''' <summary>
    ''' Builds the Montage row and computes each offer's net total as tyre price × quantity +
    ''' fitting cost. The first offer is priced for the exact count, using the fitting cost for one,
    ''' two, three or four tyres. Offers two and three use the even count and therefore only the
    ''' two-tyre or four-tyre cost. Example: 3 tyres, prices 80.00 and 90.00, three-tyre fitting
    ''' 30.00 and four-tyre fitting 40.00 give Summe1 = 240.00 + 30.00 = 270.00 and Summe2 = 360.00
    ''' + 40.00 = 400.00.
    ''' </summary>
    Private Function GetMontageKostenNichtExport() As String

        Dim strText As String = ""


        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Montage</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf

        ' Only counts 1 to 4 are handled. Any other count writes no fitting cell for offer one and
        ' leaves m_dblSumme1 at 0.
        Select Case g_intAnzahlReifenDesKunden
            Case 1
                strText = strText & "           <td>" & g_dblMontageKostenNettoEinenReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoEinenReifen
            Case 2
                strText = strText & "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoZweiReifen
            Case 3
                strText = strText & "           <td>" & g_dblMontageKostenNettoDreiReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoDreiReifen
            Case 4
                strText = strText & "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoVierReifen
        End Select

        ' An even count (2 or 4) is already a whole set, so offers two and three use the same
        ' count and fitting cost as offer one.
        If g_intAnzahlReifenDesKunden Mod 2 = 0 Then    'Gerade Anzahl
            If g_bytAnzahlAngeboteProKunde > 1 Then
                Select Case g_intAnzahlReifenDesKunden
                    Case 2
                        strText = strText & "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = m_dblEinzelbetragBetragNetto2 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoZweiReifen
                    Case 4
                        strText = strText & "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = m_dblEinzelbetragBetragNetto2 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoVierReifen
                End Select
            End If
            If g_bytAnzahlAngeboteProKunde > 2 Then
                Select Case g_intAnzahlReifenDesKunden
                    Case 2
                        strText = strText & "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = m_dblEinzelbetragBetragNetto3 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoZweiReifen
                    Case 4
                        strText = strText & "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = m_dblEinzelbetragBetragNetto3 * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoVierReifen
                End Select
            End If
        Else
            ' An odd count is raised by one for offers two and three. One tyre is charged as two
            ' with the two-tyre fitting, and three as four with the four-tyre fitting. This
            ' matches the quantities shown in the Anzahl and Gesamt rows.
            If g_bytAnzahlAngeboteProKunde > 1 Then   'Ungerade Anzahl
                Select Case g_intAnzahlReifenDesKunden
                    '*** + 1 -> Nur zwei Reifen pro Satz bei den Angebotsreifen.
                    Case 1
                        strText = strText & "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = m_dblEinzelbetragBetragNetto2 * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoZweiReifen
                    Case 3
                        strText = strText & "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = m_dblEinzelbetragBetragNetto2 * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoVierReifen
                End Select
            End If
            If g_bytAnzahlAngeboteProKunde > 2 Then
                Select Case g_intAnzahlReifenDesKunden
                    '*** + 1 -> Nur zwei Reifen pro Satz bei den Angebotsreifen.
                    Case 1
                        strText = strText & "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = m_dblEinzelbetragBetragNetto3 * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoZweiReifen
                    Case 3
                        strText = strText & "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = m_dblEinzelbetragBetragNetto3 * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoVierReifen
                End Select
            End If
        End If

        strText = strText & "       </tr>" & vbCrLf

        Return strText

    End Function

    ''' <summary>
    ''' Builds the same comparison layout as the computed table, but takes every offer value from
    ''' the customer row: columns such as Fabrikat1, Anzahl2 or Endbetrag3 hold the values for offer
    ''' one, two or three. Nothing is calculated here, and the module's amount fields are not
    ''' touched. Only the unit prices are converted with CDbl and formatted as "N2", except the ' - '
    ''' of an emptied slot. Gesamt, Montage, Summe, MwSt and Endbetrag appear exactly as stored.
    ''' </summary>
    Private Function GetTabelleKundenangeboteAusExport() As String
        '*** Tabelle -------------------------------------------

        Dim strText As String = ""

        strText = strText & "<table>" & vbCrLf
        strText = strText & "<col>" & vbCrLf
        strText = strText & "<col>" & vbCrLf
        strText = strText & "<col id=""spalte3"">" & vbCrLf
        strText = strText & "<col id=""spalte4"">" & vbCrLf
        strText = strText & "<col id=""spalte5"">" & vbCrLf
        strText = strText & "   <tbody>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        strText = strText & "           <td><b>Kundenreifen</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde = 1 Then
            strText = strText & "           <td><b>Ihr Angebot</b></td>" & vbCrLf
        Else
            strText = strText & "           <td><b>Erstes Angebot</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td><b>Zweites Angebot</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td><b>Drittes Angebot</b></td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Teilenummer</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' As on the computed path, part numbers go in unescaped and the customer column stays
        ' empty.
        strText = strText & "           <td>" & m_drKundenReifen("Teilenummer1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("Teilenummer2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("Teilenummer3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf


        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Fabrikat</td>" & vbCrLf
        ' Customer brand, model and size use the same column names as on the computed path. The
        ' offer values use the numbered columns.
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Marke")) & "</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Fabrikat1")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Fabrikat2")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Fabrikat3")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Profil</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Reifenmodell")) & "</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Profil1")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Profil2")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Profil3")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Dimension</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Dimension")) & "</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Dimension1")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Dimension2")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Dimension3")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Seal</td>" & vbCrLf
        strText = strText & "           <td>" & m_drKundenReifen("Seal") & "</td>" & vbCrLf
        strText = strText & "           <td>" & m_drKundenReifen("Seal1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("Seal2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("Seal3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Einzelpreis</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' The number of columns shown is set by g_bytAnzahlAngeboteProKunde, not by which columns
        ' are filled. An emptied slot shows its stored ' - ' like its other cells.
        strText = strText & "           <td>" & If(CStr(m_drKundenReifen("Einzelpreis1")) = " - ", " - ", CDbl(m_drKundenReifen("Einzelpreis1")).ToString("N2")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & If(CStr(m_drKundenReifen("Einzelpreis2")) = " - ", " - ", CDbl(m_drKundenReifen("Einzelpreis2")).ToString("N2")) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & If(CStr(m_drKundenReifen("Einzelpreis3")) = " - ", " - ", CDbl(m_drKundenReifen("Einzelpreis3")).ToString("N2")) & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf


        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Anzahl</td>" & vbCrLf
        strText = strText & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen("Stück")) & "</td>" & vbCrLf
        ' Quantities are shown as stored. The rounding to an even count for offers two and three
        ' is not applied on this path.
        strText = strText & "           <td>" & m_drKundenReifen("Anzahl1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("Anzahl2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("Anzahl3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Gesamt</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' The stored total is printed without conversion, so its decimal places and separators are
        ' whatever the stored value yields when turned into text.
        strText = strText & "           <td>" & m_drKundenReifen("Gesamt1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("Gesamt2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("Gesamt3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf


        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Montage</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        strText = strText & "           <td>" & m_drKundenReifen("Montage1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("Montage2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("Montage3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf

        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>Summe</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' Sum, VAT and final amount are not checked against each other here. Each row shows its
        ' own stored column.
        strText = strText & "           <td>" & m_drKundenReifen("Summe1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("Summe2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("Summe3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf


        strText = strText & "       <tr>" & vbCrLf
        strText = strText & "           <td>MwSt.</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        strText = strText & "           <td>" & m_drKundenReifen("MwSt1") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td>" & m_drKundenReifen("MwSt2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td>" & m_drKundenReifen("MwSt3") & "</td>" & vbCrLf
        strText = strText & "       </tr>" & vbCrLf


        strText = strText & "       <tfoot>" & vbCrLf
        strText = strText & "           <tr>" & vbCrLf
        strText = strText & "               <td><b>Endbetrag</b> (in EURO)</td>" & vbCrLf
        strText = strText & "           <td></td>" & vbCrLf
        ' The final amounts use the same bold style as on the computed path.
        strText = strText & "           <td><b>" & m_drKundenReifen("Endbetrag1") & "</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then strText = strText & "           <td><b>" & m_drKundenReifen("Endbetrag2") & "</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 2 Then strText = strText & "           <td><b>" & m_drKundenReifen("Endbetrag3") & "</b></td>" & vbCrLf
        strText = strText & "           </tr>" & vbCrLf
        strText = strText & "       </tfoot>" & vbCrLf

        strText = strText & "   </tbody>" & vbCrLf
        strText = strText & "</table>" & vbCrLf

        Return strText

    End Function

End Module
