Module modTextVorschauHTML
    Public Sub SetTextVorschauHTML(strTextVorschau As String)
        ' Every preview overwrites the same TextVorschau.html file in the Angebote folder under
        ' g_strPfadTool.
        Dim strPfadUndNamenTextVorschau As String = g_strPfadTool & "\Angebote\" & "TextVorschau.html"
        ' The argument is passed ByRef, so strTextVorschau here also ends up with its umlauts
        ' replaced.
        Dim StrAngebot As String = ErstelleTextVorschauInHTML(strTextVorschau)

        ' Schreibe den String in die Datei
        System.IO.File.WriteAllText(strPfadUndNamenTextVorschau, StrAngebot)

        ' Prüfe, ob die Datei existiert
        If System.IO.File.Exists(strPfadUndNamenTextVorschau) Then
            Try
            Catch ex As Exception
                MessageBox.Show("Die Datei konnte nicht geöffnet werden: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Die angegebene Datei existiert nicht: " & strPfadUndNamenTextVorschau)
        End If
    End Sub

    ''' <summary>
    ''' alle Daten werden in html zusammengebaut und dort eingetragen.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Function ErstelleTextVorschauInHTML(ByRef strTextVorschau As String) As String
        'strHTML ist die HTML-Datei
        Dim strHtml As String
        ' Umlauts are replaced before the text is inserted into the page. Because the parameter is
        ' ByRef, the caller's variable changes as well.
        strTextVorschau = UmlauteSuchenUndErsetzen(strTextVorschau)
        strHtml = "<!doctype html>" & vbCrLf
        strHtml &= "<!DOCTYPE html PUBLIC "" "">" & vbCrLf
        strHtml &= "<html>" & vbCrLf
        strHtml &= "<head>" & vbCrLf
        strHtml &= "<meta charset=''utf-8''>" & vbCrLf
        strHtml &= "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbCrLf
        strHtml &= "<meta http-equiv=''expires'' content=''0''>" & vbCrLf
        strHtml &= "<meta name=''robots'' content=''nofollow''>" & vbCrLf
        strHtml &= "<meta name=''author'' content=''(GalteBex Systeme)''>" & vbCrLf
        strHtml &= "<title>Reifen-Angebot</title>" & vbCrLf
        strHtml &= "<style type=''text/css''>" & vbCrLf
        strHtml &= "main           {overflow: auto;resize: horizontal;width: 90%;border: thin dotted !important;}" & vbCrLf
        strHtml &= "body           {font-family: arial, sans-serif;-webkit-print-color-adjust: economy;print-color-adjust: economy;}" & vbCrLf
        strHtml &= "</style>" & vbCrLf
        strHtml &= "</head>" & vbCrLf
        strHtml &= "<body>" & vbCrLf

        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' ++++++++Abschnitt Einleitung der Tabelle++++++++++++++++++++++++++++++++++
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        strHtml &= "<p>" & vbCrLf
        ' The text is inserted unchanged into a single paragraph. Markup in it stays active as
        ' HTML, and its line breaks are not turned into breaks.
        strHtml &= strTextVorschau & vbCrLf
        strHtml &= "</p>" & vbCrLf

        strHtml &= "</table>" & vbCrLf
        strHtml &= "</body>" & vbCrLf
        strHtml &= "</html>"
        ' The complete page is returned as one string, and SetTextVorschauHTML writes it to disk.
        Return strHtml

    End Function

End Module
