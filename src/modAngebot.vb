Imports System.Text.RegularExpressions

''' <summary>
''' Keeps the whole search state in module fields that every routine here shares.
''' GetReifenAngeboteFürSaison and GetReifenAngeboteFürGanzjahr therefore reset that state before
''' they search. Each entry point calls SetAngebot1 for the first offer, a SetAngebot2 routine for a
''' second supplier not yet offered, and a SetAngebot3 routine for the cheapest remaining supplier.
''' It then writes the chosen IDs into a global array. The seasonal entry point may also build the
''' priced offer table.
''' </summary>
Module modAngebot

    ''' <summary>
    ''' Sorted on "ID" so that Find can turn a tyre ID into a row position. Each entry point points
    ''' its Table at a different source table before any lookup, so a Find result only fits the
    ''' table that was assigned last.
    ''' </summary>
    Private m_dvFindeDatensatz As New DataView
    ''' <summary>
    ''' Rebuilt as a new DataView by GetReifenSucheFürAnzeigeSaison each time
    ''' GetSucheNachKundenReifen runs, and every SetAngebot1 call triggers that. SetAngebot1 takes
    ''' its view ByRef, so a call that passes this field loops over the freshly built view.
    ''' </summary>
    Private m_dvErgebnisReifenSuche_Saison As DataView
    ''' <summary>
    ''' Only its RowFilter is set in this module, through GetReifenSucheFavoritenSaison. The
    ''' seasonal search reads it as the pool for favourites and for the second and third offers.
    ''' </summary>
    Public g_dvErgebnisAusFilterFavoritenAus_Saison As DataView
    ''' <summary>
    ''' Same role as the seasonal result view, but built from g_dsReifenListe_Ganzjahr by
    ''' GetReifenSucheGanzjahr.
    ''' </summary>
    Private m_dvErgebnisReifenSuche_Ganzjahr As DataView
    Public g_dvErgebnisAusFilterFavoritenAus_Ganzjahr As DataView

    ''' <summary>
    ''' Scratch row that holds whichever offer was looked up last; several routines overwrite it in
    ''' turn.
    ''' </summary>
    Private m_drAngebot As DataRow
    Private m_intIndex As Integer
    ''' <summary>
    ''' Holds up to three offer IDs at indexes 0 to 2, in offer order. A value of 0 means no offer
    ''' in that position.
    ''' </summary>
    Public g_arrReifenIDSaison() As Integer 'enthält alle Reifen IDs der angefragten Reifen
    Public g_arrReifenIDGanzjahr() As Integer 'enthält alle Reifen IDs der angefragten Reifen
    Private m_strDimensionAusKundenReifenListe As String 'wird bei der Suche nach Dienstleister u. Lagerbestand benötigt
    Private m_strProfilAusKundenReifenListe As String
    Private m_strMarkeAusKundenReifenListe As String
    ''' <summary>
    ''' Concatenation of the lowercase, space-free column 1 text of every tyre offered so far.
    ''' Membership is tested with InStr, which is a substring test. For example, after "abc" and
    ''' "de" are added, the string is "abcde", and "cd" also counts as already offered.
    ''' </summary>
    Private m_strAngeboteneFabrikateAusReifenListe As String 'Anbieter die Reifen liefern können
    ''' <summary>
    ''' Character class removed before profiles are compared. For example, LCase after this replace
    ''' turns "Ab-12 x" into "ab12x".
    ''' </summary>
    Private m_strAlleSonderUndLeerzeichen As String = "[\-_/.,!?;:+ % ]" 'erkennen alle Sonderzeichen und Leerzeichen mittels Regex
    ''' <summary>
    ''' Load index of the customer's tyre, copied from cls_ReifenDesKunden by
    ''' GetSucheNachKundenReifen and compared in GetMatch_LD_und_SP.
    ''' </summary>
    Private m_intWertLastIndex As Integer
    ''' <summary>
    ''' Speed value of the customer's tyre. It is set and used the same way as m_intWertLastIndex.
    ''' </summary>
    Private m_intWertSpeedIndex As Integer
    Private m_bolReifenAngebotAnzeigen As Boolean
    ''' <summary>
    ''' Set to True at the start of every SetAngebot2 call. It is cleared when SetAngebot2 falls
    ''' back to a "Nein" row, or when the seasonal search picks a "Nein" row for the second offer.
    ''' SetAngebot3 runs its second, unrestricted price pass only while it is False.
    ''' </summary>
    Private m_bolServOff As Boolean
    ''' <summary>
    ''' Returns the ID of the first offer, or 0. It first rebuilds the search view through
    ''' GetSucheNachKundenReifen, which also sets the customer tyre count. With an even count, or a
    ''' manual offer, it tries in turn: the best profile match inside the allowed percentage range,
    ''' the first row with a positive ID, and a profile containment match. The last two run only
    ''' when brand preference is on; without it, the code takes the first positive row. With an odd
    ''' count it first tries rows with equal load and speed. Every hit appends its column 1 brand to
    ''' m_strAngeboteneFabrikateAusReifenListe.
    ''' </summary>
    Private Function SetAngebot1(ByRef dv As DataView, bolMarkeDesKunden As Boolean, bolGanzjahr As Boolean) As Integer
        'Sucht die Marke des Kundenreifens mit dem größten Profil Match
        GetSucheNachKundenReifen(bolMarkeDesKunden, False, bolGanzjahr)
        Dim intReifenID As Integer
        ' Normalised once per call. For example, "Ab-Cd 5" becomes "abcd5". It may be shortened
        ' further inside the loop below.
        Dim strProfilKundenReifen As String = LCase(Regex.Replace(m_strProfilAusKundenReifenListe, m_strAlleSonderUndLeerzeichen, "")) 'sonderzeichen u. leerzeichen, groß und kleinschreibung eliminieren
        ' The Or evaluates both sides. Counts of 2 and 4 and manual offers take this branch;
        ' counts of 1 and 3 take the Else branch, which looks for equal load and speed.
        If g_intAnzahlReifenDesKunden Mod 2 = 0 Or g_bolManuellesAngebotErstellen Then
            'wenn AnzahlRD gerade, dann nur den nächsten Reifen des Kunden vergleichen
            If bolMarkeDesKunden Then '---------------------------------------------------------------- 1. Versuch gleiches Fabrikat, gleicher Index, gleiche Geschwindigkeit
                'erst mit ID des Fabrikates des Kundenreifens ein Angebot suchen. Wenn nicht gefunden Markenunabhängig
                Dim bytProzentSatzParameter As Byte = 0
                Dim strMarke As String = ""
                ' Lower bound of the accepted match range, checked by the loop that counts down
                ' from 100.
                Dim intProzentVergleichProfil As Integer = g_bytProzentVergleichProfilMax 'Mindestprozentsatz zweier Strings die ähnlich sein sollen
                For Each drv As DataRowView In dv '----------------------------------------------------- HÖCHSTE ZUTREFFENDE MARKE ERMITTELN
                    Dim dr As DataRow = drv.Row
                    'jeden Reifen der dv mit dem Kundenreifen vergleichen
                    Dim strProfilDerListe As String = LCase(Regex.Replace(dr.Item(2).ToString, m_strAlleSonderUndLeerzeichen, "")) 'sonderzeichen u. leerzeichen, groß und kleinschreibung eliminieren
                    ' The OE suffix trim only applies when the raw match is above 70 and one of
                    ' the two profiles ends in one of the three suffixes. strProfilKundenReifen is
                    ' shortened in place, so every later row is compared with the trimmed customer
                    ' profile.
                    If CByte(GetStringMatchInProzent(strProfilDerListe, strProfilKundenReifen)) > 70 Then
                        'profilnamen von AO, MO oder K1 reifen bereinigen, wenn mind. einer der gefundenen Profile auf o.g. zeichen endet
                        If StringEndetMitBestimmtenZeichen(strProfilDerListe, {"AO", "MO", "K1"}) Or StringEndetMitBestimmtenZeichen(strProfilKundenReifen, {"AO", "MO", "K1"}) Then
                            If StringEndetMitBestimmtenZeichen(strProfilDerListe, {"AO", "MO", "K1"}) Then
                                strProfilDerListe = strProfilDerListe.Remove(strProfilDerListe.Length - 2) '(entfernt die letzten silben des strings um profile der OE Reifen neutral zu betrachten)
                            End If
                            If StringEndetMitBestimmtenZeichen(strProfilKundenReifen, {"AO", "MO", "K1"}) Then
                                strProfilKundenReifen = strProfilKundenReifen.Remove(strProfilKundenReifen.Length - 2) '(entfernt die letzten silben des strings um profile der OE Reifen neutral zu betrachten)
                            End If
                        End If
                    End If
                    'Bevorzugung von Fabrikaten mit dem größten Prozentsatz des Profil Match
                    If bytProzentSatzParameter < CByte(GetStringMatchInProzent(strProfilDerListe, strProfilKundenReifen)) Then
                        bytProzentSatzParameter = CByte(GetStringMatchInProzent(strProfilDerListe, strProfilKundenReifen))
                        strMarke = LCase(Replace(dr.Item(1).ToString, " ", ""))
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    End If
                Next


                ' Returns only when the best score lies between the threshold and 100. For
                ' example, with a threshold of 80, a best score of 85 returns that tyre, while a
                ' score of 75 falls through to the next attempt.
                For i As Integer = 100 To intProzentVergleichProfil Step -1
                    'prüfen, ob der höchste Prozentwert des Profil Match im zulässigen Bereich liegt
                    If bytProzentSatzParameter = i Then
                        m_strAngeboteneFabrikateAusReifenListe += strMarke
                        Return intReifenID
                    End If
                Next
                '--------------------------------------------------------------------------------- 2. Versuch gleiches Fabrikat
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    If intReifenID > 0 Then
                        m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(dr.Item(1).ToString, " ", "")) 'dem String alle Anbieter, deren Reifen wir anbieten, zuweisen
                        Return intReifenID
                    End If
                Next
                '--------------------------------------------------------------------------------- 3. Versuch gleiches Profil
                ' Achtung !!! Kunden haben oft einen alten Satz Reifen drauf.anbieter änderte in der Zwischenzeit aber die Namensstruktur oder die Profil Bezeichnung
                'Durch diese zusätzliche prüfung könnte man also mit dem gleichen Profilnamen eine änderung des verbauten Reifens verkleinern.
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    Dim strprofilListe As String = LCase(Regex.Replace(dr.Item(2).ToString, m_strAlleSonderUndLeerzeichen, ""))
                    'Es wird geprüft ob der Profil Name des Kundenreifens von einem im Katalog stehenden Profil Namens im Katalog Eintrag enthalten ist sowie umgekehrt
                    If (strprofilListe <> "" AndAlso strProfilKundenReifen.Contains(strprofilListe)) Or _
                        (strProfilKundenReifen <> "" AndAlso strprofilListe.Contains(strProfilKundenReifen)) Then
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        If intReifenID > 0 Then
                            m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(dr.Item(1).ToString, " ", ""))
                            Exit For
                        End If
                    End If
                Next
            End If

            ' This is the only selection step when brand preference is off, and the last fallback
            ' when it is on. It takes the first row of the view whose ID is positive.
            If intReifenID = 0 Then
                'wenn noch immer kein Angebot bereit steht, den ersten verfügbaren Reifen nehmen
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    If intReifenID > 0 Then
                        m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(dr.Item(1).ToString, " ", ""))
                        Exit For
                    End If
                Next
            End If
        Else
            '------------------------------------------------------------------------------------------------------- nächsten Reifen gleichen LastIndex und gleicher Speedkennung suchen
            For Each drv As DataRowView In dv
                Dim dr As DataRow = drv.Row
                ' Column 5 is compared as the load index and column 6 as the speed value. Rows
                ' with any difference are skipped.
                If GetMatch_LD_und_SP(dr.Item(5), dr.Item(6)) Then
                    'ld jeder dr der dv mit LD der KDs vergleichen
                    'sp des KD mit sp der dr vergleichen
                    Dim strProfilDerListe As String = LCase(Regex.Replace(dr.Item(2).ToString, m_strAlleSonderUndLeerzeichen, "")) 'sonderzeichen u. leerzeichen, groß und kleinschreibung eliminieren
                    ' An exact match of the normalised profiles is checked before the looser
                    ' containment test.
                    If strProfilKundenReifen = strProfilDerListe Then
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    End If
                    If intReifenID = 0 Then
                        If (strProfilDerListe <> "" AndAlso strProfilKundenReifen.Contains(strProfilDerListe)) Or (strProfilKundenReifen <> "" AndAlso strProfilDerListe.Contains(strProfilKundenReifen)) Then
                            intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        End If
                    End If
                    If intReifenID > 0 Then
                        m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(dr.Item(1).ToString, " ", ""))
                        Return intReifenID
                    End If
                    'Anzahl Reifen des Kunden muss erhöht werden 
                    g_bolAnzahlReifenDesKundenPlusEins = True
                    intReifenID = SetAngebot1(dv, True, bolGanzjahr)
                    Return intReifenID
                End If
            Next
            'wenn oben kein Angebot gefunden wurde, muss die Anzahl der Reifen des Kunden erhöht werden
            If intReifenID = 0 Then
                g_bolAnzahlReifenDesKundenPlusEins = True
                intReifenID = SetAngebot1(dv, True, bolGanzjahr)
            End If
        End If
        Return intReifenID
    End Function
    ''' <summary>
    ''' Chooses a second offer from a supplier not yet in the brand list. When g_bolOTLGVorhanden is
    ''' set, it records the first unused-brand row whose column 11 reads "Ja" and the first whose
    ''' column 11 reads "Nein". strSerfOff "Ja" selects the "Nein" row, and any other value selects
    ''' the "Ja" row. If the choice is 0, it falls back to the "Nein" row and clears m_bolServOff.
    ''' For example, with unused rows A ("Ja", 5) and B ("Nein", 7): "Ja" returns 7, and "Nein"
    ''' returns 5.
    ''' </summary>
    Private Function SetAngebot2(ByRef dv As DataView, bolMarkeDesKunden As Boolean, Optional strSerfOff As String = "Nein") As Integer
        'suche eine weitere Marke für den Kunden
        Dim intReifenID As Integer
        Dim intReifenID_OhneAngebotKunde As Integer = 0
        Dim intReifenID_MitAngebotKunde As Integer = 0
        Dim strReifenFabrikat_MitAngebotKunde As String = ""
        Dim strReifenFabrikat_OhneAngebotKunde As String = ""
        Dim strReifenFabrikat As String = ""
        ' Starts every call in the restricted state, so SetAngebot3 keeps its second pass off
        ' unless the fallback below clears this flag.
        m_bolServOff = True
        If g_bolOTLGVorhanden Then
            For Each drv As DataRowView In dv
                Dim dr As DataRow = drv.Row
                ' The first loop keeps only the first "Ja" row among brands not yet offered; the
                ' second loop does the same for "Nein".
                If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                    'es wird in m_strAngeboteneFabrikateAusReifenListe nach andere vorhandene Anbieter geschaut
                    If dr.Item(11).ToString = "Ja" Then
                        'Für den Kunden vorhandene Angebote werden abgefragt
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        intReifenID_MitAngebotKunde = Convert.ToInt32(dr.Item(0).ToString)
                        strReifenFabrikat_MitAngebotKunde = dr.Item(1).ToString
                        Exit For
                    End If
                End If
            Next
            For Each drv As DataRowView In dv
                Dim dr As DataRow = drv.Row
                If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                    If dr.Item(11).ToString = "Nein" Then
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        intReifenID_OhneAngebotKunde = Convert.ToInt32(dr.Item(0).ToString)
                        strReifenFabrikat_OhneAngebotKunde = dr.Item(1).ToString
                        Exit For
                    End If
                End If
            Next

            If strSerfOff = "Ja" Then
                intReifenID = intReifenID_OhneAngebotKunde
                strReifenFabrikat = strReifenFabrikat_OhneAngebotKunde
            Else
                intReifenID = intReifenID_MitAngebotKunde
                strReifenFabrikat = strReifenFabrikat_MitAngebotKunde
            End If

            ' The "Nein" row is the fallback. If it is chosen here, m_bolServOff is cleared, which
            ' lets SetAngebot3 widen its price comparison.
            If intReifenID = 0 Then
                intReifenID = intReifenID_OhneAngebotKunde
                strReifenFabrikat = strReifenFabrikat_OhneAngebotKunde
                m_bolServOff = False
            End If
            ' Only a real hit extends the brand list. A result of 0 leaves the list unchanged for
            ' SetAngebot3.
            If intReifenID > 0 Then
                'den ausgewählten Hersteller zu vorhandenen Marken denen Reifen angeboten werden können hinzufügen
                m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(strReifenFabrikat, " ", ""))
            End If
        Else
            'kein OTLG vorhanden
            For Each drv As DataRowView In dv
                Dim dr As DataRow = drv.Row
                If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                    'es wird in m_strAngeboteneFabrikateAusReifenListe nach andere vorhandene Anbieter geschaut
                    intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    If intReifenID > 0 Then
                        m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(dr.Item(1).ToString, " ", ""))
                    End If
                    Return intReifenID
                End If
            Next
        End If
        Return intReifenID
    End Function
    ''' <summary>
    ''' Returns the cheapest tyre, priced by column 8, whose brand is not yet offered. It does not
    ''' add that brand to the list. When both earlier ServOff values are "Nein", only column 11 "Ja"
    ''' rows compete; any other combination lets all unused rows compete. A second pass over all
    ''' unused rows runs when m_bolServOff is False, and it keeps the running minimum.
    ''' </summary>
    Private Function SetAngebot3(ByRef dv As DataView, bolMarkeDesKunden As Boolean, strSerfOffAngebot_1 As String, strSerfOffAngebot_2 As String) As Integer
        'Suche nach günstigem Reifen unter den noch nicht angebotenen Anbietern
        Dim intReifenID As Integer
        ' Starting ceiling: a row priced at 10000 or more can never be chosen. For example, prices
        ' of 89.5 and 72 give the 72 row.
        Dim dblKleinsterPreis As Double = 10000
        If g_bolOTLGVorhanden Then
            '1.Versuch ServOff summarisch betrachten 
            If strSerfOffAngebot_1 = "Nein" And strSerfOffAngebot_2 = "Nein" Then
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                        'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
                        'Nur Vorhandene Aufträge für den Kunden die auch keiner ausgeschlossen ist werden in den Preisvergleich aufgenommen
                        If dr.Item(11).ToString = "Ja" Then
                            ' The strict comparison keeps the earlier row in view order when two
                            ' prices are equal.
                            If dblKleinsterPreis > Convert.ToDouble(dr.Item(8).ToString) Then
                                dblKleinsterPreis = Convert.ToDouble(dr.Item(8).ToString)
                                intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                            End If
                        End If
                    End If
                Next
            ElseIf strSerfOffAngebot_1 = "Ja" And strSerfOffAngebot_2 = "Nein" Then
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                        'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
                        If dblKleinsterPreis > Convert.ToDouble(dr.Item(8).ToString) Then
                            dblKleinsterPreis = Convert.ToDouble(dr.Item(8).ToString)
                            intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        End If
                    End If
                Next
            Else
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
                    If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                        If dblKleinsterPreis > Convert.ToDouble(dr.Item(8).ToString) Then
                            dblKleinsterPreis = Convert.ToDouble(dr.Item(8).ToString)
                            intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        End If
                    End If
                Next
            End If
            '2. Versuch alle übrigen Reifen in den Preisvergleich aufnehmen
            If Not m_bolServOff Then
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = drv.Row
                    If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                        'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
                        If dblKleinsterPreis > Convert.ToDouble(dr.Item(8).ToString) Then
                            dblKleinsterPreis = Convert.ToDouble(dr.Item(8).ToString)
                            intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                        End If
                    End If
                Next
            End If
        Else
            ' Without OTLG data, a plain minimum over column 8 among unused brands.
            For Each drv As DataRowView In dv
                Dim dr As DataRow = drv.Row
                If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                    'es wird in m_strAngeboteneFabrikateAusReifenListe nach andere vorhandene Anbieter geschaut
                    'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
                    If dblKleinsterPreis > Convert.ToDouble(dr.Item(8).ToString) Then
                        dblKleinsterPreis = Convert.ToDouble(dr.Item(8).ToString)
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    End If
                End If
            Next
        End If


        Return intReifenID
    End Function
    ''' <summary>
    ''' Returns the first row, in view order, whose brand is not yet offered, and adds that brand
    ''' only when the ID is positive.
    ''' </summary>
    Private Function SetAngebot2_Ganzjahr(ByRef dv As DataView, bolMarkeDesKunden As Boolean) As Integer
        'den ersten Reifen eines noch nicht angebotenen Anbieters wählen
        Dim intReifenID As Integer
        For Each drv As DataRowView In dv
            Dim dr As DataRow = drv.Row
            If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                'wenn der anbieter des reifens nicht schon als Reifen Anbieter aufgeführt ist
                intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                If intReifenID > 0 Then
                    'dem string anbieter hinzufügen
                    m_strAngeboteneFabrikateAusReifenListe += LCase(Replace(dr.Item(1).ToString, " ", ""))
                End If
                Return intReifenID 'suchen beenden da gefunden
            End If
        Next

        Return intReifenID
    End Function
    ''' <summary>
    ''' Seasonless counterpart of SetAngebot3. It reads column 17 for the "Ja" test and column 14
    ''' for the price. It also starts below 10000 and keeps the first row on equal prices.
    ''' </summary>
    Private Function SetAngebot3_Ganzjahr(ByRef dv As DataView, bolMarkeDesKunden As Boolean) As Integer
        'Suche nach günstigem Reifen unter den noch nicht angebotenen Anbietern
        Dim intReifenID As Integer
        Dim dblKleinsterPreis As Double = 10000

        For Each drv As DataRowView In dv
            Dim dr As DataRow = drv.Row
            If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                'es wird in m_strAngeboteneFabrikateAusReifenListe nach andere vorhandene Anbieter geschaut
                'Nur Vorhandene Aufträge für den Kunden die auch keiner ausgeschlossen ist werden in den Preisvergleich aufgenommen
                If dr.Item(17).ToString = "Ja" Then
                    If dblKleinsterPreis > Convert.ToDouble(dr.Item(14).ToString) Then
                        dblKleinsterPreis = Convert.ToDouble(dr.Item(14).ToString)
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    End If
                End If
            End If
        Next
        'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
        If intReifenID = 0 Then
            For Each drv As DataRowView In dv
                Dim dr As DataRow = drv.Row
                If InStr(m_strAngeboteneFabrikateAusReifenListe, LCase(Replace(dr.Item(1).ToString, " ", ""))) = 0 Then
                    'es wird in m_strAngeboteneFabrikateAusReifenListe nach andere vorhandene Anbieter geschaut
                    'vorhandene Lieferanten werden vor aufnahme in den Preisvergleich gesiebt
                    If dblKleinsterPreis > Convert.ToDouble(dr.Item(14).ToString) Then
                        dblKleinsterPreis = Convert.ToDouble(dr.Item(14).ToString)
                        intReifenID = Convert.ToInt32(dr.Item(0).ToString)
                    End If
                End If
            Next
        End If

        Return intReifenID
    End Function
    ''' <summary>
    ''' Fills g_arrReifenIDGanzjahr with up to three offer IDs for seasonless tyres. The state
    ''' resets here must come before the first SetAngebot1 call, because that call reads the count
    ''' and appends brands.
    ''' </summary>
    Public Sub GetReifenAngeboteFürGanzjahr(bolReifenAngebotAnzeigen As Boolean)
        '    ---------------------------------------------------------------------------------------------Start---------------------------------------------------------------------------
        '    teilt g_arrReifenIDGanzjahr die Integer Werte der gefundenen Reifen zu
        '   --------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim intA_Angebot_1 As Integer
        Dim intA_Angebot_2 As Integer
        Dim intA_Angebot_3 As Integer
        ' Shrinks the array to one element. Preserve keeps element 0 and drops elements 1 and 2
        ' from an earlier run.
        ReDim Preserve g_arrReifenIDGanzjahr(0)
        m_bolReifenAngebotAnzeigen = bolReifenAngebotAnzeigen
        m_strAngeboteneFabrikateAusReifenListe = ""
        g_bolAnzahlReifenDesKundenPlusEins = False
        g_intAnzahlReifenDesKunden = 0
        ' If validation fails, the result is a single 0 and no search is made.
        If getDaten_Validierung(g_intID_Kundenreifen) = False Then
            g_arrReifenIDGanzjahr(0) = 0
            Exit Sub
        End If
        ' ID lookups in this run refer to the seasonless tyre list.
        m_dvFindeDatensatz.Table = g_dsReifenListe_Ganzjahr.Tables(0)
        m_dvFindeDatensatz.Sort = "ID"

        ' The field is passed ByRef, so SetAngebot1 loops over the view that its own call to
        ' GetSucheNachKundenReifen has just built with the brand filter.
        intA_Angebot_1 = SetAngebot1(m_dvErgebnisReifenSuche_Ganzjahr, True, True)

        'Suche mit der Zeilenzahl des Kundenreifens               
        If intA_Angebot_1 = 0 Then
            ' The favourites view is searched without brand preference, while the search view is
            ' rebuilt without the brand filter.
            intA_Angebot_1 = SetAngebot1(g_dvErgebnisAusFilterFavoritenAus_Ganzjahr, False, True)
        End If
        ' When even the favourites gave nothing, the broad search view supplies the first offer
        ' and also immediately supplies the second and third.
        If intA_Angebot_1 = 0 Then
            intA_Angebot_1 = SetAngebot1(m_dvErgebnisReifenSuche_Ganzjahr, False, True)
            intA_Angebot_2 = SetAngebot2_Ganzjahr(m_dvErgebnisReifenSuche_Ganzjahr, False)

            intA_Angebot_3 = SetAngebot3_Ganzjahr(m_dvErgebnisReifenSuche_Ganzjahr, False)
        End If
        ' If the last search view is empty, the offer dataset is cleared and only a 0 is
        ' published.
        If m_dvErgebnisReifenSuche_Ganzjahr.Count = 0 Then
            g_arrReifenIDGanzjahr(0) = 0
            g_dsKundenReifenAngebot.Clear()
            Exit Sub
        End If
        If intA_Angebot_2 = 0 Then
            intA_Angebot_2 = SetAngebot2_Ganzjahr(g_dvErgebnisAusFilterFavoritenAus_Ganzjahr, False)
        End If


        'Wenn nur ein Angebot vorhanden ist versucht man ein zweites nur dem Profil entsprechend zu finden
        If intA_Angebot_2 = 0 Then
            intA_Angebot_2 = SetAngebot2_Ganzjahr(m_dvErgebnisReifenSuche_Ganzjahr, False)
        End If

        'Suche nach einer dritten Reifen Marke
        If intA_Angebot_2 > 0 Then
            intA_Angebot_3 = SetAngebot3_Ganzjahr(g_dvErgebnisAusFilterFavoritenAus_Ganzjahr, False)
        End If
        If intA_Angebot_3 = 0 Then
            If intA_Angebot_2 > 0 Then
                intA_Angebot_3 = SetAngebot3_Ganzjahr(m_dvErgebnisReifenSuche_Ganzjahr, False)
            End If
        End If

        ' g_bytAnzahlAngeboteProKunde ends up as the number of the highest offer position that was
        ' filled.
        If intA_Angebot_1 > 0 Then
            g_arrReifenIDGanzjahr(0) = intA_Angebot_1
            g_bytAnzahlAngeboteProKunde = 1
        End If
        If intA_Angebot_2 > 0 Then
            ReDim Preserve g_arrReifenIDGanzjahr(1)
            g_arrReifenIDGanzjahr(1) = intA_Angebot_2
            g_bytAnzahlAngeboteProKunde = 2
        End If
        If intA_Angebot_3 > 0 Then
            ReDim Preserve g_arrReifenIDGanzjahr(2)
            g_arrReifenIDGanzjahr(2) = intA_Angebot_3
            g_bytAnzahlAngeboteProKunde = 3
        End If
        ' Swaps positions 1 and 2 when the price in the "Netto" column of position 1 is lower than
        ' that of position 2. For example, 80 and 95 become 95 and 80. Equal prices keep their
        ' order.
        If intA_Angebot_2 > 0 And intA_Angebot_3 > 0 Then
            Dim intStelle As Integer
            Dim sngTmp As Single
            intStelle = m_dvFindeDatensatz.Find(g_arrReifenIDGanzjahr(1))
            m_drAngebot = g_dsReifenListe_Ganzjahr.Tables(0).Rows(intStelle)
            sngTmp = m_drAngebot.Item("Netto")

            Dim k As Integer
            Dim intTmpNetto As Single
            k = m_dvFindeDatensatz.Find(g_arrReifenIDGanzjahr(2))
            m_drAngebot = g_dsReifenListe_Ganzjahr.Tables(0).Rows(k)
            intTmpNetto = m_drAngebot.Item("Netto")

            Dim intNocheinTmp As Integer
            Dim intNochEinTmp2 As Integer
            If sngTmp < intTmpNetto Then 'wenn intTmp Kleiner als intTmpNetto ist
                intNocheinTmp = g_arrReifenIDGanzjahr(2)
                intNochEinTmp2 = g_arrReifenIDGanzjahr(1)
            End If
            If intNocheinTmp > 0 Then
                g_arrReifenIDGanzjahr(1) = intNocheinTmp
            End If

            If intNochEinTmp2 > 0 Then
                g_arrReifenIDGanzjahr(2) = intNochEinTmp2
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills g_arrReifenIDSaison with up to three seasonal offer IDs, each possibly replaced by the
    ''' cheapest tyre sharing its Link value. It then resets the plus-one flag and, if asked, builds
    ''' the priced offer table.
    ''' </summary>
    Public Sub GetReifenAngeboteFürSaison(bolReifenAngebotAnzeigen As Boolean)
        '    ----------------------------------------------------------------------------------------------------------------
        '    teilt g_arrReifenIDSaison die Integer Werte der gefundenen Reifen zu 
        '    (g_arrReifenIDSaison wird dimensioniert)
        '    ----------------------------------------------------------------------------------------------------------------
        Dim intA_Angebot_1 As Integer
        Dim intA_Angebot_2 As Integer
        Dim intA_Angebot_3 As Integer
        Dim bolServOff As Boolean = False
        ' Same one-element shrink as in the seasonless search. Element 0 is kept, and older
        ' entries 1 and 2 are dropped.
        ReDim Preserve g_arrReifenIDSaison(0)
        m_bolReifenAngebotAnzeigen = bolReifenAngebotAnzeigen
        m_strAngeboteneFabrikateAusReifenListe = ""
        g_bolAnzahlReifenDesKundenPlusEins = False
        If Not g_bolStückzahlReifenÄndern Then g_intAnzahlReifenDesKunden = 0
        If getDaten_Validierung(g_intID_Kundenreifen) = False Then
            g_arrReifenIDSaison(0) = 0
            Exit Sub
        End If
        ' Find positions for this run come from the display table sorted by ID.
        m_dvFindeDatensatz.Table = g_dsReifenAnzeige.Tables(0)
        m_dvFindeDatensatz.Sort = "ID"

        'Die Angebote werden in Abhängigkeit des Bevorratungsparameters ermittelt
        If g_bolBevorratungBevorzugt Then
            intA_Angebot_1 = SetAngebot1(g_dvErgebnisAusFilterFavoritenAus_Saison, False, False)

            If intA_Angebot_1 > 0 Then
                m_drAngebot = g_dsReifenListe_Saison.Tables(0).Rows(m_dvFindeDatensatz.Find(intA_Angebot_1))

                If m_drAngebot.Item("ServOff").ToString = "Bevor." Then
                    bolServOff = True
                End If
            End If
        Else
            intA_Angebot_1 = SetAngebot1(m_dvErgebnisReifenSuche_Saison, True, False)
        End If
        ' Unless the stock-preferred pick was marked "Bevor.", the first offer is searched again
        ' and overwrites any earlier value. Each SetAngebot1 hit appends its brand again, so all
        ' those brands count as already offered later on.
        If bolServOff = False Then
            'Suche mit der Zeilenzahl des Kundenreifens
            intA_Angebot_1 = SetAngebot1(m_dvErgebnisReifenSuche_Saison, True, False)


            ' The fallback chain runs in this order: brand-filtered search again, then favourites
            ' without a brand, then the broad view without a brand.
            If intA_Angebot_1 = 0 Then
                intA_Angebot_1 = SetAngebot1(m_dvErgebnisReifenSuche_Saison, True, False)
            End If
            If intA_Angebot_1 = 0 Then
                intA_Angebot_1 = SetAngebot1(g_dvErgebnisAusFilterFavoritenAus_Saison, False, False)
            End If
            If intA_Angebot_1 = 0 Then
                intA_Angebot_1 = SetAngebot1(m_dvErgebnisReifenSuche_Saison, False, False)
                'bestes angebot ohne Angabe der Marke
            End If


            ' An empty search view clears the offer dataset and leaves a single 0.
            If m_dvErgebnisReifenSuche_Saison.Count = 0 Then
                g_arrReifenIDSaison(0) = 0
                g_dsKundenReifenAngebot.Clear()
                Exit Sub
            End If
            ' The ServOff value of the first offer steers which supplier SetAngebot2 prefers.
            m_drAngebot = g_dsReifenListe_Saison.Tables(0).Rows(m_dvFindeDatensatz.Find(intA_Angebot_1))
            Dim strSerfOff As String = m_drAngebot.Item("ServOff")

            'wenn zum Reifen weitere Reifen mit gleichem Link vorhanden sind, den günstigsten davon wählen
            If m_drAngebot.Item("Link").ToString <> "" Then

                ' The RowFilter stays on g_dvAlleReifenDerSaison after this call, and the second
                ' offer's grouping overwrites it.
                g_dvAlleReifenDerSaison.RowFilter = "Link LIKE'" & m_drAngebot.Item("Link").ToString & "'"
                If g_dvAlleReifenDerSaison.Count > 1 Then
                    'Hier soll der günstigste des Angebotes ermittelt werden
                    Dim tupItem As (Integer, String) = SetGünstigesReifenAngebot(g_dvAlleReifenDerSaison, intA_Angebot_1, m_drAngebot.Item("Link").ToString, 1)

                    intA_Angebot_1 = tupItem.Item1
                    strSerfOff = tupItem.Item2

                End If
            End If
            ' If the ServOff-driven choice finds nothing, a retry with "Nein" asks SetAngebot2 to
            ' prefer a "Ja" row instead.
            intA_Angebot_2 = SetAngebot2(g_dvErgebnisAusFilterFavoritenAus_Saison, False, strSerfOff)
            If intA_Angebot_2 = 0 Then
                intA_Angebot_2 = SetAngebot2(g_dvErgebnisAusFilterFavoritenAus_Saison, False, "Nein")
            End If

            If intA_Angebot_2 > 0 Then
                m_drAngebot = g_dsReifenListe_Saison.Tables(0).Rows(m_dvFindeDatensatz.Find(intA_Angebot_2))

                ' ServOff of the second offer. Together with strSerfOff, it selects which rows
                ' SetAngebot3 allows into the price comparison.
                Dim strSerfOff1 As String = m_drAngebot.Item("ServOff")


                'wenn zum zweiten Reifen weitere Reifen mit gleichem Link vorhanden sind, den günstigsten davon wählen
                If CStr(m_drAngebot.Item("Link")) <> "" Then

                    g_dvAlleReifenDerSaison.RowFilter = "Link LIKE'" & m_drAngebot.Item("Link").ToString & "'"


                    If g_dvAlleReifenDerSaison.Count > 1 Then
                        Dim tupItem As (Integer, String) = SetGünstigesReifenAngebot(g_dvAlleReifenDerSaison, intA_Angebot_2, m_drAngebot.Item("Link").ToString, 2)


                        intA_Angebot_2 = tupItem.Item1
                        strSerfOff1 = tupItem.Item2

                        ' A "Nein" group pick clears m_bolServOff, which lets SetAngebot3 run its
                        ' unrestricted second pass.
                        If strSerfOff1 = "Nein" Then
                            m_bolServOff = False
                        End If

                    End If
                End If

                intA_Angebot_3 = SetAngebot3(g_dvErgebnisAusFilterFavoritenAus_Saison, False, strSerfOff, strSerfOff1)
            End If
        End If '-----------------------------------------Ende Bevorratung

        If intA_Angebot_1 > 0 Then
            g_arrReifenIDSaison(0) = intA_Angebot_1
            g_bytAnzahlAngeboteProKunde = 1

        End If
        If intA_Angebot_2 > 0 Then
            ReDim Preserve g_arrReifenIDSaison(1)
            g_arrReifenIDSaison(1) = intA_Angebot_2
            g_bytAnzahlAngeboteProKunde = 2
        End If
        If intA_Angebot_3 > 0 Then
            ReDim Preserve g_arrReifenIDSaison(2)
            g_arrReifenIDSaison(2) = intA_Angebot_3
            g_bytAnzahlAngeboteProKunde = 3
        End If


        ' Same price-based swap of positions 1 and 2 as in the seasonless search, using "Netto"
        ' from the display table.
        If intA_Angebot_2 > 0 And intA_Angebot_3 > 0 Then
            Dim I As Integer
            Dim sngTmp As Single
            I = m_dvFindeDatensatz.Find(g_arrReifenIDSaison(1))
            m_drAngebot = g_dsReifenAnzeige.Tables(0).Rows(I)
            sngTmp = m_drAngebot.Item("Netto")

            Dim k As Integer
            Dim intTmpNetto As Single
            k = m_dvFindeDatensatz.Find(g_arrReifenIDSaison(2))
            m_drAngebot = g_dsReifenAnzeige.Tables(0).Rows(k)
            intTmpNetto = m_drAngebot.Item("Netto")

            Dim intNocheinTmp As Integer
            Dim intNochEinTmp2 As Integer
            If sngTmp < intTmpNetto Then 'wenn intTmp Kleiner als intTmpNetto ist
                intNocheinTmp = g_arrReifenIDSaison(2)
                intNochEinTmp2 = g_arrReifenIDSaison(1)
            End If
            If intNocheinTmp > 0 Then
                g_arrReifenIDSaison(1) = intNocheinTmp
            End If

            If intNochEinTmp2 > 0 Then
                g_arrReifenIDSaison(2) = intNochEinTmp2
            End If
        End If
        ' Cleared so that a later search, or the next customer, does not start with an extra tyre.
        g_bolAnzahlReifenDesKundenPlusEins = False

        If bolReifenAngebotAnzeigen Then
            ReifenAngebotAnzeigen()
        End If

    End Sub
    ''' <summary>
    ''' Both values must be equal. For example, a load and speed of 91/190 against 91/210 gives
    ''' False.
    ''' </summary>
    Private Function GetMatch_LD_und_SP(iLD As Integer, iSP As Integer) As Boolean
        '*****************************************************************************************************************
        Dim bolMatch As Boolean = False
        If iLD = m_intWertLastIndex And iSP = m_intWertSpeedIndex Then
            'wenn der Lastindex und der Speedindex des kandidaten den Werten des Kunden entspricht, dann true
            bolMatch = True
        End If
        Return bolMatch
    End Function
    ''' <summary>
    ''' Returns a whole-number percentage of customer profile words found in the catalogue profile.
    ''' Each customer word is tested with Like, using the catalogue word as the pattern. The result
    ''' is based on the longer of the two word arrays, less the empty entries. For example, "Eco
    ''' Sport" and "eco sport" both become "ECOSPORT" and give 100, while "Eco" against "Eco Sport"
    ''' gives 0.
    ''' </summary>
    Public Function ProfilÜbereinstimmung(strProfilKundenReifen As String, strProfilHerstellerReifen As String) As Integer
        'sucht nach einer Übreinstimmung der Reifenprofile
        Dim intA As Integer
        Dim intB As Integer
        Dim intC As Integer = 0
        Dim intTreffer As Integer

        ' Spaces are in this class too, so the Split below normally yields a single word for each
        ' profile.
        strProfilKundenReifen = System.Text.RegularExpressions.Regex.Replace(strProfilKundenReifen, "[\.,!?;: ]", "")
        strProfilHerstellerReifen = System.Text.RegularExpressions.Regex.Replace(strProfilHerstellerReifen, "[\.,!?;: ]", "")

        Dim strArrProfilKunde() As String = Split(strProfilKundenReifen.Trim.ToUpper, " ")
        Dim strArrProfilKatalog() As String = Split(strProfilHerstellerReifen.Trim.ToUpper, " ")

        For intA = 0 To strArrProfilKunde.Length - 1 Step 1
            If strArrProfilKunde(intA) = "" Then
                'leeren Eintrag mitzählen
                intB += 1
            Else
                'auch nach Teilstreffern suchen
                For C As Integer = 0 To strArrProfilKatalog.Length - 1 Step 1
                    If strArrProfilKatalog(C) <> "" Then
                        ' Like treats *, ?, # and [ in the catalogue word as wildcards.
                        If strArrProfilKunde(intA) Like strArrProfilKatalog(C) Then
                            intTreffer += 1
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        'zählt die leerzeichen zusammen
        For C As Integer = 0 To strArrProfilKatalog.Length - 1 Step 1
            ' Empty entries from both arrays are added to the same counter, which is subtracted
            ' from the length of the longer array.
            If strArrProfilKatalog(C) = "" Then
                intB += 1
            End If
        Next
        'nun der Vergleich ob KD oder Katalog das größere Array hat
        'Array mit größerer Anzahl
        If strArrProfilKunde.Length >= strArrProfilKatalog.Length Then
            ' A denominator of zero or less gives 0. For example, two empty profiles give lengths
            ' 1 and 1 with two empty entries, so the result is 0.
            If (strArrProfilKunde.Length - intB) > 0 Then
                'Treffer * 100%/Länge oder Breite des Profils
                intC = (intTreffer * 100) / (strArrProfilKunde.Length - intB)
            End If
        Else
            If (strArrProfilKatalog.Length - intB) > 0 Then
                'Treffer * 100%/Länge oder Breite des Profils
                intC = (intTreffer * 100) / (strArrProfilKatalog.Length - intB)
            End If
        End If
        Return intC
    End Function
    ''' <summary>
    ''' Returns the row with the lowest column 14 price below 1000, paired with its column 17 value.
    ''' If no row is that cheap, it returns intReifenIdAktuell with "?". On equal prices, the first
    ''' row in the view wins.
    ''' </summary>
    Private Function SetGünstigesReifenAngebot(dv As DataView, intReifenIdAktuell As Integer, StrEnergieLabel As String, IntAngebot As Integer) As (Integer, String)
        Dim DblAktuellerPreis As Double = 1000
        Dim IntBestesAngebotID As Integer = intReifenIdAktuell
        Dim lieferVerbot As String = "?"
        For Each drv As DataRowView In dv
            Dim dr As DataRow = drv.Row
            If DblAktuellerPreis > Convert.ToDouble(dr.Item(14).ToString) Then
                'alle Reifen durchsuchen und dem kleinsten Preis zuordnen
                DblAktuellerPreis = Convert.ToDouble(dr.Item(14).ToString)
                IntBestesAngebotID = Convert.ToInt32(dr.Item(0).ToString)
                lieferVerbot = dr.Item(17).ToString
            End If
        Next
        Return (IntBestesAngebotID, lieferVerbot)
    End Function
    ''' <summary>
    ''' Builds a new one-table dataset with one text row per positive ID in g_arrReifenIDSaison.
    ''' Each row holds the offer number, the tyre data and a price built from unit price, quantity,
    ''' fitting cost and VAT. It also recounts g_bytAnzahlAngeboteProKunde.
    ''' </summary>
    Private Sub ReifenAngebotAnzeigen()
        '****************************************************************************************************************
        Dim drRow As DataRow
        Dim objdt As DataTable
        Dim dblPreis As Double = 10000
        Dim dblAngebotSumme As Double = 0
        Dim dblMwSt As Double = 0
        Dim intAnzahlReifenTmp As Integer = 1
        objdt = New DataTable
        With objdt.Columns
            .Add("Nummer", System.Type.GetType("System.String"))
            .Add("ReifenID", System.Type.GetType("System.Int32"))
            .Add("Fabrikat", System.Type.GetType("System.String"))
            .Add("Profil", System.Type.GetType("System.String"))
            .Add("Dimension", System.Type.GetType("System.String"))
            .Add("Einzelpreis", System.Type.GetType("System.String"))
            .Add("Anzahl", System.Type.GetType("System.String"))
            .Add("Gesamt", System.Type.GetType("System.String"))
            .Add("Montage", System.Type.GetType("System.String"))
            .Add("Summe", System.Type.GetType("System.String"))
            .Add("MwSt", System.Type.GetType("System.String"))
            .Add("Endbetrag", System.Type.GetType("System.String"))
            .Add("Seal", System.Type.GetType("System.String"))
            .Add("Quelle", System.Type.GetType("System.String"))
            .Add("ServOff", System.Type.GetType("System.String"))
        End With
        g_bytAnzahlAngeboteProKunde = 0
        ' If element 0 is not positive, no rows are added, and an empty table is still published
        ' below.
        If g_arrReifenIDSaison(0) > 0 Then
            For Each intReifenID As Integer In g_arrReifenIDSaison
                If intReifenID > 0 Then
                    dblAngebotSumme = 0
                    dblMwSt = 0
                    g_bytAnzahlAngeboteProKunde = g_bytAnzahlAngeboteProKunde + 1
                    m_intIndex = m_dvFindeDatensatz.Find(intReifenID)
                    drRow = objdt.NewRow 'für jeden Reifen eine Zeile erstellen
                    m_drAngebot = g_dsReifenAnzeige.Tables(0).Rows(m_intIndex)
                    ' The offer number is the first letter of g_strSaison, then a two-digit year,
                    ' month and day, then "/", tyre ID, "/", customer tyre ID, "/", and the offer
                    ' position.
                    Dim strTmp As String = System.DateTime.Now.ToString("yy") & System.DateTime.Now.ToString("MM") & System.DateTime.Now.ToString("dd") & "/" _
                                            & m_drAngebot.Item("ID") & "/" & g_intID_Kundenreifen & "/"
                    drRow.Item("Nummer") = Left(g_strSaison, 1) & strTmp & intAnzahlReifenTmp
                    drRow.Item("ReifenID") = m_drAngebot.Item("ID")
                    drRow.Item("Fabrikat") = m_drAngebot.Item("Fabrikat") 'Fabrikat des Reifens
                    drRow.Item("Profil") = m_drAngebot.Item("Profil")
                    drRow.Item("Dimension") = m_drAngebot.Item("Dimension")
                    dblPreis = m_drAngebot.Item("Netto")
                    ' Formatted in German currency style; for example, 89.5 becomes "89,50 €".
                    drRow.Item("Einzelpreis") = dblPreis.ToString("C2", New System.Globalization.CultureInfo("de-DE")) 'es ist immer nur der Preis für einen Reifen
                    ' With an odd count, the second and third offers are priced for one tyre more,
                    ' with two-tyre or four-tyre fitting. For example, a count of 3 at 100 gives 4
                    ' Stück, a Gesamt of 400, and a Summe of 400 plus the four-tyre fitting cost.
                    If g_intAnzahlReifenDesKunden Mod 2 <> 0 And intAnzahlReifenTmp > 1 Then
                        drRow.Item("Anzahl") = (g_intAnzahlReifenDesKunden + 1).ToString("N0") & " Stück" 'Anzahl im String in Tabelle String übertragen
                        drRow.Item("Gesamt") = (dblPreis * (g_intAnzahlReifenDesKunden + 1)).ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                        Select Case g_intAnzahlReifenDesKunden
                            Case 1
                                drRow.Item("Montage") = g_dblMontageKostenNettoZweiReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                dblAngebotSumme = dblPreis * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoZweiReifen
                            Case 3
                                drRow.Item("Montage") = g_dblMontageKostenNettoVierReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                dblAngebotSumme = dblPreis * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoVierReifen
                        End Select
                    Else
                        ' The first offer with an odd count keeps the actual count, with one-tyre
                        ' or three-tyre fitting.
                        If g_intAnzahlReifenDesKunden Mod 2 <> 0 And intAnzahlReifenTmp = 1 Then
                            drRow.Item("Anzahl") = g_intAnzahlReifenDesKunden.ToString("N0") & " Stück" 'Anzahl im String in Tabelle String übertragen
                            drRow.Item("Gesamt") = (dblPreis * g_intAnzahlReifenDesKunden).ToString("C2", New System.Globalization.CultureInfo("de-DE"))

                            Select Case g_intAnzahlReifenDesKunden
                                Case 1
                                    drRow.Item("Montage") = g_dblMontageKostenNettoEinenReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                    dblAngebotSumme = dblPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoEinenReifen
                                Case 3
                                    drRow.Item("Montage") = g_dblMontageKostenNettoDreiReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                    dblAngebotSumme = dblPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoDreiReifen

                            End Select
                        Else
                            ' Even counts use the fitting cost for that count. A count outside 1
                            ' to 4 leaves Montage empty and the sum at 0.
                            drRow.Item("Anzahl") = g_intAnzahlReifenDesKunden.ToString("N0") & " Stück" 'Anzahl im String in Tabelle String übertragen
                            drRow.Item("Gesamt") = (dblPreis * g_intAnzahlReifenDesKunden).ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                            Select Case g_intAnzahlReifenDesKunden
                                Case 1
                                    drRow.Item("Montage") = g_dblMontageKostenNettoEinenReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                    dblAngebotSumme = dblPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoEinenReifen
                                Case 2
                                    drRow.Item("Montage") = g_dblMontageKostenNettoZweiReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                    dblAngebotSumme = dblPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoZweiReifen
                                Case 3
                                    drRow.Item("Montage") = g_dblMontageKostenNettoDreiReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                    dblAngebotSumme = dblPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoDreiReifen
                                Case 4
                                    drRow.Item("Montage") = g_dblMontageKostenNettoVierReifen.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                                    dblAngebotSumme = dblPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoVierReifen
                            End Select
                        End If
                    End If
                    drRow.Item("Summe") = dblAngebotSumme.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                    ' The VAT rate is applied as a factor. With a rate of 0.19, a sum of 500 gives
                    ' 95 and an Endbetrag of 595.
                    dblMwSt = dblAngebotSumme * g_dblMwStSatz
                    drRow.Item("MwSt") = dblMwSt.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                    dblAngebotSumme = dblAngebotSumme + dblMwSt
                    dblAngebotSumme = dblAngebotSumme
                    drRow.Item("Endbetrag") = dblAngebotSumme.ToString("C2", New System.Globalization.CultureInfo("de-DE"))
                    drRow.Item("Quelle") = m_drAngebot.Item("Quelle")
                    drRow.Item("Seal") = m_drAngebot.Item("Seal")
                    drRow.Item("ServOff") = m_drAngebot.Item("ServOff")
                    objdt.Rows.Add(drRow)
                    intAnzahlReifenTmp = intAnzahlReifenTmp + 1
                End If
            Next
        End If
        ' Replaces the global dataset, so any earlier offer table is no longer reachable through
        ' it.
        g_dsKundenReifenAngebot = New System.Data.DataSet
        g_dsKundenReifenAngebot.Tables.Add(objdt)

    End Sub
    ''' <summary>
    ''' Loads the customer's tyre from cls_ReifenDesKunden into the module fields, sets the tyre
    ''' count, builds the row filter and rebuilds the seasonal or seasonless search view. If the
    ''' tyre count is 0, it returns early and leaves the fields and views as they were.
    ''' </summary>
    Private Sub GetSucheNachKundenReifen(bolMarke As Boolean, bolProfil As Boolean, bolGanzjahr As Boolean)
        'sucht nach dem Reifen des Kunden der dort als Erstausrüster verbaut ist
        Dim objClsReifen As clsReifen
        Dim strProfilAusKundenReifen As String
        Dim strMarkeAusKundenReifen As String

        objClsReifen = cls_ReifenDesKunden 'der Reifen des Katalogs welcher als Vorlage steht (Der Reifen des Kunden, Erstausrüster)
        'Dimension und Profil extrahieren
        strProfilAusKundenReifen = objClsReifen.Profil
        strMarkeAusKundenReifen = Regex.Replace(objClsReifen.Fabrikat, " ", "") 'Leerzeichen aussondern
        If objClsReifen.AnzahlReifen = 0 Then
            Exit Sub
        End If

        m_strProfilAusKundenReifenListe = strProfilAusKundenReifen
        m_strMarkeAusKundenReifenListe = strMarkeAusKundenReifen
        m_intWertLastIndex = objClsReifen.LastIndex
        m_intWertSpeedIndex = objClsReifen.WertSpeedIndex
        'die größe inkl lastindex und speedindex 
        m_strDimensionAusKundenReifenListe = objClsReifen.Größe & objClsReifen.LastIndex & objClsReifen.WertSpeedIndex

        ' The count is read fresh from the customer's tyre unless g_bolStückzahlReifenÄndern keeps
        ' the current value. The plus-one step therefore adds one to that base rather than piling
        ' up.
        If Not g_bolStückzahlReifenÄndern Then
            g_intAnzahlReifenDesKunden = objClsReifen.AnzahlReifen
        End If
        If g_bolAnzahlReifenDesKundenPlusEins Then
            g_intAnzahlReifenDesKunden = g_intAnzahlReifenDesKunden + 1

        End If
        'ungerade Reifensätze auf eine gerade Anzahl erhöhen
        If g_Nur_Gerade_Anzhal_Reifen_anbieten Then
            If objClsReifen.AnzahlReifen = 1 Or objClsReifen.AnzahlReifen = 3 Then
                g_intAnzahlReifenDesKunden = objClsReifen.AnzahlReifen + 1
            End If
        End If

        ' Seal tyres get " Seal" added to the profile used for the filter, unless the profile
        ' already contains "Seal".
        If objClsReifen.SealReifen = "Ja" Then
            If Not (InStr(objClsReifen.Profil, "Seal") <> 0) Then
                m_strProfilAusKundenReifenListe = m_strProfilAusKundenReifenListe & " " & "Seal"
            End If
        End If
        If bolGanzjahr Then
            ' Seasonless offers are always priced for four tyres unless the offer is being created
            ' manually.
            If Not g_bolManuellesAngebotErstellen Then
                g_intAnzahlReifenDesKunden = 4
            End If
            ' bolProfil comes from the caller; every call from SetAngebot1 passes False, so the OE
            ' exclusion clauses apply.
            GetReifenSucheGanzjahr(SetReifenFilter(strMarkeAusKundenReifen, m_strProfilAusKundenReifenListe, objClsReifen.Größe, m_intWertSpeedIndex, objClsReifen.LastIndex, objClsReifen.RF, objClsReifen.SealReifen, bolMarke, bolProfil, False))
        Else
            GetReifenSucheFürAnzeigeSaison(SetReifenFilter(strMarkeAusKundenReifen, m_strProfilAusKundenReifenListe, objClsReifen.Größe, m_intWertSpeedIndex, objClsReifen.LastIndex, objClsReifen.RF, objClsReifen.SealReifen, bolMarke, bolProfil, False))
        End If

        objClsReifen = Nothing  'freigeben
    End Sub
    Public Sub GetReifenSucheFavoritenSaison(ByVal strReifenFilter As String)
        ' Changes the filter of the shared favourites view, which every later favourites search in
        ' SetAngebot1, SetAngebot2 and SetAngebot3 reads.
        g_dvErgebnisAusFilterFavoritenAus_Saison.RowFilter = strReifenFilter
    End Sub
    Public Sub GetReifenSucheFavoritenGanzjahr(ByVal strReifenFilter As String)
        g_dvErgebnisAusFilterFavoritenAus_Ganzjahr.RowFilter = strReifenFilter
    End Sub
    Private Sub GetReifenSucheFürAnzeigeSaison(ByVal strReifenFilter As String)
        'dv ist das Ergebnis der suche nach verfügbaren Reifen
        strReifenFilter = Regex.Replace(strReifenFilter, "[*]", "")

        m_dvErgebnisReifenSuche_Saison = New DataView(g_dsReifenAnzeige.Tables(0))
        ' g_strSort fixes the row order, which decides every "first row" and tie choice made in
        ' SetAngebot1 and SetAngebot2.
        m_dvErgebnisReifenSuche_Saison.Sort = g_strSort
        m_dvErgebnisReifenSuche_Saison.RowFilter = strReifenFilter

    End Sub
    Private Sub GetReifenSucheGanzjahr(ByVal strReifenFilter As String)
        'dv ist das Ergebnis der suche nach verfügbaren Reifen
        strReifenFilter = Regex.Replace(strReifenFilter, "[*]", "")

        m_dvErgebnisReifenSuche_Ganzjahr = New DataView(g_dsReifenListe_Ganzjahr.Tables(0))
        m_dvErgebnisReifenSuche_Ganzjahr.Sort = g_strSort
        m_dvErgebnisReifenSuche_Ganzjahr.RowFilter = strReifenFilter

    End Sub
    ''' <summary>
    ''' Builds a DataView RowFilter expression. It always checks size and season; it adds a brand
    ''' prefix when asked; it adds an exact profile or the OE exclusions; it adds the favourites
    ''' limit, a season speed clause, a Seal clause and a load range. Example: brand "Ab Cd",
    ''' bolFabrikat True, a season starting with "S", speed 190, load 91, Seal "Nein" gives
    ''' "MatchCode LIKE'…' AND Saison LIKE'…' AND Fabrikat LIKE'Ab%'", then the OE clauses, then "
    ''' AND kmh &gt;= 190 AND Seal LIKE 'Nein' AND (LdWert &lt; 999 AND LdWert &gt;= 91)".
    ''' </summary>
    Public Function SetReifenFilter(Fabrikat As String, Profil As String, Größe As String, SpWert As Integer, LdWert As Integer, RF As String, Seal As String, bolFabrikat As Boolean, bolGleichesProfil As Boolean, bolFavoriten As Boolean) As String
        'erstellt mit parameter aus der Kandidateliste den Filter für den Dataview der verfügbaren Reifen

        '*****************************************************************************************************************
        Dim strFindeReifeGröße As String
        Dim strGröße As String
        Dim strReifenFilter As String
        Dim strReifenFilterWinter As String
        Dim strReifenFilterSommer As String
        Dim strReifenFilterGanzjahr As String
        Dim strSucheNachFabrikat As String
        strGröße = Größe 'Größe enthält Reifengröße + Ldwert aber nicht Speidindex
        strFindeReifeGröße = "MatchCode LIKE'" & Größe & "'"
        strReifenFilterWinter = ""
        strReifenFilterSommer = ""
        strReifenFilterGanzjahr = ""
        ' Only the first space-separated word of the brand is used as a prefix; for example, "Ab
        ' Cd" gives "Ab%".
        Dim strFabrikat() As String = Fabrikat.Split(" "c)
        strSucheNachFabrikat = " AND Fabrikat LIKE'" & strFabrikat(0) & "%'"
        'Suche auf eine Dimension mit full Index und einer Namensstruktur
        strReifenFilter = strFindeReifeGröße
        strReifenFilter = strReifenFilter & " AND Saison LIKE'" & g_strSaison & "'"
        If bolFabrikat Then
            strReifenFilter = strReifenFilter & strSucheNachFabrikat
        End If
        ' With bolGleichesProfil set, LIKE has no wildcard, so the profile must match exactly.
        ' Otherwise, profiles with OE-style endings are excluded.
        If bolGleichesProfil Then
            strReifenFilter = strReifenFilter & " AND Profil LIKE'" & Profil & "'"
        Else
            strReifenFilter = strReifenFilter & OE_Reifen_Ausschliessen(Profil)
        End If
        If bolFavoriten Then
            strReifenFilter = strReifenFilter & " AND F < " & 100 & ""
        End If
        ' Only the first letter of g_strSaison picks the speed clause: W, S or G. Any other letter
        ' adds none.
        If Left(g_strSaison, 1) = "W" Then
            strReifenFilterWinter = SetReifenFilterWinter(LdWert, SpWert, strGröße, bolFavoriten)
            strReifenFilter = strReifenFilter & strReifenFilterWinter

        End If
        If Left(g_strSaison, 1) = "S" Then
            strReifenFilterSommer = SetReifenFilterSommer(SpWert)
            strReifenFilter = strReifenFilter & strReifenFilterSommer
        End If
        If Left(g_strSaison, 1) = "G" Then
            strReifenFilterGanzjahr = SetReifenFilterGanzjahr(SpWert)
            strReifenFilter = strReifenFilter & strReifenFilterGanzjahr
        End If
        ' Seal values other than "Ja" or "Nein" add no Seal condition.
        If Seal = "Ja" Then
            strReifenFilter = strReifenFilter & " AND Seal LIKE 'Ja'"
        Else
            If Seal = "Nein" Then
                strReifenFilter = strReifenFilter & " AND Seal LIKE 'Nein'"
            End If
        End If
        ' A load value of four or more characters keeps only rows above 999. Otherwise, rows range
        ' from the customer's value up to 998. For example, 91 allows 91 to 998.
        If Len(CStr(LdWert)) > 3 Then
            strReifenFilter = strReifenFilter & " AND LdWert > 999"
        Else
            strReifenFilter = strReifenFilter & " AND (LdWert < 999 AND LdWert >= " & LdWert & ")"
        End If
        Return strReifenFilter
    End Function
    ''' <summary>
    ''' Returns only a kmh clause. Three listed size strings get a fixed or equal speed. Otherwise
    ''' favourites need at least 190 and other searches at most 500, whatever SpWert is. For
    ''' example, SpWert 210 on an unlisted size gives " AND kmh &lt;= 500".
    ''' </summary>
    Private Function SetReifenFilterWinter(LdWert As Integer, SpWert As Integer, strReifenGröße As String, bolFavoriten As Boolean) As String
        'Damit werden die Parameter für Winterreifen abschliesend bestimmt



        '*****************************************************************************************************************
        Dim strFilter As String = ""
        Dim strSpWert As String = ""
        Dim bolGröße As Boolean = False
        '--------------------------- Speedindexfilter
        If strReifenGröße = "2055516" And (LdWert = 91 Or LdWert = 95) And SpWert >= 190 Then
            bolGröße = True
            strSpWert = " AND kmh = 210 "
        End If
        If strReifenGröße = "1956515" And LdWert = 91 And (SpWert = 190 Or SpWert = 210) Then
            bolGröße = True
            strSpWert = " AND kmh = 190 "
        End If
        If strReifenGröße = "1856015" Then
            strSpWert = " AND kmh = " & SpWert & ""
            bolGröße = True
        End If
        If Not bolGröße Then
            If bolFavoriten Then
                strSpWert = " AND kmh >= 190"
            Else
                strSpWert = " AND kmh <= 500"
            End If

        End If
        strFilter = strFilter & strSpWert
        Return strFilter
    End Function
    Private Function SetReifenFilterSommer(SpWert As Integer) As String
        'Damit werden die Parameter für Sommerreifen für die Suche bestimmt


        Dim strFilter As String = ""
        Dim strSpWert As String = ""
        ' Any tyre at least as fast as the customer's is allowed; for example, 190 gives " AND kmh
        ' >= 190".
        strSpWert = " AND kmh >= " & SpWert & ""
        strFilter = strFilter & strSpWert
        Return strFilter
    End Function
    Private Function SetReifenFilterGanzjahr(SpWert As Integer) As String
        'Damit werden die Parameter für Ganzjahresreifen für die Suche bestimmt


        Dim strFilter As String = ""
        Dim strSpWert As String = ""
        ' Same minimum-speed rule as for summer tyres.
        strSpWert = " AND kmh >= " & SpWert & ""
        strFilter = strFilter & strSpWert
        Return strFilter
    End Function
    ''' <summary>
    ''' Adds 63 exclusions: one for each profile ending in C, K, M, N, P, R or O followed by a digit
    ''' from 1 to 9. For example, "Xyz K1" is excluded, while "Xyz K0" is not.
    ''' </summary>
    Private Function OE_Reifen_Ausschliessen(Profil As String) As String
        'schliesst die OE und andere Reifen vom Anbot aus
        '******************************************************************************************
        Dim strFilter As String = ""
        Dim x As Integer
        For x = 1 To 9
            strFilter = strFilter & " AND  Profil NOT LIKE'%C" & x & "'"
            strFilter = strFilter & " AND  Profil NOT LIKE'%K" & x & "'"
            strFilter = strFilter & " AND  Profil NOT LIKE'%M" & x & "'"
            strFilter = strFilter & " AND  Profil NOT LIKE'%N" & x & "'"
            strFilter = strFilter & " AND  Profil NOT LIKE'%P" & x & "'"
            strFilter = strFilter & " AND  Profil NOT LIKE'%R" & x & "'"
            strFilter = strFilter & " AND  Profil NOT LIKE'%O" & x & "'"
        Next
        Return strFilter
    End Function
    ''' <summary>
    ''' Returns False when the customer's tyre lacks a size, a load index or a speed value. It also
    ''' returns False for one brand and profile combination outside the "Ganzjahr" season, and for a
    ''' profile containing "R0". Both entry points stop with a single 0 result when this returns
    ''' False.
    ''' </summary>
    Public Function getDaten_Validierung(ByVal strID_KundenReifen As Integer) As Boolean
        '***********************************************************************
        If cls_ReifenDesKunden.Größe = "" Or cls_ReifenDesKunden.LastIndex = 0 Or cls_ReifenDesKunden.WertSpeedIndex = 0 Then
            Return False
        End If

        If Not g_strSaison = "Ganzjahr" Then
            If cls_ReifenDesKunden.Fabrikat = "Continental" Then
                If InStr(cls_ReifenDesKunden.Profil, "815") <> 0 Then
                    'Kein Angebot, Grund kein Straßenreifen, sondern Traktorprofil
                    Return False
                End If
            End If
        End If

        ' InStr returns a position above 0 when the text is found anywhere in the profile, not
        ' only at its end.
        If InStr(cls_ReifenDesKunden.Profil, "R0") > 0 Then
            Return False
        End If

        Return True
    End Function

End Module
