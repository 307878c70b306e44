Module modMail

    ''' <summary>
    ''' Offer row in use, set by sende_E_Mail before its address and offer name are read.
    ''' </summary>
    Private m_drKundenReifen_Angebot As DataRow

    ''' <summary>
    ''' Picks the customer's offer row, builds the offer file path, fills subject and body from
    ''' configuration and passes all of it to EmailMitOutlookVersenden.
    ''' </summary>
    Public Function sende_E_Mail(intKundenID As Integer, GleichSenden As Boolean, bolGanzjahr As Boolean, strSaison As String) As Boolean

        Dim strAngebotPfad As String = ""

        ' A non-empty season selects the seasonal or all-season set, and an empty one a manual
        ' offer. With strSaison "Winter" and bolGanzjahr set, the path is
        ' g_strPfadTool\Angebote\<yyyy>\Ganzjahr_<yy>\Winterfelge\ plus the Angebot column.
        If strSaison <> "" Then
            SetAngebotJeKundeHTML(intKundenID, bolGanzjahr, strSaison)
            If bolGanzjahr Then
                m_drKundenReifen_Angebot = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKundenID)
                strAngebotPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Ganzjahr_" & DateTime.Now.ToString("yy") & "\" & strSaison & "felge\" & CStr(m_drKundenReifen_Angebot.Item("Angebot"))
            Else
                m_drKundenReifen_Angebot = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKundenID)
                strAngebotPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot.Item("Angebot"))
            End If
        Else
            ' Manual offers use row intKundenID - 1, while the seasonal sets use row intKundenID.
            m_drKundenReifen_Angebot = g_dsAngeboteKundenReifenManuell.Tables(0).Rows(intKundenID - 1)
            strAngebotPfad = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & "Manuell_" & DateTime.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot.Item("Angebot"))
        End If

        Dim MailAdresse As String = m_drKundenReifen_Angebot.Item("Mailadresse")

        ' When sending directly, a customer without an address or without an offer file on disk
        ' gets no mail.
        If GleichSenden Then If (MailAdresse = "") Or Not IO.File.Exists(strAngebotPfad) Then Return True

        ' Subject and body come from configuration entries 40 and 41, with placeholders filled
        ' before umlauts are replaced.
        Dim strBetreff As String = UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(40, 1)))
        Dim strMailText As String = SetHTML_Gerüst(UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(41, 1))))
        strMailText = strMailText.Replace("Sehr geehrte Firma", "Sehr geehrte Damen und Herren")

        If EmailMitOutlookVersenden(MailAdresse, strBetreff, strMailText, GleichSenden, strAngebotPfad) Then
            Return True
        Else
            Return True
        End If

    End Function

    Public Function EmailMitOutlookVersenden(An As String, Betreff As String, MailText As String, GleichSenden As Boolean, Optional Anhang As String = "") As Boolean
        Try
            Dim outlookApp As Object = CreateObject("Outlook.Application")
            Dim olMail As Object = outlookApp.CreateItem(0)

            ' For user level 9 every mail goes to a fixed address instead of the customer.
            If g_intNutzerStufe = 9 Then An = "testempfaenger@beispiel.example"
            With olMail
                ' Display runs first, so HTMLBody already holds Outlook's default content and the
                ' text is placed in front of it.
                .Display()
                If MailText <> "" Then
                    .HTMLbody = MailText.Replace(vbCrLf, "<br>") & olMail.HTMLBody
                End If
                ' The HTML copy's path is derived by swapping ".pdf" for ".html", so both formats
                ' are attached.
                If Anhang <> "" Then
                    .Attachments.Add(Anhang)
                    .Attachments.Add(Anhang.Replace(".pdf", ".html"))
                End If
                olMail.To = An
                olMail.Subject = Betreff

                If GleichSenden Then
                    .Send()
                Else
                    .Display()
                End If
            End With
            outlookApp = Nothing
            olMail = Nothing
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Wraps the text in a minimal HTML page with one 14px Arial paragraph.
    ''' </summary>
    Private Function SetHTML_Gerüst(strMailText As String) As String
        Dim strHTML As String

        strHTML = "<!doctype html>"
        strHTML += "<!DOCTYPE html PUBLIC "" "">"
        strHTML += "<html>"
        strHTML += "<head>"
        strHTML += "<meta charset=""utf-8"">"
        strHTML += "<title>Reifen-Angebot</title>"
        strHTML += "</head>"
        strHTML += "<body>"
        strHTML += "<p style=""font-size:14px; font-family: arial, sans-serif;"">"
        strHTML += strMailText
        strHTML += "</p>"
        strHTML += "</body>"
        strHTML += "</html>"

        Return strHTML
    End Function

End Module
