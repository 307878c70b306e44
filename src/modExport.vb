Module modExport
	''' <summary>
	''' Built once when the module is first used, as two-digit year, month and day, so every offer
	''' number in one run carries the same six-digit date even if the run passes midnight.
	''' </summary>
	Private Datum As String = DateTime.Now.ToString("yy") & DateTime.Now.ToString("MM") & DateTime.Now.ToString("dd")
	Private kultur As New System.Globalization.CultureInfo("de-DE")

	Public Function StarteExportFürSaison() As Boolean
		Dim intAngebotsNummer As Integer = 1

		' Each row of this table is one customer, and the offer columns for that customer are
		' written back into the same row.
		Dim dtKunden As DataTable = g_dsAngeboteKundenReifenFürSaison.Tables(0)
		frmMain.pbToolStrip.Maximum = Math.Max(0, dtKunden.Rows.Count - 1)

		' The loop index is a row position, and the called methods use it both as the row to read
		' and as the customer part of the offer number.
		For intKunde As Integer = 0 To dtKunden.Rows.Count - 1

			' GetKundenReifenFürSaison must run first for each customer because it sets
			' g_intAnzahlReifenDesKunden, which the offer pricing reads; the candidate tyre IDs
			' are read from g_arrReifenIDSaison after it returns.
			If GetKundenReifenFürSaison(intKunde) Then
				' A zero in the first position means no candidate tyres, so the customer gets no
				' offers; zero entries further on are skipped one by one.
				If g_arrReifenIDSaison(0) > 0 Then
					For Each intReifenID As Integer In g_arrReifenIDSaison
						If intReifenID > 0 Then
							' The slot number only advances on success, so filled slots stay
							' contiguous from 1, for example IDs 12, 0, 40 fill slots 1 and 2.
							If GetAngebotAusReifenDatenFürSaison(intKunde, intReifenID, intAngebotsNummer) Then intAngebotsNummer += 1
						End If
					Next
				End If
			End If

			' Slots restart at 1 for the next customer, because each customer row has its own
			' Nummer1, Nummer2 and further columns.
			intAngebotsNummer = 1
			' The bar's Maximum is the last row index, so the last customer sets the bar to full.
			frmMain.pbToolStrip.Value = intKunde

		Next

		dtKunden = Nothing
		Return True
	End Function

	Public Function StarteExportFürGanzjahr() As Boolean
		Dim intAngebotsNummer As Integer = 1

		Dim dtKunden As DataTable = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0)
		frmMain.pbToolStrip.Maximum = Math.Max(0, dtKunden.Rows.Count - 1)

		For intKunde As Integer = 0 To dtKunden.Rows.Count - 1

			' GetKundenReifenFürGanzjahr returns False for a customer row whose values cannot be
			' read, so that customer is skipped.
			If GetKundenReifenFürGanzjahr(intKunde) Then
				If g_arrReifenIDGanzjahr(0) > 0 Then
					For Each intReifenID As Integer In g_arrReifenIDGanzjahr
						If intReifenID > 0 Then
							If GetAngebotAusReifenDatenFürGanzjahr(intKunde, intReifenID, intAngebotsNummer) Then intAngebotsNummer += 1
						End If
					Next
				End If
			End If

			' Slots restart at 1 for the next customer row.
			intAngebotsNummer = 1
			frmMain.pbToolStrip.Value = intKunde
		Next

		dtKunden = Nothing
		Return True
	End Function
	''' <summary>
	''' Writes one offer into the columns whose names end in the slot number, for example Fabrikat2
	''' and Endbetrag2 for slot 2; the count comes from g_intAnzahlReifenDesKunden as set for the
	''' same customer just before.
	''' </summary>
	Public Function GetAngebotAusReifenDatenFürSaison(ByVal intKundenIndex As Integer, ByVal intReifenID As Integer, ByVal intAngebotsNummer As Integer) As Boolean
		' Datendatei exportieren

		Dim strAngebot As String = Left$(g_strSaison, 1) & Datum & "/" & intReifenID & "/" & intKundenIndex + 1 & "/" & intAngebotsNummer
		Dim rowIndex As Integer
		Dim row As DataRow
		Dim dtExportAngebotDaten As New DataTable
		Dim dblEinzelPreis As Double
		Dim dblEndsumme As Double
		Dim dblMwSt As Double

		With g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKundenIndex)
			.Item("Nummer" & intAngebotsNummer) = strAngebot

			' DataView.Find returns -1 for an ID not in the view, and the Rows lookup then throws.
			rowIndex = g_dvFindeReifenDatensatzAus_Saison.Find(intReifenID)
			row = g_dsReifenListe_Saison.Tables(0).Rows(rowIndex)

			' Hier die Angebotsdaten übertragen
			.Item("Fabrikat" & intAngebotsNummer) = row.Item("Fabrikat")
			.Item("Profil" & intAngebotsNummer) = row.Item("Profil")
			.Item("Dimension" & intAngebotsNummer) = row.Item("Dimension")
			.Item("Seal" & intAngebotsNummer) = row.Item("Seal")
			.Item("ServOff" & intAngebotsNummer) = row.Item("ServOff")
			.Item("Quelle" & intAngebotsNummer) = row.Item("Quelle")
			.Item("Link" & intAngebotsNummer) = row.Item("Link")
			.Item("Teilenummer" & intAngebotsNummer) = row.Item("Teilenummer")

			dblEinzelPreis = 0
			dblEndsumme = 0
			dblMwSt = 0

			' Slot 1 and even counts offer exactly the customer's count; an odd count in a later
			' slot is rounded up to the next even number, so for 3 tyres slot 1 offers 3 with
			' three-tyre fitting and slot 2 offers 4 with four-tyre fitting.
			If intAngebotsNummer = 1 Or g_intAnzahlReifenDesKunden Mod 2 = 0 Then
				.Item("Anzahl" & intAngebotsNummer) = g_intAnzahlReifenDesKunden
				dblEinzelPreis = CDbl(row.Item("Netto"))
				.Item("Einzelpreis" & intAngebotsNummer) = dblEinzelPreis.ToString("F2")
				.Item("Gesamt" & intAngebotsNummer) = (dblEinzelPreis * g_intAnzahlReifenDesKunden).ToString("F2")
				' A count outside 1 to 4 matches no case, so no Montage value is written and Summe
				' stays 0.
				Select Case g_intAnzahlReifenDesKunden
					Case 1
						.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoEinenReifen.ToString("F2")
						dblEndsumme = dblEinzelPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoEinenReifen
					Case 2
						.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoZweiReifen.ToString("F2")
						dblEndsumme = dblEinzelPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoZweiReifen
					Case 3
						.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoDreiReifen.ToString("F2")
						dblEndsumme = dblEinzelPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoDreiReifen
					Case 4
						.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoVierReifen.ToString("F2")
						dblEndsumme = dblEinzelPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoVierReifen
				End Select
			Else
				' This branch is only reached with an odd count, and only 1 and 3 have fitting
				' cases below, giving 2 or 4 tyres.
				.Item("Anzahl" & intAngebotsNummer) = g_intAnzahlReifenDesKunden + 1
				dblEinzelPreis = CDbl(row.Item("Netto"))
				.Item("Einzelpreis" & intAngebotsNummer) = dblEinzelPreis.ToString("F2")
				.Item("Gesamt" & intAngebotsNummer) = (dblEinzelPreis * (g_intAnzahlReifenDesKunden + 1)).ToString("F2")
				Select Case g_intAnzahlReifenDesKunden
					Case 1
						.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoZweiReifen.ToString("F2")
						dblEndsumme = dblEinzelPreis * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoZweiReifen
					Case 3
						.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoVierReifen.ToString("F2")
						dblEndsumme = dblEinzelPreis * (g_intAnzahlReifenDesKunden + 1) + g_dblMontageKostenNettoVierReifen
				End Select
			End If
			' Summe is the net tyre total plus fitting; VAT is that net value times g_dblMwStSatz,
			' for example 400.00 at a rate of 0.19 gives 76.00 and an Endbetrag of 476.00.
			.Item("Summe" & intAngebotsNummer) = dblEndsumme.ToString("F2")
			dblMwSt = dblEndsumme * g_dblMwStSatz
			.Item("MwSt" & intAngebotsNummer) = dblMwSt.ToString("F2")
			dblEndsumme += dblMwSt
			dblEndsumme = dblEndsumme
			.Item("Endbetrag" & intAngebotsNummer) = dblEndsumme.ToString("F2")


			'Update der Umsätze
			If Not bolUmsatzBerechnet Then
				' Gross amounts are added per slot only while bolUmsatzBerechnet is false, and
				' slots above 3 never count toward revenue.
				Select Case intAngebotsNummer
					Case 1
						sngUmsatzAngebot1 += dblEndsumme
					Case 2
						sngUmsatzAngebot2 += dblEndsumme
					Case 3
						sngUmsatzAngebot3 += dblEndsumme
				End Select
			End If
		End With


		Return True
	End Function
	''' <summary>
	''' All-season offers always show 4 tyres with the four-tyre fitting cost; Summe multiplies by
	''' g_intAnzahlReifenDesKunden, which GetKundenReifenFürGanzjahr sets to 4, so it must run
	''' before this for the row to agree with Gesamt.
	''' </summary>
	Public Function GetAngebotAusReifenDatenFürGanzjahr(ByVal intKundenIndex As Integer, ByVal intReifenID As Integer, ByVal intAngebotsNummer As Integer) As Boolean
		' Datendatei exportieren

		Dim strAngebot As String = Left$(g_strSaison, 1) & Datum & "/" & intReifenID & "/" & intKundenIndex + 1 & "/" & intAngebotsNummer
		Dim rowIndex As Integer
		Dim row As DataRow
		Dim dtExportAngebotDaten As New DataTable
		Dim dblEinzelPreis As Double
		Dim dblEndsumme As Double
		Dim dblMwSt As Double

		With g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKundenIndex)
			.Item("Nummer" & intAngebotsNummer) = strAngebot

			' As with the seasonal view, an unknown ID gives -1 and the row lookup throws.
			rowIndex = g_dvFindeReifenDatensatzAus_Ganzjahr.Find(intReifenID)
			row = g_dsReifenListe_Ganzjahr.Tables(0).Rows(rowIndex)

			' Hier die Angebotsdaten übertragen
			.Item("Fabrikat" & intAngebotsNummer) = row.Item("Fabrikat")
			.Item("Profil" & intAngebotsNummer) = row.Item("Profil")
			.Item("Dimension" & intAngebotsNummer) = row.Item("Dimension")
			.Item("Seal" & intAngebotsNummer) = row.Item("Seal")
			.Item("ServOff" & intAngebotsNummer) = row.Item("ServOff")
			.Item("Quelle" & intAngebotsNummer) = row.Item("Quelle")
			.Item("Link" & intAngebotsNummer) = row.Item("Link")
			.Item("Teilenummer" & intAngebotsNummer) = row.Item("Teilenummer")

			dblEinzelPreis = 0
			dblEndsumme = 0
			dblMwSt = 0

			.Item("Anzahl" & intAngebotsNummer) = 4
			dblEinzelPreis = CDbl(row.Item("Netto"))
			.Item("Einzelpreis" & intAngebotsNummer) = dblEinzelPreis.ToString("F2")
			.Item("Gesamt" & intAngebotsNummer) = (dblEinzelPreis * 4).ToString("F2")
			.Item("Montage" & intAngebotsNummer) = g_dblMontageKostenNettoVierReifen.ToString("F2")
			dblEndsumme = dblEinzelPreis * g_intAnzahlReifenDesKunden + g_dblMontageKostenNettoVierReifen

			.Item("Summe" & intAngebotsNummer) = dblEndsumme.ToString("F2")
			' Same VAT step as the seasonal offer, but no revenue totals are updated for
			' all-season offers.
			dblMwSt = dblEndsumme * g_dblMwStSatz
			.Item("MwSt" & intAngebotsNummer) = dblMwSt.ToString("F2")
			dblEndsumme += dblMwSt
			dblEndsumme = dblEndsumme
			.Item("Endbetrag" & intAngebotsNummer) = dblEndsumme.ToString("F2")
		End With


		Return True
	End Function

	''' <summary>
	''' The parameter is a row position in the seasonal customer table, not a database key; the
	''' method reads the customer's tyre, sets the shared tyre count, then runs the filter and offer
	''' search.
	''' </summary>
	Public Function GetKundenReifenFürSaison(ByVal intKunden_ID As Integer) As Boolean

		' Hier die Reifendaten des Kunden auslesen

		Dim strMarke_Kundenreifen As String
		Dim strModell_Kundenreifen As String
		Dim strReifengröße_Kundenreifen As String
		Dim intKMH_Kundenreifen As Integer
		Dim intLdWert_Kundenreifen As Integer
		Dim strRF_Kundenreifen As String

		Dim strSealReifen As String

		If Not getDaten_Validierung(intKunden_ID) Then GetKundenReifenFürSaison = False

		Dim intAnzahlReifenProKunde As Integer

		' The size is read on its own first, so a row without a readable size returns False before
		' any other shared state is touched.
		Try
			g_strReifengröße_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("Größe")
		Catch ex As Exception
			Return False
		End Try


		' Any failed read or conversion, such as an empty kmh or Stück cell going into an Integer,
		' and any exception from the filter or offer calls lands in the Catch below.
		Try

			strMarke_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("Marke")
			strModell_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("Reifenmodell")
			strReifengröße_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("Größe")
			intKMH_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("kmh")
			intLdWert_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("LdWert")
			strRF_Kundenreifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("RF")
			intAnzahlReifenProKunde = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("Stück")
			strSealReifen = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKunden_ID).Item("Seal")


			cls_ReifenDesKunden = New clsReifen(strMarke_Kundenreifen, strModell_Kundenreifen, strReifengröße_Kundenreifen, intKMH_Kundenreifen, intLdWert_Kundenreifen, strRF_Kundenreifen, strSealReifen, intAnzahlReifenProKunde)
			With cls_ReifenDesKunden
				Dim strProfil As String = .Profil

				' When this flag is set, the count already held in g_intAnzahlReifenDesKunden is
				' kept instead of the customer's own count.
				If Not g_bolStückzahlReifenÄndern Then
					g_intAnzahlReifenDesKunden = .AnzahlReifen
				End If
				Dim intSpeedIndex As Integer = .WertSpeedIndex

				' The all-season setting always forces 4 and skips the plus-one, even-count and
				' Seal rules below.
				If g_strSaison = "Ganzjahr" Then
					g_intAnzahlReifenDesKunden = 4
				Else
					' Ist die Option zur Berechnung der Anzahl der Reifen aktiv
					If g_bolAnzahlReifenDesKundenPlusEins Then
						' Adds one to the count chosen above, for example 2 becomes 3.
						g_intAnzahlReifenDesKunden += 1
					End If

					' Bei Bedarf nur gerade Anzahl Reifen anbieten
					If g_Nur_Gerade_Anzhal_Reifen_anbieten Then
						' This tests the customer's original count, not the adjusted one, so with
						' both options a count of 3 ends at 4, while a count of 2 with plus-one
						' stays at 3.
						If .AnzahlReifen = 1 Or .AnzahlReifen = 3 Then g_intAnzahlReifenDesKunden = .AnzahlReifen + 1
					End If

					' Versuch: Seal im Profil eintragen
					If .SealReifen = "Ja" Then
						' Only the local copy of the profile gets " Seal", and only once, so the
						' filter searches for Seal tyres without changing the customer object.
						If InStr(.Profil, "Seal") = 0 Then
							strProfil = strProfil & " " & "Seal"
						End If
					End If
				End If

				' Jetzt den Filter erstellen für Angebote und diesen anwenden
				' Aber nur, wenn die Reifen bestimmte Vorgaben erfüllen
				GetReifenSucheFavoritenSaison(SetReifenFilter(.Fabrikat, strProfil, .Größe, intSpeedIndex, .LastIndex, .RF, .SealReifen, False, False, True))

				'Jetzt wird ermittelt welche Angebote für den ausgewählten Reifen möglich sind
				GetReifenAngeboteFürSaison(False)
			End With
		Catch ex As Exception
			' Returning False makes StarteExportFürSaison skip this customer and move on to the
			' next row.
			Return False
		End Try

		Return True

	End Function
	''' <summary>
	''' Same steps as the seasonal method on the all-season table, but the count is always 4 and the
	''' profile is passed to the filter unchanged.
	''' </summary>
	Public Function GetKundenReifenFürGanzjahr(ByVal intKunden_ID As Integer) As Boolean

		' Hier die Reifendaten des Kunden auslesen

		Dim strMarke_Kundenreifen As String
		Dim strModell_Kundenreifen As String
		Dim strReifengröße_Kundenreifen As String
		Dim intKMH_Kundenreifen As Integer
		Dim intLdWert_Kundenreifen As Integer
		Dim strRF_Kundenreifen As String

		Dim strSealReifen As String

		If Not getDaten_Validierung(intKunden_ID) Then GetKundenReifenFürGanzjahr = False

		Dim intAnzahlReifenProKunde As Integer

		Try
			' This first read is guarded on its own; a missing size returns False.
			g_strReifengröße_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("Größe")
		Catch ex As Exception
			Return False
		End Try


		' A bad value in these reads returns False, so the caller skips this customer.
		Try
			strMarke_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("Marke")
			strModell_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("Reifenmodell")
			strReifengröße_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("Größe")
			intKMH_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("kmh")
			intLdWert_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("LdWert")
			strRF_Kundenreifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("RF")
			intAnzahlReifenProKunde = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("Stück")
			strSealReifen = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKunden_ID).Item("Seal")
		Catch ex As Exception
			Return False
		End Try


		cls_ReifenDesKunden = New clsReifen(strMarke_Kundenreifen, strModell_Kundenreifen, strReifengröße_Kundenreifen, intKMH_Kundenreifen, intLdWert_Kundenreifen, strRF_Kundenreifen, strSealReifen, intAnzahlReifenProKunde)
		With cls_ReifenDesKunden
			Dim strProfil As String = .Profil
			' The customer's own count is overwritten a few lines below.
			g_intAnzahlReifenDesKunden = .AnzahlReifen

			Dim intSpeedIndex As Integer = .WertSpeedIndex

			' The fixed 4 is what GetAngebotAusReifenDatenFürGanzjahr multiplies the unit price by
			' for Summe.
			g_intAnzahlReifenDesKunden = 4

			' Jetzt den Filter erstellen für Angebote und diesen anwenden
			' Aber nur, wenn die Reifen bestimmte Vorgaben erfüllen
			GetReifenSucheFavoritenGanzjahr(SetReifenFilter(.Fabrikat, strProfil, .Größe, intSpeedIndex, .LastIndex, .RF, .SealReifen, False, False, True))

			'Jetzt wird ermittelt welche Angebote für den ausgewählten Reifen möglich sind
			GetReifenAngeboteFürGanzjahr(False)
		End With


		Return True

	End Function


End Module
