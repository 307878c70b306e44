Imports System.Text
Imports System.Text.RegularExpressions
Module modKundenMangelListe
    ''' <summary>
    ''' Shared lookup view that both name checks filter. Each check overwrites its RowFilter and
    ''' Sort, and both stay set after the call, so the next reader of this view sees the last
    ''' check's filter.
    ''' </summary>
    Private m_dvFilterReifenFabrikatProfil As DataView
    ''' <summary>
    ''' Used as the title suffix of the error box shown when a customer tyre has an empty dimension.
    ''' </summary>
    Private m_strModulName As String = "modKunden"
    Public g_intIndexFabrikat As Integer
    Public g_intIndexProfil As Integer

    ''' <summary>
    ''' Rebuilds the display table from the first table of g_dsMangelKundenReifen. That table must
    ''' be loaded first and must hold every column read here by name, or the indexer throws. Each
    ''' call replaces g_dsMangelKundenReifenAnzeige and g_dvMangelKundenReifen with new objects, so
    ''' anything still bound to the old ones does not see the new rows.
    ''' </summary>
    Public Sub GetKundenDatenAnzeigen()
        Dim dtNeueKundeReifen As New DataTable
        Dim drNeueKundeReifen As DataRow

        With dtNeueKundeReifen
            Dim dcsNeue As DataColumnCollection = .Columns
            ' Stück is typed Int32, so the source value is converted on assignment and must be a
            ' whole number; all other columns take text.
            dcsNeue.Add("ID", Type.GetType("System.Int32"))
            dcsNeue.Add("Marke", Type.GetType("System.String"))
            dcsNeue.Add("Reifenmodell", Type.GetType("System.String"))
            dcsNeue.Add("Dimension", Type.GetType("System.String"))
            dcsNeue.Add("Stück", Type.GetType("System.Int32"))
            dcsNeue.Add("Seal", Type.GetType("System.String"))
            dcsNeue.Add("Lagerort", Type.GetType("System.String"))
            dcsNeue.Add("Mangelbeschreibung", Type.GetType("System.String"))
        End With

        With g_dsMangelKundenReifen.Tables(0)
            ' One display row per source row, in source order; an empty source table yields an
            ' empty table and view.
            For intZeile As Integer = 0 To .Rows.Count - 1
                drNeueKundeReifen = dtNeueKundeReifen.NewRow
                ' ID is the 1-based position in the source table, not a value from the source; the
                ' third source row gets ID 3.
                drNeueKundeReifen("ID") = intZeile + 1
                drNeueKundeReifen("Marke") = .Rows(intZeile)("Marke")
                drNeueKundeReifen("Reifenmodell") = .Rows(intZeile)("Reifenmodell")

                ' Every "ZR" becomes "R", so "225/45ZR17" is shown as "225/45R17". A DBNull
                ' dimension is shown empty.
                drNeueKundeReifen("Dimension") = Replace(.Rows(intZeile)("Dimension").ToString, "ZR", "R")


                ' "Ja" and "Seal" count as sealed, as in the mailing tables; any other value,
                ' including an empty cell, becomes "Nein".
                If .Rows(intZeile)("Seal").ToString = "Ja" Or .Rows(intZeile)("Seal").ToString = "Seal" Then
                    drNeueKundeReifen("Seal") = "Ja"
                Else
                    drNeueKundeReifen("Seal") = "Nein"
                End If
                drNeueKundeReifen("Stück") = .Rows(intZeile)("Stück")
                drNeueKundeReifen("Lagerort") = .Rows(intZeile)("Lagerort")
                drNeueKundeReifen("Mangelbeschreibung") = .Rows(intZeile)("Mangelbeschreibung")
                ' The row only becomes part of the table here, after all its fields are set.
                dtNeueKundeReifen.Rows.Add(drNeueKundeReifen)
            Next
        End With

        g_dsMangelKundenReifenAnzeige = New DataSet
        g_dsMangelKundenReifenAnzeige.Tables.Add(dtNeueKundeReifen)
        ' The view is what callers bind to; because IDs follow source order, sorting by ID shows
        ' the rows in source order.
        g_dvMangelKundenReifen = New DataView(g_dsMangelKundenReifenAnzeige.Tables(0))
        g_dvMangelKundenReifen.Sort = "ID"

    End Sub
    ''' <summary>
    ''' Builds the year-round offer table: one row per customer tyre with contact data, cleaned tyre
    ''' data, the dimension split into Größe, LdWert, kmh and RF, and three empty offer slots.
    ''' GetKundenDatenMailingSaison repeats this logic line for line, so any change to the parsing
    ''' here must be made there too. The result replaces g_dsAngeboteKundenReifenFürGanzjahr.
    ''' </summary>
    Public Sub GetKundenDatenMailingGanzjahr()

        Dim dtNeueKundeAngebotOffen As New DataTable
        Dim drNeueKundeAngebotOffen As DataRow
        ' Declared outside the row loop. Each one is assigned within a row before it is used,
        ' except strRunFlat, which is therefore reset explicitly per row further down.
        Dim strSeal, strLoadBezeichnung, strGröße, strLdWert, strStücklistungSpaceEntfernen, strRunFlat As String
        ' Letters searched for when a one-slash dimension is classed "WasAnderes". Each hit cuts
        ' the string after that letter, so the net result ends after the earliest listed letter
        ' present, whatever the array order. "R" is not listed, so the rim separator never causes
        ' a cut.
        Dim arrSpediDimensionsKategorie() = {"F", "G", "J", "K", "L", "M", "N", "P", "Q", "T", "H", "V", "W", "Y", "Z"}


        With dtNeueKundeAngebotOffen
            Dim dcsNeue As DataColumnCollection = .Columns
            dcsNeue.Add("ID", Type.GetType("System.Int32"))
            dcsNeue.Add("Anrede", Type.GetType("System.String"))
            dcsNeue.Add("Titel", Type.GetType("System.String"))
            dcsNeue.Add("Vorname", Type.GetType("System.String"))
            dcsNeue.Add("Name", Type.GetType("System.String"))
            dcsNeue.Add("Firma", Type.GetType("System.String"))
            dcsNeue.Add("Mailadresse", Type.GetType("System.String"))
            dcsNeue.Add("PLZ", Type.GetType("System.String"))
            dcsNeue.Add("Ort", Type.GetType("System.String"))
            dcsNeue.Add("Straße", Type.GetType("System.String"))
            dcsNeue.Add("Kennzeichen", Type.GetType("System.String"))

            dcsNeue.Add("Marke", Type.GetType("System.String"))
            dcsNeue.Add("Reifenmodell", Type.GetType("System.String"))
            dcsNeue.Add("Dimension", Type.GetType("System.String"))
            dcsNeue.Add("Stück", Type.GetType("System.Int32"))
            dcsNeue.Add("Seal", Type.GetType("System.String"))
            dcsNeue.Add("Lagerort", Type.GetType("System.String"))
            dcsNeue.Add("Mangelbeschreibung", Type.GetType("System.String"))

            ' Größe, LdWert, kmh and RF are filled only by the dimension split below. Rows whose
            ' dimension reaches no split branch keep DBNull in Größe, LdWert and kmh. LdWert and
            ' kmh are Int32, so whatever is assigned to them must convert to a whole number or the
            ' assignment throws.
            dcsNeue.Add("Größe", Type.GetType("System.String"))
            dcsNeue.Add("LdWert", Type.GetType("System.Int32"))
            dcsNeue.Add("kmh", Type.GetType("System.Int32"))
            dcsNeue.Add("RF", Type.GetType("System.String"))
            dcsNeue.Add("Angebot", Type.GetType("System.String"))

            ' Alle leeren Spaten hinzufügen
            For i As Integer = 1 To 3
                ' Three identical offer slots with suffix 1 to 3, all text, so later code can
                ' address a slot as column name plus number.
                dcsNeue.Add("Nummer" & i, Type.GetType("System.String"))
                dcsNeue.Add("Fabrikat" & i, Type.GetType("System.String"))
                dcsNeue.Add("Profil" & i, Type.GetType("System.String"))
                dcsNeue.Add("Dimension" & i, Type.GetType("System.String"))
                dcsNeue.Add("Einzelpreis" & i, Type.GetType("System.String"))
                dcsNeue.Add("Anzahl" & i, Type.GetType("System.String"))
                dcsNeue.Add("Gesamt" & i, Type.GetType("System.String"))
                dcsNeue.Add("Montage" & i, Type.GetType("System.String"))
                dcsNeue.Add("Summe" & i, Type.GetType("System.String"))
                dcsNeue.Add("MwSt" & i, Type.GetType("System.String"))
                dcsNeue.Add("Endbetrag" & i, Type.GetType("System.String"))
                dcsNeue.Add("Seal" & i, Type.GetType("System.String"))
                dcsNeue.Add("ServOff" & i, Type.GetType("System.String"))
                dcsNeue.Add("Quelle" & i, Type.GetType("System.String"))
                dcsNeue.Add("Link" & i, Type.GetType("System.String"))
                dcsNeue.Add("Teilenummer" & i, Type.GetType("System.String"))
            Next

        End With

        ' Besides the display columns, Anrede through Kennzeichen must exist in the source table,
        ' as they are read by name.
        With g_dsMangelKundenReifen.Tables(0)

            For intZeile As Integer = 0 To .Rows.Count - 1
                drNeueKundeAngebotOffen = dtNeueKundeAngebotOffen.NewRow



                ' Same 1-based position numbering as the display table, so IDs line up between
                ' display and mailing rows for the same source data.
                drNeueKundeAngebotOffen("ID") = intZeile + 1
                drNeueKundeAngebotOffen("Anrede") = .Rows(intZeile)("Anrede")
                drNeueKundeAngebotOffen("Titel") = .Rows(intZeile)("Titel")
                drNeueKundeAngebotOffen("Vorname") = .Rows(intZeile)("Vorname")
                drNeueKundeAngebotOffen("Name") = .Rows(intZeile)("Name")
                drNeueKundeAngebotOffen("Firma") = .Rows(intZeile)("Firma")
                drNeueKundeAngebotOffen("Mailadresse") = .Rows(intZeile)("Mailadresse")
                drNeueKundeAngebotOffen("PLZ") = .Rows(intZeile)("PLZ")
                drNeueKundeAngebotOffen("Ort") = .Rows(intZeile)("Ort")
                drNeueKundeAngebotOffen("Straße") = .Rows(intZeile)("Straße")
                drNeueKundeAngebotOffen("Kennzeichen") = .Rows(intZeile)("Kennzeichen")
                drNeueKundeAngebotOffen("Lagerort") = .Rows(intZeile)("Lagerort")
                drNeueKundeAngebotOffen("Marke") = .Rows(intZeile)("Marke")

                'Check-Daten von Reifenmodell: Wenn kein Txt dann ---> Mod löschen
                Dim strReifenModelText As String = .Rows(intZeile)("Reifenmodell").ToString
                If strReifenModelText <> "" Then
                    ' The pattern contains no special regex characters, so every " TM" anywhere in
                    ' the text is dropped, e.g. "EfficientGrip TM" becomes "EfficientGrip". A
                    ' DBNull model arrives as "" through ToString and is stored as "".
                    strReifenModelText = Regex.Replace(strReifenModelText, " TM", "")
                End If
                drNeueKundeAngebotOffen("Reifenmodell") = strReifenModelText

                ' The stored Dimension keeps its spaces; only the working copy below is stripped
                ' of them.
                drNeueKundeAngebotOffen("Dimension") = Replace(.Rows(intZeile)("Dimension").ToString, "ZR", "R")
                drNeueKundeAngebotOffen("Stück") = .Rows(intZeile)("Stück")
                ' Here "Seal" also maps to "Ja". Or evaluates both CStr calls, and either throws
                ' on DBNull.
                If CStr(.Rows(intZeile)("Seal")) = "Ja" Or CStr(.Rows(intZeile)("Seal")) = "Seal" Then
                    drNeueKundeAngebotOffen("Seal") = "Ja"
                Else
                    drNeueKundeAngebotOffen("Seal") = "Nein"
                End If
                drNeueKundeAngebotOffen("Mangelbeschreibung") = .Rows(intZeile)("Mangelbeschreibung")
                ' Every new row starts with offer status "offen".
                drNeueKundeAngebotOffen("Angebot") = "offen"

                ' Hier alle Drei Good Year bezogenen Spalten von Deutschland bis Österreich deklarieren und setzen
                For zähler As Integer = 1 To 3

                    ' " - " (space, dash, space) fills all sixteen columns of each of the three
                    ' slots, so no slot column stays DBNull.
                    drNeueKundeAngebotOffen("Nummer" & zähler) = " - "
                    drNeueKundeAngebotOffen("Fabrikat" & zähler) = " - "
                    drNeueKundeAngebotOffen("Profil" & zähler) = " - "
                    drNeueKundeAngebotOffen("Dimension" & zähler) = " - "
                    drNeueKundeAngebotOffen("Einzelpreis" & zähler) = " - "
                    drNeueKundeAngebotOffen("Anzahl" & zähler) = " - "
                    drNeueKundeAngebotOffen("Gesamt" & zähler) = " - "
                    drNeueKundeAngebotOffen("Montage" & zähler) = " - "
                    drNeueKundeAngebotOffen("Summe" & zähler) = " - "
                    drNeueKundeAngebotOffen("MwSt" & zähler) = " - "
                    drNeueKundeAngebotOffen("Endbetrag" & zähler) = " - "
                    drNeueKundeAngebotOffen("Seal" & zähler) = " - "
                    drNeueKundeAngebotOffen("ServOff" & zähler) = " - "
                    drNeueKundeAngebotOffen("Quelle" & zähler) = " - "
                    drNeueKundeAngebotOffen("Link" & zähler) = " - "
                    drNeueKundeAngebotOffen("Teilenummer" & zähler) = " - "

                Next


                ' Ab hier wird Dimensonsspaten auseinander genommen
                strStücklistungSpaceEntfernen = Replace(.Rows(intZeile)("Dimension").ToString, "ZR", "R")
                ' Parsing works on a copy with "ZR" turned into "R" and then all spaces removed,
                ' so "225/45 ZR17 94Y" becomes "225/45R1794Y".
                strStücklistungSpaceEntfernen = Replace(strStücklistungSpaceEntfernen, " ", "")               ' Entfernt ein eventuelles Leerzeichen in z.B.: "225/45 R17"
                If strStücklistungSpaceEntfernen = "" Then
                    Dim strText As String = "Bitte die Dimension des Kunden-Reifen in Zeile ''" & intZeile + 1 & "'' (Kennzeichen: " & CStr(.Rows(intZeile)("Kennzeichen")) & ") prüfen!"
                    ' The row number in the message is the same 1-based value as the row's ID.
                    MessageBox.Show(strText, "Fehler in: " & m_strModulName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Application.Exit returns to this code, so this row, now with an empty
                    ' dimension, and all remaining rows are still built before the application
                    ' closes.
                    Application.Exit()
                End If
                strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, " ")                ' "XXX/XXX RXX" wird zu "XXX/XXXRXX"
                ' Needed because strRunFlat lives outside the loop; without the reset, a row that
                ' skips run-flat detection would inherit the previous row's code.
                strRunFlat = ""                                                                     ' Runflat setzen

                ' Check ob hier größe als "205/55R16 91V" vorliegt oder als "225/45ZR17 94(Y)", dann gleich ZR in R wandeln.
                If GetDimensionFormatOhneLeerzeichen(strStücklistungSpaceEntfernen) = False Then    ' "XXX/XXXRXX" wird überprüft
                    If CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 1 Then                  ' "XXX/XXXRXX" ist in der Größe nur 1x "/" vorhanden und muß geprüft werden

                        ' Whatever GetSpezi_DimensKategorie returns becomes the RF code.
                        ' "WasAnderes" selects the trimming step below; it stays in strRunFlat,
                        ' but the RF column receives "" for it.
                        strRunFlat = GetSpezi_DimensKategorie(strStücklistungSpaceEntfernen) ' Wenn "XXX/XXXRXX" Endung mit "WasAnderes" identifiziert wurde = "WasAnderes" sonst = die gefundene "Spedi"- Dimensionsänderung. 

                        '##############################################################################################################################
                        ' Wenn Dimension hier als "XXX/XXXRXXWie VO" vorliegt, dann wird der Reifenschutz ("Wie VO") entfernt:
                        If strRunFlat = "WasAnderes" Then
                            ' For each listed letter found, the string is cut right after that
                            ' letter's first occurrence. InStr is 1-based and returns 0 when
                            ' absent; IndexOf gives the 0-based start for Substring. Example:
                            ' "205/55R1691VM+S" becomes "205/55R1691VM" at M, then "205/55R1691V"
                            ' at V.
                            Dim arrReifenschutzMarkierung() = arrSpediDimensionsKategorie
                            '-- For / while starten --------------------------------------------------------------------------------------------------------------------
                            For Each strReifenschutzMarkierung As String In arrReifenschutzMarkierung
                                Dim intPos As Integer = InStr(strStücklistungSpaceEntfernen, strReifenschutzMarkierung) ' wenn die Dimension z.B. "XXX/XXXRXXWie VO" laut-arrSpediDimensionsKategorie beinhaltet, dann wird intPos ein int vergeben
                                If intPos <> 0 Then
                                    strStücklistungSpaceEntfernen = strStücklistungSpaceEntfernen.Substring(0, strStücklistungSpaceEntfernen.IndexOf(strReifenschutzMarkierung)) & strReifenschutzMarkierung
                                End If
                            Next strReifenschutzMarkierung
                        End If

                    End If

                    ' This test also sees strings that went through the one-slash step, but that
                    ' step never adds a slash, so only dimensions that arrived with two slashes
                    ' reach the C check.
                    If CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 2 Then                  ' "XXX/XXXRXX" ist in der Größe 2x "/" vorhanden und muß geprüft bzw. entfernt werden

                        If GetDimensionFormat_RF_C(strStücklistungSpaceEntfernen) Then
                            strRunFlat = "C"
                        End If
                    End If
                End If
                ' RF ends up as "", "C" or whatever other code
                ' GetSpezi_DimensKategorie returned; "WasAnderes" is stored as "".
                drNeueKundeAngebotOffen("RF") = If(strRunFlat = "WasAnderes", "", strRunFlat)
                If strRunFlat <> "" Then
                    ' Replace removes every occurrence of the code, not just a trailing one. With
                    ' "C", any other "C" in the string goes too; with "WasAnderes", the string is
                    ' unchanged unless it contains that exact text.
                    strStücklistungSpaceEntfernen = Replace(strStücklistungSpaceEntfernen, strRunFlat, "")
                End If

                ' Ab hier wird nach dem Dimensionsformat mit oder ohne "R" unterschieden
                If CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 1 Then ' Wenn es eine Dimension mit nur einem "/" ist
                    ' If this format check fails, the row keeps DBNull in Größe, LdWert and kmh.
                    ' The same happens when the string has no slash or more than two.
                    If GetDimensionFormatOhneLeerzeichen(strStücklistungSpaceEntfernen) Then               ' Damit die Dimension mit nur einem "/" überprüft und weitergeschnitten wird

                        ' The speed letter is read as the last character before the removals below
                        ' change the string, e.g. "V" from "205/55R1691V".
                        strSeal = Right(strStücklistungSpaceEntfernen, 1)
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "R")
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "/")

                        ' With R and / taken out, Left keeps seven characters, which are exactly
                        ' width, ratio and rim when these have 3, 2 and 2 digits: "205/55R1691V"
                        ' gives "2055516". Other digit counts shift the cut; a two-digit width,
                        ' for instance, pulls the first load-index digit into Größe.
                        strGröße = Left(strStücklistungSpaceEntfernen, 7)                                                                       ' "XXXXXXX"
                        drNeueKundeAngebotOffen("Größe") = strGröße

                        ' Removing Größe from the string leaves the load index plus speed letter,
                        ' e.g. "91V".
                        strLdWert = ZeichenEnfernen(strStücklistungSpaceEntfernen, strGröße)
                        ' The letter is converted by GetSpeedIndex, and the Int32 kmh column must
                        ' be able to take the result.
                        drNeueKundeAngebotOffen("kmh") = GetSpeedIndex(strSeal)
                        strLdWert = ZeichenEnfernen(strLdWert, strSeal)

                        strLoadBezeichnung = strLdWert
                        ' In this one-slash branch the remainder is stored as is, so anything
                        ' besides a whole number, such as brackets, makes the Int32 assignment
                        ' throw.
                        drNeueKundeAngebotOffen("LdWert") = strLoadBezeichnung

                    End If
                ElseIf CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 2 Then  ' neues "XXX/XXXRXX" soll hier entfernt und in "XXX/XXX" mit Formatierung geändert werden.
                    ' Same split as the one-slash branch, but the load index is additionally
                    ' filtered to digits before storing.
                    If GetDimensionFormatOhneLeerzeichen(strStücklistungSpaceEntfernen) Then
                        ' Das geht z.B. wenn in der Excel die Daten so aussehen: "235/45R17 97" oder "275/30ZR19(Y)" oder "275/35ZR19 96(Y)"

                        strSeal = Right(strStücklistungSpaceEntfernen, 1)   ' "XXX/XXXRXX"  oder "XXX/XXXZRXX"
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "R")  ' "XXX/XXXXXX"
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "/")  ' "XXXXXXXXX"

                        ' The same seven-character cut as above, with the same 3-2-2 digit
                        ' assumption for width, ratio and rim.
                        strGröße = Left(strStücklistungSpaceEntfernen, 7)   ' "XXXXXXX"
                        drNeueKundeAngebotOffen("Größe") = strGröße

                        strLdWert = ZeichenEnfernen(strStücklistungSpaceEntfernen, strGröße)    '  "XX" Nummer(en)
                        drNeueKundeAngebotOffen("kmh") = GetSpeedIndex(strSeal)
                        strLdWert = ZeichenEnfernen(strLdWert, strSeal) '  "XX" Nummer(en)

                        ' Keeps only digits and "-", so "(97)" becomes "97". A range like "91-94"
                        ' passes the filter but cannot convert to the Int32 LdWert column, and
                        ' that assignment throws.
                        Dim sb As New StringBuilder
                        For Each c As Char In strLdWert
                            If Char.IsDigit(c) OrElse c = "-" Then
                                sb.Append(c)
                            End If
                        Next

                        strLoadBezeichnung = sb.ToString()
                        drNeueKundeAngebotOffen("LdWert") = strLoadBezeichnung
                    End If
                End If
                ' *********************************************************************************************************************
                dtNeueKundeAngebotOffen.Rows.Add(drNeueKundeAngebotOffen)
            Next intZeile
        End With
        ' A new dataset on every call; rows from an earlier run are not merged in.
        g_dsAngeboteKundenReifenFürGanzjahr = New DataSet
        g_dsAngeboteKundenReifenFürGanzjahr.Tables.Add(dtNeueKundeAngebotOffen)

    End Sub

    ''' <summary>
    ''' Seasonal twin of GetKundenDatenMailingGanzjahr: same columns, same cleaning and the same
    ''' dimension split. The only difference is that the result replaces
    ''' g_dsAngeboteKundenReifenFürSaison. Both read the same source rows, so calling both yields
    ''' two tables whose IDs match row for row.
    ''' </summary>
    Public Sub GetKundenDatenMailingSaison()


        Dim dtNeueKundeAngebotOffen As New DataTable
        Dim drNeueKundeAngebotOffen As DataRow
        Dim strSeal, strLoadBezeichnung, strGröße, strLdWert, strStücklistungSpaceEntfernen, strRunFlat As String
        ' Same letter list as in the year-round method. The cut it drives ends a "WasAnderes"
        ' dimension after the earliest listed letter it contains.
        Dim arrSpediDimensionsKategorie() = {"F", "G", "J", "K", "L", "M", "N", "P", "Q", "T", "H", "V", "W", "Y", "Z"}


        With dtNeueKundeAngebotOffen
            Dim dcsNeue As DataColumnCollection = .Columns
            dcsNeue.Add("ID", Type.GetType("System.Int32"))
            dcsNeue.Add("Anrede", Type.GetType("System.String"))
            dcsNeue.Add("Titel", Type.GetType("System.String"))
            dcsNeue.Add("Vorname", Type.GetType("System.String"))
            dcsNeue.Add("Name", Type.GetType("System.String"))
            dcsNeue.Add("Firma", Type.GetType("System.String"))
            dcsNeue.Add("Mailadresse", Type.GetType("System.String"))
            dcsNeue.Add("PLZ", Type.GetType("System.String"))
            dcsNeue.Add("Ort", Type.GetType("System.String"))
            dcsNeue.Add("Straße", Type.GetType("System.String"))
            dcsNeue.Add("Kennzeichen", Type.GetType("System.String"))

            dcsNeue.Add("Marke", Type.GetType("System.String"))
            dcsNeue.Add("Reifenmodell", Type.GetType("System.String"))
            dcsNeue.Add("Dimension", Type.GetType("System.String"))
            dcsNeue.Add("Stück", Type.GetType("System.Int32"))
            dcsNeue.Add("Seal", Type.GetType("System.String"))
            dcsNeue.Add("Lagerort", Type.GetType("System.String"))
            dcsNeue.Add("Mangelbeschreibung", Type.GetType("System.String"))

            dcsNeue.Add("Größe", Type.GetType("System.String"))
            ' Int32 typing here means the load index and speed values assigned below must convert
            ' to whole numbers.
            dcsNeue.Add("LdWert", Type.GetType("System.Int32"))
            dcsNeue.Add("kmh", Type.GetType("System.Int32"))
            dcsNeue.Add("RF", Type.GetType("System.String"))
            dcsNeue.Add("Angebot", Type.GetType("System.String"))

            ' Alle leeren Spaten hinzufügen
            For i As Integer = 1 To 3
                dcsNeue.Add("Nummer" & i, Type.GetType("System.String"))
                dcsNeue.Add("Fabrikat" & i, Type.GetType("System.String"))
                dcsNeue.Add("Profil" & i, Type.GetType("System.String"))
                dcsNeue.Add("Dimension" & i, Type.GetType("System.String"))
                dcsNeue.Add("Einzelpreis" & i, Type.GetType("System.String"))
                dcsNeue.Add("Anzahl" & i, Type.GetType("System.String"))
                dcsNeue.Add("Gesamt" & i, Type.GetType("System.String"))
                dcsNeue.Add("Montage" & i, Type.GetType("System.String"))
                dcsNeue.Add("Summe" & i, Type.GetType("System.String"))
                dcsNeue.Add("MwSt" & i, Type.GetType("System.String"))
                dcsNeue.Add("Endbetrag" & i, Type.GetType("System.String"))
                dcsNeue.Add("Seal" & i, Type.GetType("System.String"))
                dcsNeue.Add("ServOff" & i, Type.GetType("System.String"))
                dcsNeue.Add("Quelle" & i, Type.GetType("System.String"))
                dcsNeue.Add("Link" & i, Type.GetType("System.String"))
                dcsNeue.Add("Teilenummer" & i, Type.GetType("System.String"))
            Next

        End With

        With g_dsMangelKundenReifen.Tables(0)

            For intZeile As Integer = 0 To .Rows.Count - 1
                drNeueKundeAngebotOffen = dtNeueKundeAngebotOffen.NewRow

                drNeueKundeAngebotOffen("ID") = intZeile + 1
                drNeueKundeAngebotOffen("Anrede") = .Rows(intZeile)("Anrede")
                drNeueKundeAngebotOffen("Titel") = .Rows(intZeile)("Titel")
                drNeueKundeAngebotOffen("Vorname") = .Rows(intZeile)("Vorname")
                drNeueKundeAngebotOffen("Name") = .Rows(intZeile)("Name")
                drNeueKundeAngebotOffen("Firma") = .Rows(intZeile)("Firma")
                drNeueKundeAngebotOffen("Mailadresse") = .Rows(intZeile)("Mailadresse")
                drNeueKundeAngebotOffen("PLZ") = .Rows(intZeile)("PLZ")
                drNeueKundeAngebotOffen("Ort") = .Rows(intZeile)("Ort")
                drNeueKundeAngebotOffen("Straße") = .Rows(intZeile)("Straße")
                drNeueKundeAngebotOffen("Kennzeichen") = .Rows(intZeile)("Kennzeichen")
                drNeueKundeAngebotOffen("Lagerort") = .Rows(intZeile)("Lagerort")
                drNeueKundeAngebotOffen("Marke") = .Rows(intZeile)("Marke")

                'Check-Daten von Reifenmodell: Wenn kein Txt dann ---> Mod löschen
                Dim strReifenModelText As String = .Rows(intZeile)("Reifenmodell").ToString
                If strReifenModelText <> "" Then
                    strReifenModelText = Regex.Replace(strReifenModelText, " TM", "")
                End If
                drNeueKundeAngebotOffen("Reifenmodell") = strReifenModelText

                drNeueKundeAngebotOffen("Dimension") = Replace(.Rows(intZeile)("Dimension").ToString, "ZR", "R")
                drNeueKundeAngebotOffen("Stück") = .Rows(intZeile)("Stück")
                ' As in the year-round table, both "Ja" and "Seal" count as sealed.
                If CStr(.Rows(intZeile)("Seal")) = "Ja" Or CStr(.Rows(intZeile)("Seal")) = "Seal" Then
                    drNeueKundeAngebotOffen("Seal") = "Ja"
                Else
                    drNeueKundeAngebotOffen("Seal") = "Nein"
                End If
                drNeueKundeAngebotOffen("Mangelbeschreibung") = .Rows(intZeile)("Mangelbeschreibung")
                drNeueKundeAngebotOffen("Angebot") = "offen"

                ' Hier alle Drei Good Year bezogenen Spalten von Deutschland bis Österreich deklarieren und setzen
                For zähler As Integer = 1 To 3

                    drNeueKundeAngebotOffen("Nummer" & zähler) = " - "
                    drNeueKundeAngebotOffen("Fabrikat" & zähler) = " - "
                    drNeueKundeAngebotOffen("Profil" & zähler) = " - "
                    drNeueKundeAngebotOffen("Dimension" & zähler) = " - "
                    drNeueKundeAngebotOffen("Einzelpreis" & zähler) = " - "
                    drNeueKundeAngebotOffen("Anzahl" & zähler) = " - "
                    drNeueKundeAngebotOffen("Gesamt" & zähler) = " - "
                    drNeueKundeAngebotOffen("Montage" & zähler) = " - "
                    drNeueKundeAngebotOffen("Summe" & zähler) = " - "
                    drNeueKundeAngebotOffen("MwSt" & zähler) = " - "
                    drNeueKundeAngebotOffen("Endbetrag" & zähler) = " - "
                    drNeueKundeAngebotOffen("Seal" & zähler) = " - "
                    drNeueKundeAngebotOffen("ServOff" & zähler) = " - "
                    drNeueKundeAngebotOffen("Quelle" & zähler) = " - "
                    drNeueKundeAngebotOffen("Link" & zähler) = " - "
                    drNeueKundeAngebotOffen("Teilenummer" & zähler) = " - "

                Next


                ' Ab hier wird Dimensonsspaten auseinander genommen
                strStücklistungSpaceEntfernen = Replace(.Rows(intZeile)("Dimension").ToString, "ZR", "R")
                strStücklistungSpaceEntfernen = Replace(strStücklistungSpaceEntfernen, " ", "")               ' Entfernt ein eventuelles Leerzeichen in z.B.: "225/45 R17"
                If strStücklistungSpaceEntfernen = "" Then
                    Dim strText As String = "Bitte die Dimension des Kunden-Reifen in Zeile ''" & intZeile + 1 & "'' (Kennzeichen: " & CStr(.Rows(intZeile)("Kennzeichen")) & ") prüfen!"
                    MessageBox.Show(strText, "Fehler in: " & m_strModulName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Execution continues after Application.Exit here as well, so the remaining
                    ' rows are still built before the application closes.
                    Application.Exit()
                End If
                strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, " ")                ' "XXX/XXX RXX" wird zu "XXX/XXXRXX"
                strRunFlat = ""                                                                     ' Runflat setzen

                ' Check ob hier größe als "205/55R16 91V" vorliegt oder als "225/45ZR17 94(Y)", dann gleich ZR in R wandeln.
                If GetDimensionFormatOhneLeerzeichen(strStücklistungSpaceEntfernen) = False Then    ' "XXX/XXXRXX" wird überprüft
                    If CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 1 Then                  ' "XXX/XXXRXX" ist in der Größe nur 1x "/" vorhanden und muß geprüft werden

                        strRunFlat = GetSpezi_DimensKategorie(strStücklistungSpaceEntfernen) ' Wenn "XXX/XXXRXX" Endung mit "WasAnderes" identifiziert wurde = "WasAnderes" sonst = die gefundene "Spedi"- Dimensionsänderung. 

                        '##############################################################################################################################
                        ' Wenn Dimension hier als "XXX/XXXRXXWie VO" vorliegt, dann wird der Reifenschutz ("Wie VO") entfernt:
                        If strRunFlat = "WasAnderes" Then
                            Dim arrReifenschutzMarkierung() = arrSpediDimensionsKategorie
                            '-- For / while starten --------------------------------------------------------------------------------------------------------------------
                            For Each strReifenschutzMarkierung As String In arrReifenschutzMarkierung
                                Dim intPos As Integer = InStr(strStücklistungSpaceEntfernen, strReifenschutzMarkierung) ' wenn die Dimension z.B. "XXX/XXXRXXWie VO" laut-arrSpediDimensionsKategorie beinhaltet, dann wird intPos ein int vergeben
                                If intPos <> 0 Then
                                    ' Cuts after the first occurrence of the letter, e.g.
                                    ' "205/55R1691VM+S" ends as "205/55R1691V" once both M and V
                                    ' have been processed.
                                    strStücklistungSpaceEntfernen = strStücklistungSpaceEntfernen.Substring(0, strStücklistungSpaceEntfernen.IndexOf(strReifenschutzMarkierung)) & strReifenschutzMarkierung
                                End If
                            Next strReifenschutzMarkierung
                        End If

                    End If

                    If CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 2 Then                  ' "XXX/XXXRXX" ist in der Größe 2x "/" vorhanden und muß geprüft bzw. entfernt werden

                        If GetDimensionFormat_RF_C(strStücklistungSpaceEntfernen) Then
                            strRunFlat = "C"
                        End If
                    End If
                End If
                drNeueKundeAngebotOffen("RF") = If(strRunFlat = "WasAnderes", "", strRunFlat)
                If strRunFlat <> "" Then
                    ' Removes every occurrence of the RF code, so a "C" elsewhere in the dimension
                    ' disappears too before the split.
                    strStücklistungSpaceEntfernen = Replace(strStücklistungSpaceEntfernen, strRunFlat, "")
                End If

                ' Ab hier wird nach dem Dimensionsformat mit oder ohne "R" unterschieden
                If CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 1 Then ' Wenn es eine Dimension mit nur einem "/" ist
                    If GetDimensionFormatOhneLeerzeichen(strStücklistungSpaceEntfernen) Then               ' Damit die Dimension mit nur einem "/" überprüft und weitergeschnitten wird

                        strSeal = Right(strStücklistungSpaceEntfernen, 1)
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "R")
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "/")

                        ' Seven characters cover width, ratio and rim only for the 3-2-2 digit
                        ' form, e.g. "2055516" from "205/55R16".
                        strGröße = Left(strStücklistungSpaceEntfernen, 7)                                                                       ' "XXXXXXX"
                        drNeueKundeAngebotOffen("Größe") = strGröße

                        strLdWert = ZeichenEnfernen(strStücklistungSpaceEntfernen, strGröße)
                        drNeueKundeAngebotOffen("kmh") = GetSpeedIndex(strSeal)
                        strLdWert = ZeichenEnfernen(strLdWert, strSeal)

                        strLoadBezeichnung = strLdWert
                        ' Stored unfiltered, so the remainder must be a plain whole number for the
                        ' Int32 column.
                        drNeueKundeAngebotOffen("LdWert") = strLoadBezeichnung

                    End If
                ElseIf CountCharacter(strStücklistungSpaceEntfernen, "/"c) = 2 Then  ' neues "XXX/XXXRXX" soll hier entfernt und in "XXX/XXX" mit Formatierung geändert werden.
                    If GetDimensionFormatOhneLeerzeichen(strStücklistungSpaceEntfernen) Then
                        ' Das geht z.B. wenn in der Excel die Daten so aussehen: "235/45R17 97" oder "275/30ZR19(Y)" oder "275/35ZR19 96(Y)"

                        strSeal = Right(strStücklistungSpaceEntfernen, 1)   ' "XXX/XXXRXX"  oder "XXX/XXXZRXX"
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "R")  ' "XXX/XXXXXX"
                        strStücklistungSpaceEntfernen = ZeichenEnfernen(strStücklistungSpaceEntfernen, "/")  ' "XXXXXXXXX"

                        strGröße = Left(strStücklistungSpaceEntfernen, 7)   ' "XXXXXXX"
                        drNeueKundeAngebotOffen("Größe") = strGröße

                        strLdWert = ZeichenEnfernen(strStücklistungSpaceEntfernen, strGröße)    '  "XX" Nummer(en)
                        drNeueKundeAngebotOffen("kmh") = GetSpeedIndex(strSeal)
                        strLdWert = ZeichenEnfernen(strLdWert, strSeal) '  "XX" Nummer(en)

                        ' Digit-and-dash filter as in the year-round method; a range such as
                        ' "91-94" survives it but fails on the Int32 column.
                        Dim sb As New StringBuilder
                        For Each c As Char In strLdWert
                            If Char.IsDigit(c) OrElse c = "-" Then
                                sb.Append(c)
                            End If
                        Next

                        strLoadBezeichnung = sb.ToString()
                        drNeueKundeAngebotOffen("LdWert") = strLoadBezeichnung
                    End If
                End If
                ' *********************************************************************************************************************
                dtNeueKundeAngebotOffen.Rows.Add(drNeueKundeAngebotOffen)
            Next intZeile
        End With
        ' Replaced wholesale on every call, like the year-round dataset.
        g_dsAngeboteKundenReifenFürSaison = New DataSet
        g_dsAngeboteKundenReifenFürSaison.Tables.Add(dtNeueKundeAngebotOffen)
    End Sub

    ''' <summary>
    ''' Checks a customer profile name against the shared view. The LIKE filter narrows the rows,
    ''' then position 2 of each remaining row must equal strProfil exactly. Returns "" on a match
    ''' and "check" otherwise, counting each miss in g_intAnzahlFalscheBezeichnungProfilDesKunden.
    ''' </summary>
    Private Function PrüfeKundenReifenProfil(ByVal strProfil As String) As String
        Dim intPos As Integer = 0
        PrüfeKundenReifenProfil = ""
        ' Quotes are doubled so that a quote inside the name cannot end the filter literal.
        ' Without wildcards LIKE matches whole values, but a "*" or "%" in the name acts as a
        ' wildcard, and DataView comparisons ignore case unless the table's CaseSensitive is set;
        ' hence the exact comparison that follows.
        m_dvFilterReifenFabrikatProfil.RowFilter = "Profil LIKE'" & Replace(strProfil, "'", "''") & "'"
        ' The sort order has no effect on the result, since any exact match ends the search.
        m_dvFilterReifenFabrikatProfil.Sort = "Profil ASC"
        For Each dvRowView As DataRowView In m_dvFilterReifenFabrikatProfil
            Dim drFilterRow As DataRow = dvRowView.Row
            ' The comparison uses position 2, while the filter uses the column name Profil; both
            ' must refer to the same column for a match to be found.
            If drFilterRow.Item(2).ToString = strProfil Then
                intPos = 1
                ' Leaving here keeps the "" set above as the result and skips the miss counter.
                Exit Function
            End If
        Next

        If intPos = 0 Then
            PrüfeKundenReifenProfil = "check"
            ' The counter is global and never reset in this module, so it keeps growing across
            ' calls.
            g_intAnzahlFalscheBezeichnungProfilDesKunden = g_intAnzahlFalscheBezeichnungProfilDesKunden + 1
        End If
    End Function

    ''' <summary>
    ''' Same check for a make name: LIKE filter on Fabrikat, then an exact comparison at position 1.
    ''' Returns "" on a match, otherwise "check" and a count in
    ''' g_intAnzahlFalscheBezeichnungFabrikatDesKunden.
    ''' </summary>
    Private Function PrüfeKundenReifenMarke(ByVal strMarke As String) As String
        Dim intPos As Integer = 0
        PrüfeKundenReifenMarke = ""
        ' Same quote doubling and case-insensitive, wildcard-aware LIKE as in the profile check;
        ' this call replaces any profile filter left on the shared view.
        m_dvFilterReifenFabrikatProfil.RowFilter = "Fabrikat LIKE'" & Replace(strMarke, "'", "''") & "'"
        m_dvFilterReifenFabrikatProfil.Sort = "Fabrikat ASC"
        For Each dvRowView As DataRowView In m_dvFilterReifenFabrikatProfil
            Dim drFilterRow As DataRow = dvRowView.Row
            ' Position 1 must be the Fabrikat column for the filtered rows to be able to match.
            If drFilterRow.Item(1).ToString = strMarke Then
                intPos = 1
                Exit Function
            End If
        Next

        If intPos = 0 Then
            PrüfeKundenReifenMarke = "check"
            ' Accumulates across calls like the profile counter; nothing in this module resets it.
            g_intAnzahlFalscheBezeichnungFabrikatDesKunden = g_intAnzahlFalscheBezeichnungFabrikatDesKunden + 1
        End If
    End Function

End Module
