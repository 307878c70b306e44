Imports System.Globalization
Imports System.Net
''' <summary>
''' The module keeps all its working data in module-level fields, so the public subs, the lookup
''' functions and the HTML builders pass data through those fields rather than through parameters.
''' The usual order is: set g_bytAnzahlAngeboteProKunde, fill m_drKundenDatenManuell and the offer
''' slots, then build the HTML. Each public sub ends by writing Kunde.html and Angebotsvorschau.html
''' in the Angebote folder under g_strPfadTool, and every call overwrites those files.
''' </summary>
Module modAngebotsVorschauManuell
    ' Objektdeklarationen
    Private m_dvFindeReifenDatensatzAusKomplex As DataView = New DataView  ' In dieser DataView wird Reifen-Datensätze aus dem Reifenkomplex gefunden für ein manuelles Angebot
    ''' <summary>
    ''' Both lookup views are reused on every call. Each lookup sets Table to the season or
    ''' all-season tyre list and then Sort to "ID", which DataView.Find needs before it can search
    ''' that column. The view declared above serves g_dsReifenListe_Saison and this one serves
    ''' g_dsReifenListe_Ganzjahr.
    ''' </summary>
    Private m_dvFindeReifenDatensatzAusGanzjahr As DataView = New DataView  ' In dieser DataView wird Reifen-Datensätze aus der reinen Ganzjahrestabelle gefunden
    Dim kultur As New CultureInfo("de-DE") ' Kultur setzen

    ' Datenrowdeklarationen
    Private m_drKundenDatenManuell As DataRow
    ''' <summary>
    ''' Offer slots 1 to 3 each hold one row of a tyre list. The Get functions fill them, and
    ''' GetTabelleKundenangeboteAusForm reads every column up to g_bytAnzahlAngeboteProKunde. They
    ''' start as Nothing and keep their row between calls, so a slot that a later call does not
    ''' refill still shows the earlier tyre.
    ''' </summary>
    Private m_drAngebot1 As DataRow
    Private m_drAngebot2 As DataRow
    Private m_drAngebot3 As DataRow

    ''' <summary>
    ''' Extra tyres added to the customer's tyre count for offers 2 and 3 only: in the Anzahl and
    ''' Gesamt rows and in the montage choice. Offer 1 always uses g_intAnzahlReifenDesKunden alone.
    ''' Example: 4 tyres and a value of 1 show quantity 4 in the first offer column and 5 in the
    ''' others.
    ''' </summary>
    Public g_intAnzahlReifenPlusEins As Integer = 0 ' Um den Ersatzreifen zu ermitteln zum Reifenpreis
    ''' <summary>
    ''' Tyre IDs that the two automatic Get functions look up in the ID-sorted view. This module
    ''' only reads them, so they must be set before SetAngebotsVorschauHTML_Manuell is called with
    ''' intReifenID 0.
    ''' </summary>
    Public g_intReifenID_ManuellesAngebot1 As Integer = 0  ' Kommen durch die Functions 'GetManuelleAngeboteFürSaisonAutomatisch' und 'GetManuelleAngeboteFürGanzjahrAutomatisch'
    Public g_intReifenID_ManuellesAngebot2 As Integer = 0  ' Kommen durch die Functions 'GetManuelleAngeboteFürSaisonAutomatisch' und 'GetManuelleAngeboteFürGanzjahrAutomatisch'
    Public g_intReifenID_ManuellesAngebot3 As Integer = 0  ' Kommen durch die Functions 'GetManuelleAngeboteFürSaisonAutomatisch' und 'GetManuelleAngeboteFürGanzjahrAutomatisch'

    ''' <summary>
    ''' Net unit prices of the three offers. GetTabelleKundenangeboteAusForm resets them to 0 and
    ''' then copies them from the Netto column of the slots, and GetMontageKosten afterwards
    ''' multiplies them by the quantities.
    ''' </summary>
    Private m_dblEinzelbetragBetragNetto1 As Double = 0.0 ' Variablen deklarieren
    Private m_dblEinzelbetragBetragNetto2 As Double = 0.0 ' Variablen deklarieren
    Private m_dblEinzelbetragBetragNetto3 As Double = 0.0 ' Variablen deklarieren

    ''' <summary>
    ''' Net sum per offer: the tyre total plus the montage cost. Only GetMontageKosten writes these,
    ''' and it rounds them to two places. The Summe, MwSt and Endbetrag rows read them afterwards,
    ''' and a sum whose montage case does not match stays at the 0 set by the reset.
    ''' </summary>
    Private m_dblSumme1 As Double = 0.0
    Private m_dblSumme2 As Double = 0.0
    Private m_dblSumme3 As Double = 0.0

    ''' <summary>
    ''' Rebuilds both preview files from the stored manual offer in row intZeile (zero-based) of the
    ''' first table of g_dsAngeboteKundenReifenManuell. Unlike SetAngebotsVorschauHTML_Manuell it
    ''' computes nothing: prices, sums and VAT appear as the row holds them. An intZeile outside the
    ''' table's rows makes Rows throw before any file is written.
    ''' </summary>
    Public Sub SetAngebotsVorschauHTML_FürHauptFenster(intZeile As Integer)

        Dim strPfadUndDateiManuellesAngebote As String = g_strPfadTool & g_strPfadUndDateiAngeboteManuelle         ' Auswahlmaske für manuelle Angebote
        ' The path is built from g_strPfadTool and g_strPfadUndDateiAngeboteManuelle, and the row
        ' is passed as the one-based number intZeile + 1. The returned count then decides how many
        ' offer columns every table builder in this module emits.
        Dim lngAnzahlAngeboteProKunde As Integer = ErmittleAnzahlAngeboteAusManuellemAngebot(strPfadUndDateiManuellesAngebote, intZeile + 1)    ' lngAnzahlAngeboteProKunde ermitteln
        ' CByte throws OverflowException for a count below 0 or above 255.
        ' SetAngebotsVorschauHTML_Manuell and all table builders here read the stored global, so
        ' it stays in force until the next call sets it.
        g_bytAnzahlAngeboteProKunde = CByte(lngAnzahlAngeboteProKunde)

        ' Both output files have fixed names in the Angebote folder under g_strPfadTool. That
        ' folder must already exist, because File.WriteAllText creates or overwrites the file but
        ' throws DirectoryNotFoundException for a missing directory.
        Dim strPfadUndDateiAngebotsVorschauHTML As String = g_strPfadTool & "\Angebote\Angebotsvorschau.html"   ' HTML-Datei der Angebotsvorschau
        Dim strHtmlInhaltAngebotsVorschau As String = ""                              ' HTML-Text leeren

        Dim strPfadUndDateiAngebotKundenVorschauHTML As String = g_strPfadTool & "\Angebote\Kunde.html" ' HTML-Datei der Kundendaten
        Dim strHtmlInhaltAngebotsKunde As String = ""                              ' HTML-Text leeren

        ' Kundendaten auslesen
        m_drKundenDatenManuell = g_dsAngeboteKundenReifenManuell.Tables(0).Rows(intZeile)

        ' In diesen Table schreiben, die andere bei CMD_Übersicht_Angebot 
        strHtmlInhaltAngebotsKunde = ErstelleAngebotsVorschauKundeInHTML()
        ' The customer row must be assigned before ErstelleAngebotsVorschauKundeInHTML runs, since
        ' that builder reads only m_drKundenDatenManuell. WriteAllText replaces any earlier
        ' content and writes UTF-8 without a byte order mark. An exception here leaves the sub
        ' before the offers file is touched.
        System.IO.File.WriteAllText(strPfadUndDateiAngebotKundenVorschauHTML, strHtmlInhaltAngebotsKunde)
        If System.IO.File.Exists(strPfadUndDateiAngebotKundenVorschauHTML) Then

            Try
            Catch ex As Exception
                MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndDateiAngebotKundenVorschauHTML)
        End If

        ' Hier werden die POSITIONEN ausgelesen, aus der Tabelle raus
        strHtmlInhaltAngebotsVorschau = ErstelleAngebotsVorschauTabelleImHauptfenster()

        ' The offers table is written after the customer file, so if the first write throws,
        ' Angebotsvorschau.html keeps its previous content.
        System.IO.File.WriteAllText(strPfadUndDateiAngebotsVorschauHTML, strHtmlInhaltAngebotsVorschau)
        If System.IO.File.Exists(strPfadUndDateiAngebotsVorschauHTML) Then

            Try
            Catch ex As Exception
                MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndDateiAngebotsVorschauHTML)
        End If
    End Sub

    ''' <summary>
    ''' Builds the customer file and the computed offers table for a manual offer. bolSaison picks
    ''' the season list (True) or the all-season list (False). With intReifenID 0, the global IDs
    ''' fill the slots. A nonzero ID puts just that tyre into slot intNummerDesAngebotes.
    ''' g_bytAnzahlAngeboteProKunde must already be set, for example by
    ''' SetAngebotsVorschauHTML_FürHauptFenster.
    ''' </summary>
    Public Sub SetAngebotsVorschauHTML_Manuell(bolSaison As Boolean, intNummerDesAngebotes As Integer, intReifenID As Integer)
        ' Wenn kein manuelles Angebot für diesen Kunden vorliegt, wird er sofort verlassen!
        If g_bytAnzahlAngeboteProKunde = 0 Then
            ' With no offers nothing is rebuilt, so both preview files keep whatever the last call
            ' wrote.
            Exit Sub
        End If

        ' Same two fixed file names as in SetAngebotsVorschauHTML_FürHauptFenster, so both subs
        ' overwrite each other's output.
        Dim strPfadUndDateiAngebotsVorschauHTML As String = g_strPfadTool & "\Angebote\Angebotsvorschau.html"   ' HTML-Datei der Angebotsvorschau
        Dim strHtmlInhaltAngebotsVorschau As String = ""                              ' HTML-Text leeren

        Dim strPfadUndDateiAngebotKundenVorschauHTML As String = g_strPfadTool & "\Angebote\Kunde.html" ' HTML-Datei der Kundendaten
        Dim strHtmlInhaltAngebotsKunde As String = ""                              ' HTML-Text leeren

        ' Überprüft, ob man aus dem Hauptfenster manuelle Angebote beziehen möchte
        If g_intIDKundenAngebotManuell > 0 Then
            ' Das Kunden-Datengrid wird mit Daten befüllt
            m_drKundenDatenManuell = g_dsAngeboteKundenReifenManuell.Tables(0).Rows(g_intIDKundenAngebotManuell - 1)

            ' Datatable in der Vorschau erzeugen, mit Kundendaten
            strHtmlInhaltAngebotsKunde = ErstelleAngebotsVorschauKundeInHTML()
            ' Here g_intIDKundenAngebotManuell is the 1-based record number, so ID 1 reads row 0 of
            ' the customer table. Only values above 0 rebuild Kunde.html; at 0 the file and
            ' m_drKundenDatenManuell keep the customer from the previous call.
            System.IO.File.WriteAllText(strPfadUndDateiAngebotKundenVorschauHTML, strHtmlInhaltAngebotsKunde)
            If System.IO.File.Exists(strPfadUndDateiAngebotKundenVorschauHTML) Then

                Try
                Catch ex As Exception
                    MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
                End Try
            Else
                MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndDateiAngebotKundenVorschauHTML)
            End If
        End If

        ' Hier wird ermittelt, ob es sich bei dem Reifenaustausch um die Saison oder das Ganzjahr handelt; pro Kunde wird nur eine Reifensorte angenommen
        If intReifenID = 0 Then ' Wenn intReifenID gleich Null ist dann die Standardberechnung für die manuellen Angebote
            ' The automatic paths and the single pick all end in the same builder. They differ
            ' only in which list and which IDs fill the offer slots.
            If bolSaison Then
                ' Die manuellen Angebote für Saison generell ermitteln, und dann die Datentabelle für das Angebot erzeugen 
                If GetManuelleAngeboteFürSaisonAutomatisch() Then
                    ' The Get functions in this module return True on every path, so the builder
                    ' runs whenever the lookup does not throw. If an ID is missing, Find returns
                    ' -1 and Rows(-1) throws IndexOutOfRangeException before any offers file is
                    ' written.
                    strHtmlInhaltAngebotsVorschau = ErstelleManuelleAngebotsVorschauInHTML()
                End If
            Else
                ' Die manuellen Angebote für Ganzjahr generell ermitteln, und dann die Datentabelle für das Angebot erzeugen 
                If GetManuelleAngeboteFürGanzjahrAutomatisch() Then
                    strHtmlInhaltAngebotsVorschau = ErstelleManuelleAngebotsVorschauInHTML()
                End If
            End If
        Else
            ' A single pick replaces only the slot intNummerDesAngebotes. Untouched slots keep the
            ' rows of earlier calls, and a slot never filled is Nothing, which throws
            ' NullReferenceException in the builder once the count reaches its column.
            If GetManuelleAngebotEinzeln(bolSaison, intNummerDesAngebotes, intReifenID) Then
                ' Mit diesem Sub können mehrere manuelle Angebote eingetragen werden, je nach Anzahl der Reifen
                ' Die manuellen Angebote generell ermitteln, und dann die Datentabelle für das Angebot erzeugen 
                ' Beim einzel angeklickten Reifen und setReifen... etc.
                strHtmlInhaltAngebotsVorschau = ErstelleManuelleAngebotsVorschauInHTML()
            End If
        End If

        ' The HTML stays an empty string only if a Get function returns False, which the functions
        ' in this module never do.
        System.IO.File.WriteAllText(strPfadUndDateiAngebotsVorschauHTML, strHtmlInhaltAngebotsVorschau)
        If System.IO.File.Exists(strPfadUndDateiAngebotsVorschauHTML) Then

            Try
            Catch ex As Exception
                MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndDateiAngebotsVorschauHTML)
        End If
    End Sub

    ''' <summary>
    ''' Wraps the offers table from GetTabelleKundenangeboteAusForm in a full page with a grey body
    ''' and right-aligned cells. The table builder also recomputes the module's price fields, so
    ''' this page must be built after the offer slots are filled.
    ''' </summary>
    Private Function ErstelleManuelleAngebotsVorschauInHTML() As String

        Dim strHtmlInhalt As String = ""

        ' Hier wird die Tabellen-Datei erzeugt für die Angebotspositionen der manuellen Angebote
        strHtmlInhalt = "<!doctype html>" & vbCrLf
        strHtmlInhalt &= "<!DOCTYPE html PUBLIC "" "">" & vbCrLf
        strHtmlInhalt &= "<html>" & vbCrLf
        strHtmlInhalt &= "<head>" & vbCrLf
        strHtmlInhalt &= "<meta charset=''utf-8''>" & vbCrLf
        strHtmlInhalt &= "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbCrLf
        strHtmlInhalt &= "<meta http-equiv=''expires'' content=''0''>" & vbCrLf
        strHtmlInhalt &= "<meta name=''robots'' content=''nofollow''>" & vbCrLf
        strHtmlInhalt &= "<meta name=''author'' content=''(GalteBex Systeme)''>" & vbCrLf
        strHtmlInhalt &= "<title>Reifen-Angebot</title>" & vbCrLf
        strHtmlInhalt &= "<noscript>" & vbCrLf
        strHtmlInhalt &= "JavaScript deaktiviert!" & vbCrLf
        strHtmlInhalt &= "</noscript>" & vbCrLf
        strHtmlInhalt &= "<style type=''text/css''>" & vbCrLf
        strHtmlInhalt &= "body           {background-color: #f0f0f0; font-size: 0.9em; padding: 0px; margin-top: 0.5em}" & vbCrLf
        strHtmlInhalt &= "table          {background-color: #FCFCFC; width: 100%;}" & vbCrLf
        strHtmlInhalt &= "table,th,td    {border: 1px solid #e0e0e0; border-collapse: collapse; font-family: 'Arial' , sans-serif; padding: 1px;}" & vbCrLf
        strHtmlInhalt &= "th,td          {padding-left: 20px; padding-right: 10px; text-align: right;}" & vbCrLf
        ' The three id rules colour the second to fourth table columns, meaning offers 1 to 3. The
        ' col elements that GetTabelleKundenangeboteAusForm emits carry the matching ids.
        strHtmlInhalt &= "#spalte2                       {background: #dbffe2;}" & vbCrLf
        strHtmlInhalt &= "#spalte3                       {background: #c1fbcc;}" & vbCrLf
        strHtmlInhalt &= "#spalte4                       {background: #C5F9BD;}" & vbCrLf
        strHtmlInhalt &= "</style>" & vbCrLf
        strHtmlInhalt &= "</head>" & vbCrLf
        strHtmlInhalt &= "<body>" & vbCrLf
        strHtmlInhalt &= GetTabelleKundenangeboteAusForm()
        strHtmlInhalt &= "</body>" & vbCrLf
        strHtmlInhalt &= "</html>"

        Return strHtmlInhalt
    End Function

    ''' <summary>
    ''' Looks up one tyre by intReifenID in the season or all-season list and stores its row in slot
    ''' intNummerDesAngebotes. Numbers other than 1, 2 and 3 change no slot, and the function still
    ''' returns True. Both parameters are declared ByRef but only read.
    ''' </summary>
    Private Function GetManuelleAngebotEinzeln(bolSaison As Boolean, Optional ByRef intNummerDesAngebotes As Integer = 0, Optional ByRef intReifenID As Integer = 0) As Boolean
        ' Die Angebote aus der Ganzjahrestabelle
        If bolSaison = False Then
            ' Erste Dataview für Ganzjahr anmelden
            Dim dvOfferten = m_dvFindeReifenDatensatzAusGanzjahr
            ' Table is set before Sort. Sort "ID" gives Find the key column, and Find returns the
            ' position of the matching row in the sorted view.
            dvOfferten.Table = g_dsReifenListe_Ganzjahr.Tables(0)
            dvOfferten.Sort = "ID"

            ' Das Angebot wird ermittelt
            Select Case intNummerDesAngebotes
                Case 1
                    ' The position from Find is used as an index into the table's Rows. An ID that
                    ' is not present gives -1, and Rows(-1) throws IndexOutOfRangeException.
                    m_drAngebot1 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(intReifenID))
                Case 2
                    m_drAngebot2 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(intReifenID))
                Case 3
                    m_drAngebot3 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(intReifenID))
            End Select
            ' Clears only the local reference. The module field still holds the view, with its
            ' table and sort, for the next lookup.
            dvOfferten = Nothing

        Else
            ' Hier werden die anderen Angebots - Reifen ermittelt 
            Dim dvOfferten = m_dvFindeReifenDatensatzAusKomplex
            ' Season branch: the same lookup, using the view declared for the season list and
            ' g_dsReifenListe_Saison.
            dvOfferten.Table = g_dsReifenListe_Saison.Tables(0)
            dvOfferten.Sort = "ID"

            ' Das Angebot wird ermittelt
            Select Case intNummerDesAngebotes
                Case 1
                    m_drAngebot1 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(intReifenID))
                Case 2
                    m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(intReifenID))
                Case 3
                    m_drAngebot3 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(intReifenID))
            End Select
            dvOfferten = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills as many offer slots from the season list as g_bytAnzahlAngeboteProKunde asks for,
    ''' using the three global IDs. A zero second ID moves the third tyre into slot 2 and leaves
    ''' slot 3 untouched. Example: count 3 and IDs 12, 0 and 57 give slot 1 = tyre 12 and slot 2 =
    ''' tyre 57, while slot 3 keeps its previous row.
    ''' </summary>
    Private Function GetManuelleAngeboteFürSaisonAutomatisch() As Boolean
        ' Set when the third ID has gone into slot 2, so the third slot is not filled with the
        ' same tyre again.
        Dim bolIstAndereGröße As Boolean = False

        ' Hier werden die manuellen Angebots - Reifen ermittelt 
        Dim dvOfferten = m_dvFindeReifenDatensatzAusKomplex
        dvOfferten.Table = g_dsReifenListe_Saison.Tables(0)
        dvOfferten.Sort = "ID"

        If g_bytAnzahlAngeboteProKunde > 0 Then
            ' Slot 1 is looked up whenever there is at least one offer, even when its ID is 0. An
            ' ID of 0 is searched like any other and throws if no row has it.
            m_drAngebot1 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot1))
        End If

        ' The count gates each slot, so with a count of 1 slots 2 and 3 are not looked up and keep
        ' their old rows. The builder does not read those slots in that case.
        If g_bytAnzahlAngeboteProKunde > 1 Then
            If g_intReifenID_ManuellesAngebot2 > 0 Then
                m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot2))
            Else
                m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot3))
                bolIstAndereGröße = True
            End If
        End If

        If g_bytAnzahlAngeboteProKunde > 2 Then
            ' VB's And evaluates both sides. Here both are plain comparisons, so only the result
            ' matters.
            If g_intReifenID_ManuellesAngebot3 > 0 And bolIstAndereGröße = False Then
                m_drAngebot3 = g_dsReifenListe_Saison.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot3))
            End If
        End If

        ' As in the other lookups, this drops only the local alias, not the view.
        dvOfferten = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Mirror of GetManuelleAngeboteFürSaisonAutomatisch for the all-season list and its view. A
    ''' change to the slot rules has to be made in both functions.
    ''' </summary>
    Private Function GetManuelleAngeboteFürGanzjahrAutomatisch() As Boolean
        Dim bolIstAndereGröße As Boolean = False

        ' Hier werden die manuellen Angebots - Reifen ermittelt 
        Dim dvOfferten = m_dvFindeReifenDatensatzAusGanzjahr
        dvOfferten.Table = g_dsReifenListe_Ganzjahr.Tables(0)
        dvOfferten.Sort = "ID"

        If g_bytAnzahlAngeboteProKunde > 0 Then
            ' Slot 1 follows the same rule as in the season function: looked up for any count
            ' above 0, whatever its ID.
            m_drAngebot1 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot1))
        End If

        If g_bytAnzahlAngeboteProKunde > 1 Then
            If g_intReifenID_ManuellesAngebot2 > 0 Then
                m_drAngebot2 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot2))
            Else
                m_drAngebot2 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot3))
                ' Same fallback as for the season list: the third ID moves into slot 2, and the
                ' flag then keeps slot 3 from being looked up.
                bolIstAndereGröße = True
            End If
        End If

        If g_bytAnzahlAngeboteProKunde > 2 Then
            If g_intReifenID_ManuellesAngebot3 > 0 And bolIstAndereGröße = False Then
                m_drAngebot3 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(dvOfferten.Find(g_intReifenID_ManuellesAngebot3))
            End If
        End If

        dvOfferten = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Escapes free-text fields for a table cell. WebUtility.HtmlEncode handles characters such as
    ''' &lt;, &gt; and &amp;, and the Replace calls then run on the encoded text. Replace compares
    ''' binary by default, so upper and lower case forms need separate calls. Callers pass
    ''' CType(..., String) of a DataRow value, which throws InvalidCastException for DBNull before
    ''' this function is reached.
    ''' </summary>
    Private Function UmlauteSuchenUndErsetzen(strText As String) As String
        strText = WebUtility.HtmlEncode(strText)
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
    ''' Builds the offers table from the slots: one label column plus one column per offer, up to
    ''' g_bytAnzahlAngeboteProKunde. It also computes the prices, so step order matters. The fields
    ''' are reset, unit prices copied, GetMontageKosten fills the sums, and only then are the Summe,
    ''' MwSt and Endbetrag rows written. Every slot up to the count must hold a row, and the columns
    ''' read must not be DBNull.
    ''' </summary>
    Private Function GetTabelleKundenangeboteAusForm() As String

        Dim strHtmlInhalt As String = ""

        ' Reset first so that a sum whose montage case does not match, or an offer not shown,
        ' holds 0 instead of a value from an earlier customer.
        m_dblEinzelbetragBetragNetto1 = 0.0   ' Werden hier für alle Angebote auf Null gesetzt
        m_dblEinzelbetragBetragNetto2 = 0.0   ' Werden hier für alle Angebote auf Null gesetzt
        m_dblEinzelbetragBetragNetto3 = 0.0   ' Werden hier für alle Angebote auf Null gesetzt
        m_dblSumme1 = 0.0                     ' Werden hier für alle Angebote auf Null gesetzt
        m_dblSumme2 = 0.0                     ' Werden hier für alle Angebote auf Null gesetzt
        m_dblSumme3 = 0.0                     ' Werden hier für alle Angebote auf Null gesetzt

        ' Hier wird die Tabellen-Datei erzeugt für die Angebotspositionen der Suche
        strHtmlInhalt &= "<table>" & vbCrLf
        strHtmlInhalt &= "<col>" & vbCrLf
        strHtmlInhalt &= "<col id=""spalte2"">" & vbCrLf
        strHtmlInhalt &= "<col id=""spalte3"">" & vbCrLf
        strHtmlInhalt &= "<col id=""spalte4"">" & vbCrLf
        strHtmlInhalt &= "   <tbody>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td></td>" & vbCrLf
        ' With one offer the heading reads "Ihr Angebot". Any other count, including 0, gives
        ' "Erstes Angebot", and the first offer column is always emitted.
        If g_bytAnzahlAngeboteProKunde = 1 Then
            strHtmlInhalt &= "           <td><b>Ihr Angebot</b></td>" & vbCrLf
        Else
            strHtmlInhalt &= "           <td><b>Erstes Angebot</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td><b>Zweites Angebot</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td><b>Drittes Angebot</b></td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Teilenummer</td>" & vbCrLf
        ' Slot 1 is read unconditionally, so m_drAngebot1 must hold a row even when the count is
        ' 0. Part numbers get plain HtmlEncode.
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drAngebot1.Item("Teilenummer"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drAngebot2.Item("Teilenummer"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drAngebot3.Item("Teilenummer"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Fabrikat</td>" & vbCrLf
        ' Free-text columns such as Fabrikat, Profil and Dimension go through
        ' UmlauteSuchenUndErsetzen. Teilenummer and SEAL go only through HtmlEncode.
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot1.Item("Fabrikat"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot2.Item("Fabrikat"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot3.Item("Fabrikat"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Profil</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot1.Item("Profil"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot2.Item("Profil"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot3.Item("Profil"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Dimension</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot1.Item("Dimension"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot2.Item("Dimension"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drAngebot3.Item("Dimension"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Seal</td>" & vbCrLf
        ' The SEAL column is read in capitals here. Column names in a DataTable match
        ' case-insensitively unless two columns differ only by case.
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drAngebot1.Item("SEAL"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drAngebot2.Item("SEAL"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drAngebot3.Item("SEAL"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Einzelpreise
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Einzelpreis</td>" & vbCrLf
        ' N2 shows two decimals with the group and decimal separators of the current thread
        ' culture. The stored unit price itself is not rounded.
        strHtmlInhalt &= "           <td>" & CType(m_drAngebot1.Item("Netto"), Double).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & CType(m_drAngebot2.Item("Netto"), Double).ToString("N2") & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & CType(m_drAngebot3.Item("Netto"), Double).ToString("N2") & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Reifenanzahl
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Anzahl</td>" & vbCrLf
        ' The first offer uses the customer's own count. Offers 2 and 3 use the count plus
        ' g_intAnzahlReifenPlusEins.
        strHtmlInhalt &= "           <td>" & g_intAnzahlReifenDesKunden.ToString & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins).ToString & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins).ToString & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Tabellenwerte zuweisen für die nachträgliche Berechnung
        m_dblEinzelbetragBetragNetto1 = CType(m_drAngebot1.Item("Netto"), Double)
        If g_bytAnzahlAngeboteProKunde > 1 Then
            m_dblEinzelbetragBetragNetto2 = CType(m_drAngebot2.Item("Netto"), Double)
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            m_dblEinzelbetragBetragNetto3 = CType(m_drAngebot3.Item("Netto"), Double)
        End If

        ' Tabelle GESAMT-Preis
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Gesamt</td>" & vbCrLf
        ' Gesamt
        strHtmlInhalt &= "           <td>" & Math.Round(m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden, 2, MidpointRounding.AwayFromZero).ToString("N2") & "</td>" & vbCrLf

        ' This total is only displayed. GetMontageKosten recomputes the product for the sum rather
        ' than reusing this rounded value.
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & Math.Round(m_dblEinzelbetragBetragNetto2 * (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins), 2, MidpointRounding.AwayFromZero).ToString("N2") & "</td>" & vbCrLf
        End If

        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & Math.Round(m_dblEinzelbetragBetragNetto3 * (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins), 2, MidpointRounding.AwayFromZero).ToString("N2") & "</td>" & vbCrLf
        End If
        ' The Montage row is appended right after this row by GetMontageKosten, which also sets
        ' m_dblSumme1 to m_dblSumme3.
        strHtmlInhalt &= "       </tr>" & vbCrLf
        ' ********** (Ende Tabelle) GESAMT-Preis
        ' Tabelle MONTAGE-Preis
        strHtmlInhalt &= GetMontageKosten()
        ' (Ende Tabelle) MONTAGE-Preis

        ' SUMMEN-Preis
        strHtmlInhalt &= "       <tr>" & vbCrLf
        ' The Summe row must follow GetMontageKosten. Placed earlier, it would show the zeros from
        ' the reset.
        strHtmlInhalt &= "           <td>Summe</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & m_dblSumme1.ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & m_dblSumme2.ToString("N2") & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & m_dblSumme3.ToString("N2") & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf
        ' (Ende Tabelle) SUMMEN-Preis

        '  MwSt.-Preis
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>MwSt.</td>" & vbCrLf
        ' VAT is the rounded net sum times g_dblMwStSatz, rounded again, so the rate is used as a
        ' fraction. Example with a rate of 0.19 and Summe 419.60: 79.724 rounds to 79.72.
        strHtmlInhalt &= "           <td>" & Math.Round(m_dblSumme1 * g_dblMwStSatz, 2, MidpointRounding.AwayFromZero).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & Math.Round(m_dblSumme2 * g_dblMwStSatz, 2, MidpointRounding.AwayFromZero).ToString("N2") & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & Math.Round(m_dblSumme3 * g_dblMwStSatz, 2, MidpointRounding.AwayFromZero).ToString("N2") & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf
        ' ********** (Ende Tabelle) MwSt.-Preis

        ' Endpreis
        strHtmlInhalt &= "           <tr>" & vbCrLf
        strHtmlInhalt &= "               <td><b>Endbetrag</b> (In EURO)</td>" & vbCrLf
        ' The final amount is computed from the sum and the unrounded VAT and rounded once,
        ' separately from the VAT row. With the example above, 419.60 + 79.724 = 499.324 gives
        ' 499.32.
        strHtmlInhalt &= "           <td><b>" & Math.Round(m_dblSumme1 + (m_dblSumme1 * g_dblMwStSatz), 2, MidpointRounding.AwayFromZero).ToString("N2") & "</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td><b>" & Math.Round(m_dblSumme2 + (m_dblSumme2 * g_dblMwStSatz), 2, MidpointRounding.AwayFromZero).ToString("N2") & "</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td><b>" & Math.Round(m_dblSumme3 + (m_dblSumme3 * g_dblMwStSatz), 2, MidpointRounding.AwayFromZero).ToString("N2") & "</b></td>" & vbCrLf
        End If
        strHtmlInhalt &= "           </tr>" & vbCrLf
        strHtmlInhalt &= "   </tbody>" & vbCrLf
        strHtmlInhalt &= "</table>" & vbCrLf

        Return strHtmlInhalt
    End Function

    ''' <summary>
    ''' Emits the Montage row and, as a side effect, sets m_dblSumme1 to m_dblSumme3 to the net tyre
    ''' total plus the montage cost for the relevant tyre count. It reads
    ''' m_dblEinzelbetragBetragNetto1 to 3, so it must run after GetTabelleKundenangeboteAusForm has
    ''' copied them. Counts without a matching case add no cell and leave the sum at 0.
    ''' </summary>
    Private Function GetMontageKosten() As String

        Dim strHtmlInhalt As String = ""

        ' Tabelle MONTAGE-Preis
        ' Dies betrifft nur die Reifen des Kunden, daher ist die MengenVariable gleich 
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Montage</td>" & vbCrLf
        ' Montage
        Select Case g_intAnzahlReifenDesKunden
            Case 1
                strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoEinenReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = (m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoEinenReifen
            Case 2
                strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = (m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoZweiReifen
            Case 3
                strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoDreiReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = (m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoDreiReifen
            Case 4
                strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                m_dblSumme1 = (m_dblEinzelbetragBetragNetto1 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoVierReifen
        End Select

        ' Es muss hier noch die Anzahl des Ersatzrades berücksichtigt werden: g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins
        ' Hier wird zwischen negativ (1) etc. und negativ(+ Ersatzrad) = (2) unterschieden

        If (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins) Mod 2 = 0 Then ' Hier sind die Reifen in Mengen zu zwei geteilt (0/2/4,6,8)

            ' For offers 2 and 3 the branch depends on whether the count including
            ' g_intAnzahlReifenPlusEins is even. Even totals of 2 or 4 pick the two- or four-tyre
            ' cost; other even totals such as 6 add no cell. Example: 3 tyres plus 1 gives 4, so
            ' offer 2 shows the four-tyre cost, and its sum is the unit price times 4 plus that
            ' cost.
            If g_bytAnzahlAngeboteProKunde > 1 Then
                Select Case g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins
                    Case 2
                        ' A total of 2 comes either from 1 customer tyre plus 1 or from 2 plus 0.
                        ' Both pick the two-tyre cost.
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = (m_dblEinzelbetragBetragNetto2 * (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoZweiReifen
                    Case 4
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = (m_dblEinzelbetragBetragNetto2 * (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoVierReifen
                End Select

            End If

            ' The third offer uses the same total and cases as the second, so both columns always
            ' show the same montage cost.
            If g_bytAnzahlAngeboteProKunde > 2 Then
                Select Case g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins
                    Case 2
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoZweiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = (m_dblEinzelbetragBetragNetto3 * (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoZweiReifen
                    Case 4
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoVierReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = (m_dblEinzelbetragBetragNetto3 * (g_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoVierReifen
                End Select
            End If
        Else ' Hier sind die Reifen in Mengen zu 1/3 geteilt (1/3/5,7,9)

            ' In the odd branch the case is chosen by g_intAnzahlReifenDesKunden alone, and the
            ' sum multiplies by that count without g_intAnzahlReifenPlusEins. Example: 4 tyres
            ' plus 1 gives 5, which lands here. Because 4 is not a case, offers 2 and 3 get no
            ' montage cell and keep a sum of 0.
            If g_bytAnzahlAngeboteProKunde > 1 Then
                Select Case g_intAnzahlReifenDesKunden
                    Case 1
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoEinenReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = (m_dblEinzelbetragBetragNetto2 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoEinenReifen
                    Case 3
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoDreiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme2 = (m_dblEinzelbetragBetragNetto2 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoDreiReifen
                End Select
            End If

            ' Same cases as for the second offer, applied to the third unit price and m_dblSumme3.
            If g_bytAnzahlAngeboteProKunde > 2 Then
                Select Case g_intAnzahlReifenDesKunden
                    Case 1
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoEinenReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = (m_dblEinzelbetragBetragNetto3 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoEinenReifen
                    Case 3
                        strHtmlInhalt &= "           <td>" & g_dblMontageKostenNettoDreiReifen.ToString("N2") & "</td>" & vbCrLf
                        m_dblSumme3 = (m_dblEinzelbetragBetragNetto3 * g_intAnzahlReifenDesKunden) + g_dblMontageKostenNettoDreiReifen
                End Select
            End If
        End If

        ' The row is closed whether or not a case matched, so it can have fewer cells than the
        ' heading row.
        strHtmlInhalt &= "       </tr>" & vbCrLf
        ' ********** (Ende Tabelle) MONTAGE-Preis

        ' Rundungen
        m_dblSumme1 = Math.Round(m_dblSumme1, 2, MidpointRounding.AwayFromZero)
        m_dblSumme2 = Math.Round(m_dblSumme2, 2, MidpointRounding.AwayFromZero)
        m_dblSumme3 = Math.Round(m_dblSumme3, 2, MidpointRounding.AwayFromZero)

        Return strHtmlInhalt

    End Function

    ''' <summary>
    ''' Builds the customer page: a single-column table filled from the columns Kennzeichen, Anrede,
    ''' Titel, Vorname, Name, Firma, Straße, PLZ, Ort, Mailadresse and Mangelbeschreibung of
    ''' m_drKundenDatenManuell. That row must be set before the call, which both public subs do. A
    ''' DBNull in any of these columns makes CType throw InvalidCastException.
    ''' </summary>
    Private Function ErstelleAngebotsVorschauKundeInHTML() As String
        Dim strHtmlInhalt As String = ""

        ' Hier wird die Tabellen-Datei erzeugt für die Eingangsdaten der Kunden
        strHtmlInhalt = "<!doctype html>" & vbCrLf
        strHtmlInhalt &= "<!DOCTYPE html Public "" "">" & vbCrLf
        strHtmlInhalt &= "<html>" & vbCrLf
        strHtmlInhalt &= "<head>" & vbCrLf
        strHtmlInhalt &= "<meta charset=''utf-8''>" & vbCrLf
        strHtmlInhalt &= "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbCrLf
        strHtmlInhalt &= "<meta http-equiv=''expires'' content=''0''>" & vbCrLf
        strHtmlInhalt &= "<meta name=''robots'' content=''nofollow''>" & vbCrLf
        strHtmlInhalt &= "<meta name=''author'' content=''(GalteBex Systeme)''>" & vbCrLf
        strHtmlInhalt &= "<style type=''text/css''>" & vbCrLf
        strHtmlInhalt &= "body           {background-color: #f0f0f0; font-size: 0.9em; padding: 0px; margin-top: 0.5em}" & vbCrLf
        ' This page uses the named colour Honeydew and left-aligned cells, unlike the
        ' right-aligned offer tables.
        strHtmlInhalt &= "table          {background-color: Honeydew; width: 100%;}" & vbCrLf
        strHtmlInhalt &= "table,th,td    {border: 1px solid #e0e0e0; border-collapse: collapse; font-family: 'Arial' , sans-serif; padding: 2px;}" & vbCrLf
        strHtmlInhalt &= "th,td          {padding-left: 5px; padding-right: 5px; text-align: left;}" & vbCrLf
        strHtmlInhalt &= "</style>" & vbCrLf
        strHtmlInhalt &= "</head>" & vbCrLf
        strHtmlInhalt &= "<body>" & vbCrLf
        strHtmlInhalt &= "<table>" & vbCrLf
        strHtmlInhalt &= "   <tbody>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        ' The Kennzeichen cell is shown in red and bold.
        strHtmlInhalt &= "           <td> <font color=""red"">amtl. Kennzeichen: <b>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Kennzeichen"), String)) & "</b></font></td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        ' Anrede and Titel share one cell, separated by a space. PLZ and Ort below are combined
        ' the same way.
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Anrede"), String)) & " " & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Titel"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Vorname"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Name"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Firma"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Straße"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("PLZ"), String)) & " " & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Ort"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Mailadresse"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Mangelbeschreibung"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "       </tr>" & vbCrLf
        strHtmlInhalt &= "   </tbody>" & vbCrLf
        strHtmlInhalt &= "</table>" & vbCrLf
        strHtmlInhalt &= "</body>" & vbCrLf
        strHtmlInhalt &= "</html>"

        Return strHtmlInhalt
    End Function

    ''' <summary>
    ''' Builds the offers page for the main window from columns of the customer row that carry
    ''' suffixes 1 to 3 per offer, such as Teilenummer1, Einzelpreis1 and Summe1. Nothing is
    ''' recomputed, so the module's price fields are not touched here. It needs
    ''' m_drKundenDatenManuell and g_bytAnzahlAngeboteProKunde, both set by
    ''' SetAngebotsVorschauHTML_FürHauptFenster just before the call.
    ''' </summary>
    Private Function ErstelleAngebotsVorschauTabelleImHauptfenster() As String
        Dim strHtmlInhalt As String = ""

        ' Als erstes soll der Datei-Kopf geschrieben werden
        strHtmlInhalt = "<!doctype html>" & vbCrLf
        strHtmlInhalt &= "<!DOCTYPE html PUBLIC "" "">" & vbCrLf
        strHtmlInhalt &= "<html>" & vbCrLf
        strHtmlInhalt &= "<head>" & vbCrLf
        strHtmlInhalt &= "<meta charset=''utf-8''>" & vbCrLf
        strHtmlInhalt &= "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbCrLf
        strHtmlInhalt &= "<meta http-equiv=''expires'' content=''0''>" & vbCrLf
        strHtmlInhalt &= "<meta name=''robots'' content=''nofollow''>" & vbCrLf
        strHtmlInhalt &= "<meta name=''author'' content=''(GalteBex Systeme)''>" & vbCrLf
        strHtmlInhalt &= "<style type=''text/css''>" & vbCrLf
        strHtmlInhalt &= "body           {background-color: #f0f0f0; font-size: 0.9em; padding: 0px; margin-top: 0.5em}" & vbCrLf
        strHtmlInhalt &= "table          {background-color: #FCFCFC; width: 100%;}" & vbCrLf
        strHtmlInhalt &= "table,th,td    {border: 1px solid #e0e0e0; border-collapse: collapse; font-family: 'Arial' , sans-serif; padding: 2px;}" & vbCrLf
        strHtmlInhalt &= "th,td          {padding-left: 20px; padding-right: 10px; text-align: right;}" & vbCrLf
        strHtmlInhalt &= "th,td          {padding-left: 20px; padding-right: 10px; text-align: right;}" & vbCrLf
        strHtmlInhalt &= "#spalte2                       {background: #dbffe2;}" & vbCrLf
        strHtmlInhalt &= "#spalte3                       {background: #c1fbcc;}" & vbCrLf
        strHtmlInhalt &= "#spalte4                       {background: #C5F9BD;}" & vbCrLf
        strHtmlInhalt &= "</style>" & vbCrLf
        strHtmlInhalt &= "</head>" & vbCrLf
        strHtmlInhalt &= "<body>" & vbCrLf

        strHtmlInhalt &= "<table>" & vbCrLf
        strHtmlInhalt &= "<col>" & vbCrLf
        strHtmlInhalt &= "<col id=""spalte2"">" & vbCrLf
        strHtmlInhalt &= "<col id=""spalte3"">" & vbCrLf
        strHtmlInhalt &= "<col id=""spalte4"">" & vbCrLf
        strHtmlInhalt &= "   <tbody>" & vbCrLf
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td></td>" & vbCrLf
        ' Same heading rule as in GetTabelleKundenangeboteAusForm. The suffixed columns must exist
        ' up to the count, because DataRow.Item throws ArgumentException for an unknown column
        ' name.
        If g_bytAnzahlAngeboteProKunde = 1 Then
            strHtmlInhalt &= "           <td><b>Ihr Angebot</b></td>" & vbCrLf
        Else
            strHtmlInhalt &= "           <td><b>Erstes Angebot</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td><b>Zweites Angebot</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td><b>Drittes Angebot</b></td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Teilenummer</td>" & vbCrLf
        ' Slot 1 columns are read whatever the count, so Teilenummer1 and the other 1-suffixed
        ' columns must be present and not DBNull.
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Teilenummer1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Teilenummer2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Teilenummer3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Fabrikat</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Fabrikat1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Fabrikat2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Fabrikat3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Profil</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Profil1"), String)) & "<br>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Profil2"), String)) & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Profil3"), String)) & "<br>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Dimension</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Dimension1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Dimension2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & UmlauteSuchenUndErsetzen(CType(m_drKundenDatenManuell.Item("Dimension3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        strHtmlInhalt &= "       <tr>" & vbCrLf
        ' This row has no fixed label: its first cell is the row's own Seal column, followed by
        ' Seal1 to Seal3.
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Seal"), String)) & "</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Seal1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Seal2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Seal3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Einzelpreise
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Einzelpreis</td>" & vbCrLf
        ' Einzelpreis is the only stored amount converted to Double and formatted with N2, so it
        ' shows two decimals whatever the column holds.
        strHtmlInhalt &= "           <td>" & CType(m_drKundenDatenManuell.Item("Einzelpreis1"), Double).ToString("N2") & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & CType(m_drKundenDatenManuell.Item("Einzelpreis2"), Double).ToString("N2") & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & CType(m_drKundenDatenManuell.Item("Einzelpreis3"), Double).ToString("N2") & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Reifenanzahl
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Anzahl</td>" & vbCrLf
        ' Anzahl, Gesamt, Montage, Summe, MwSt and Endbetrag are converted with CType to String
        ' and encoded. A numeric column therefore appears in the default string form of its value,
        ' not with N2 formatting.
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Anzahl1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Anzahl2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Anzahl3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Gesamtpreise
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Gesamt</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Gesamt1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Gesamt2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Gesamt3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Montage-Preis
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Montage</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Montage1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Montage2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Montage3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' SUMMEN-Preis
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>Summe</td>" & vbCrLf
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Summe1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Summe2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Summe3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' MwSt.-Preis
        strHtmlInhalt &= "       <tr>" & vbCrLf
        strHtmlInhalt &= "           <td>MwSt.</td>" & vbCrLf
        ' The VAT cells show the stored MwSt columns. No rate is applied here, unlike in
        ' GetTabelleKundenangeboteAusForm.
        strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("MwSt1"), String)) & "</td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("MwSt2"), String)) & "</td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("MwSt3"), String)) & "</td>" & vbCrLf
        End If
        strHtmlInhalt &= "       </tr>" & vbCrLf

        ' Endpreis
        strHtmlInhalt &= "       <tfoot>" & vbCrLf          ' Creating a TableFooter
        strHtmlInhalt &= "           <tr>" & vbCrLf
        strHtmlInhalt &= "               <td><b>Endbetrag</b> (in EURO)</td>" & vbCrLf
        ' The final amounts come from Endbetrag1 to Endbetrag3 and are shown in bold, as in the
        ' computed table.
        strHtmlInhalt &= "           <td><b>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Endbetrag1"), String)) & "</b></td>" & vbCrLf
        If g_bytAnzahlAngeboteProKunde > 1 Then
            strHtmlInhalt &= "           <td><b>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Endbetrag2"), String)) & "</b></td>" & vbCrLf
        End If
        If g_bytAnzahlAngeboteProKunde > 2 Then
            strHtmlInhalt &= "           <td><b>" & WebUtility.HtmlEncode(CType(m_drKundenDatenManuell.Item("Endbetrag3"), String)) & "</b></td>" & vbCrLf
        End If
        strHtmlInhalt &= "           </tr>" & vbCrLf
        strHtmlInhalt &= "       </tfoot>" & vbCrLf

        strHtmlInhalt &= "   </tbody>" & vbCrLf
        strHtmlInhalt &= "</table>" & vbCrLf
        strHtmlInhalt &= "</body>" & vbCrLf
        strHtmlInhalt &= "</html>"

        Return strHtmlInhalt
    End Function

End Module
