Imports System.Globalization

Module modAngebotHTML
    Private kultur As New CultureInfo("de-DE")


    ''' <summary>
    ''' Row of the customer being rendered. Every private builder in this module reads it instead of
    ''' taking a parameter. It must therefore be set by GetKundenReifenAngebote, SetHTML_Angebot or
    ''' GetHTML_Angebot_For_PDF before any builder runs, and each of those calls replaces it for all
    ''' builders.
    ''' </summary>
    Private m_drKundenReifen_Angebot As DataRow
    ''' <summary>
    ''' Number of offer columns, from 1 to 3, that GetTabelleKundenangeboteAusExport writes. It also
    ''' picks the table header: 'Ihr Angebot' for a single offer, or numbered headers when there are
    ''' more.
    ''' </summary>
    Private m_bytAnzahlAngeboteProKunde As Byte

    ''' <summary>
    ''' Builds and saves both letter forms for the row at position intKundenID of the all-season or
    ''' seasonal data set, and records the offer file name in that row. It returns False and writes
    ''' nothing when the first unit price is the ' - ' marker; otherwise it returns True. strSaison
    ''' only shapes the all-season folder, while the seasonal folder uses g_strSaison.
    ''' </summary>
    Public Function SetAngebotJeKundeHTML(intKundenID As Integer, bolGanzjahrReifen As Boolean, strSaison As String) As Boolean
        Dim dateiname As String = ""
        Dim strPfadAngebot As String = ""
        Dim strAngebot As String = ""


        ' Reset on every call, because the module field still holds the count of the previous
        ' customer.
        m_bytAnzahlAngeboteProKunde = 1

        If GetKundenReifenAngebote(intKundenID, bolGanzjahrReifen) = True Then
            ' ' - ' marks an empty offer slot. Without a first offer the method returns before the
            ' path is built, so no file is written and the row's Angebot column keeps its old
            ' value.
            If CStr(m_drKundenReifen_Angebot.Item("Einzelpreis1")) = " - " Then
                Return False
            End If
            ' The count starts at 1, is raised to 2 when slot 2 holds a price, then to 3 when slot
            ' 3 does. For example, prices '90', '95', ' - ' give a count of 2, so the table shows
            ' two offer columns.
            If CStr(m_drKundenReifen_Angebot.Item("Einzelpreis2")) <> " - " Then
                m_bytAnzahlAngeboteProKunde = 2
            End If
            If CStr(m_drKundenReifen_Angebot.Item("Einzelpreis3")) <> " - " Then
                m_bytAnzahlAngeboteProKunde = 3
            End If
        Else
            Return False
        End If

        ' The file name comes from the licence plate with spaces turned into underscores. For
        ' example, plate 'XY AB 12' gives 'XY_AB_12_Reifen-Angebot.html'.
        dateiname = Replace(m_drKundenReifen_Angebot.Item("Kennzeichen"), " ", "_") & "_Reifen-Angebot.html"

        If bolGanzjahrReifen Then
            ' All-season folder: tool path, then Angebote, the four-digit year, 'Ganzjahr_' plus
            ' the two-digit year, and strSaison followed by 'felge'. The HTML write below needs
            ' this folder to exist.
            strPfadAngebot = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\Ganzjahr_" & DateTime.Now.ToString("yy") & "\" & strSaison & "felge\" & dateiname
            ' The row is addressed by position, the same index GetKundenReifenAngebote used. It
            ' records the .pdf form of the name, e.g. 'XY_AB_12_Reifen-Angebot.pdf', not the .html
            ' name that is written below.
            g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKundenID).Item("Angebot") = dateiname.Replace(".html", ".pdf")
        Else
            ' Seasonal folder: tool path, then Angebote, the four-digit year, and g_strSaison plus
            ' '_' and the two-digit year, with no rim subfolder.
            strPfadAngebot = g_strPfadTool & "\Angebote\" & DateTime.Now.ToString("yyyy") & "\" & g_strSaison & "_" & DateTime.Now.ToString("yy") & "\" & dateiname
            ' Seasonal offers record the name in the row at the same position in the seasonal data
            ' set.
            g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKundenID).Item("Angebot") = dateiname.Replace(".html", ".pdf")
        End If

        ''' PDF-Datei erzeugen
        GetPDF_Angebot(strPfadAngebot, GetHTML_Angebot_For_PDF(m_drKundenReifen_Angebot, m_bytAnzahlAngeboteProKunde))

        ' The PDF markup was built first. This call sets the module fields again to the same row
        ' and count, then builds the screen page, whose look follows g_bolAngebotDrucken.
        strAngebot = SetHTML_Angebot(m_drKundenReifen_Angebot, m_bytAnzahlAngeboteProKunde)

        ' Writes the screen page to strPfadAngebot, replacing any earlier file of the same name.
        System.IO.File.WriteAllText(strPfadAngebot, strAngebot)

        Return True
    End Function

    ''' <summary>
    ''' Returns the style block for the screen page. g_bolAngebotDrucken picks one of two rule sets
    ''' for body, tables, cells and headings; the rules after the If are shared by both. Config
    ''' entries 29, 30 and 42 are pasted into the CSS unchecked.
    ''' </summary>
    Private Function GetStyleSheets() As String
        Dim strStyleSheets As String = ""

        strStyleSheets = strStyleSheets & "<style type=''text/css''>" & vbNewLine

        If g_bolAngebotDrucken = False Then
            ' The screen variant draws a 210 mm wide white page box (.a4-page), which
            ' SetHTML_Angebot wraps around the whole letter.
            strStyleSheets = strStyleSheets & ".a4-page                       {font-family: arial, sans-serif; width: 210mm; height: 305mm; margin: 5px auto; padding: 5mm; box-sizing: border-box; background-color: #ffffff;}" & vbNewLine
            ' The base font size is built as '0.' followed by config 42. A value of '85' gives
            ' 0.85em, and '9' gives 0.9em.
            strStyleSheets = strStyleSheets & "body                           {font-family: arial, sans-serif;-webkit-print-color-adjust: economy;print-color-adjust: economy; font-size: 0." & ArrFelderKonfigToolNutzer(42, 1) & "em; }" & vbNewLine
            strStyleSheets = strStyleSheets & "table,th,td                    {border-collapse: collapse;padding: 0.08em 0.3em;font-family: 'Arial' , sans-serif; border-top: thin solid #999;}" & vbNewLine
            strStyleSheets = strStyleSheets & "table                          {table-layout: auto; margin-left: 8px; width: 90%;}" & vbNewLine
            strStyleSheets = strStyleSheets & "td                             {border-left: thin solid #999;border-right: thin solid #999; vertical-align: top; font-size: 0.9em;}" & vbNewLine
            strStyleSheets = strStyleSheets & "h5                             {text-decoration: underline; margin-left: 8px; font-weight: normal; font-size: 0.7em ;text-align: left;  white-space: nowrap; container-type: inline-size; text-underline-offset: 3px;}" & vbNewLine
            strStyleSheets = strStyleSheets & "p                              {border-collapse: collapse;padding: 0.3em 0.5em;font-family: 'Arial' , sans-serif;}" & vbNewLine
            strStyleSheets = strStyleSheets & "h2                             {margin-left: 8px; font-weight: normal; font-size: 1em; container-type: inline-size;}" & vbNewLine
        Else
            ' The print variant uses a fixed 1.45em base size and a light grey page background
            ' instead of the configured size.
            strStyleSheets = strStyleSheets & "body                           {font-family: arial, sans-serif;-webkit-print-color-adjust: economy;print-color-adjust: economy; background-color: #f0f0f0; font-size: 1.45em; }" & vbNewLine
            strStyleSheets = strStyleSheets & "table,th,td                    {border-collapse: collapse;padding: 0.08em 0.3em;font-family: 'Arial' , sans-serif; }" & vbNewLine
            strStyleSheets = strStyleSheets & "table                          {table-layout: auto; margin-left: 8px; width: 100%;}" & vbNewLine
            strStyleSheets = strStyleSheets & "td                             {vertical-align: top; font-size: 0.94em;}" & vbNewLine
            strStyleSheets = strStyleSheets & "h5                             {text-decoration: underline; font-weight: normal; font-size: 0.7em ;text-align: left;  white-space: nowrap; container-type: inline-size; text-underline-offset: 3px;}" & vbNewLine
            strStyleSheets = strStyleSheets & ".rechts                        {text-align: right;}" & vbNewLine
            strStyleSheets = strStyleSheets & "p                              {border-collapse: collapse;padding: 0.3em 0.5em;font-family: 'Arial' , sans-serif; font-size: 0.95em;}" & vbNewLine
            strStyleSheets = strStyleSheets & "h2                             {margin-left: 8px; font-weight: normal; font-size: 0.95em; container-type: inline-size;}" & vbNewLine
        End If

        strStyleSheets = strStyleSheets & "h1                             {margin-left: 8px; font-weight: normal;margin-bottom: 1em;text-align: center;container-type: inline-size;color: #fff;background-image: linear-gradient(#D3d3d3,#808080);border: thin solid #999;}" & vbNewLine
        ' Second table rule. For equal selectors the later rule wins, so margin-left 0em here
        ' overrides the 8px set above, while width and layout from the earlier rule stay in force.
        strStyleSheets = strStyleSheets & "table                          {margin-left: 0em;background-image: linear-gradient(#F5F5F5, #C0C0C0);}" & vbNewLine
        strStyleSheets = strStyleSheets & "tfoot                          {border-bottom: thin solid #999;font-size: 1.2em;}" & vbNewLine
        ' Right-aligns cells 2 to 4 of every table row, which in the price table are the up to
        ' three offer columns.
        strStyleSheets = strStyleSheets & "                               td:nth-of-type(2),td:nth-of-type(3),td:nth-of-type(4){text-align: right;}" & vbNewLine
        strStyleSheets = strStyleSheets & "th,caption                     {color: #fff;background-image: linear-gradient(#D3d3d3,#808080);border: thin solid #999;}" & vbNewLine
        strStyleSheets = strStyleSheets & "tfoot                          {border-bottom: thin solid #999;font-size: 1.2em;}" & vbNewLine
        strStyleSheets = strStyleSheets & "hr                              {width: 100%; height: 2px; background-color: gray; border: none;}" & vbNewLine
        ' Gradients for the offer columns. GetTabelleKundenangeboteAusExport gives its col
        ' elements these ids, so columns two to four get progressively darker blue.
        strStyleSheets = strStyleSheets & "#spalte2                       {background-image: linear-gradient(#E0FFFF,#BFEFFF)}" & vbNewLine
        strStyleSheets = strStyleSheets & "#spalte3                       {background-image: linear-gradient(#E0FFFF,#A4D3EE)}" & vbNewLine
        strStyleSheets = strStyleSheets & "#spalte4                       {background-image: linear-gradient(#E0FFFF,#8DB6CD)}" & vbNewLine

        strStyleSheets = strStyleSheets & ".flex-container-main           {display: flex; flex-direction: column;}" & vbNewLine
        strStyleSheets = strStyleSheets & ".flex-item-main                {border: 0px solid; margin: .1em; padding: .2em; }" & vbNewLine

        ' Letterhead height in millimetres comes from config 29, e.g. '40' gives 'height: 40mm'.
        strStyleSheets = strStyleSheets & ".flex-container-kopf           {display: flex; flex-direction: row; height: " & ArrFelderKonfigToolNutzer(29, 1) & "mm;}" & vbNewLine
        strStyleSheets = strStyleSheets & ".flex-item-kopf                {border: 0px solid; margin: .1em; padding: .1em; flex-grow: 2;}" & vbNewLine

        strStyleSheets = strStyleSheets & ".flex-container-adresse        {display: flex; flex-direction: row; align-items: stretch}" & vbNewLine
        strStyleSheets = strStyleSheets & ".flex-item-adresse             {border: 0px solid; margin: .1em; padding: .2em; }" & vbNewLine
        strStyleSheets = strStyleSheets & ".adresse-extras                 {font-size: 0.9em; line-height: 1.1;}" & vbNewLine
        strStyleSheets = strStyleSheets & ".adresse-breite                {width: 110mm;}" & vbNewLine

        strStyleSheets = strStyleSheets & ".flex-container-fuss           {display: flex; flex-direction: row; color: #777;}" & vbNewLine
        strStyleSheets = strStyleSheets & ".flex-item-fuss                {border: 0px solid; margin: .1em; padding: .2em; font-size: 0.75em; flex-grow: 2;}" & vbNewLine

        ' Fixed height in millimetres for the text block, from config 30. SetHTML_Angebot adds
        ' this class to the section holding the texts and the price table.
        strStyleSheets = strStyleSheets & ".item-hoehe                    {height: " & ArrFelderKonfigToolNutzer(30, 1) & "mm;}" & vbNewLine

        strStyleSheets = strStyleSheets & ".item-rechts                   {text-align: right;}" & vbNewLine

        strStyleSheets = strStyleSheets & "</style>" & vbNewLine

        Return strStyleSheets
    End Function
    ''' <summary>
    ''' Style block for the markup from GetHTML_Angebot_For_PDF. That markup is laid out with tables
    ''' only, so no page box or flex classes are defined here. The base size still follows config
    ''' 42, built the same way as in the screen style.
    ''' </summary>
    Private Function GetStyleSheetsForPDF() As String
        Dim strStyleSheets As String = ""

        strStyleSheets = strStyleSheets & "<style type=''text/css''>" & vbNewLine

        strStyleSheets = strStyleSheets & "body                           {font-family: arial, sans-serif;-webkit-print-color-adjust: economy;print-color-adjust: economy; font-size: 0." & ArrFelderKonfigToolNutzer(42, 1) & "em; }" & vbNewLine
        strStyleSheets = strStyleSheets & "table,th,td                    {border-collapse: collapse;padding: 0.08em 0.3em;font-family: 'Arial' , sans-serif;}" & vbNewLine
        strStyleSheets = strStyleSheets & "table                          {table-layout: auto; margin-left: 8px; width: 90%;}" & vbNewLine
        ' Cells align to the bottom here, unlike the top alignment in both screen variants.
        strStyleSheets = strStyleSheets & "td                             {vertical-align: bottom; font-size: 0.9em;}" & vbNewLine
        strStyleSheets = strStyleSheets & "h5                             {text-decoration: underline; margin-left: 8px; font-weight: normal; font-size: 0.7em ;text-align: left;  white-space: nowrap; container-type: inline-size; text-underline-offset: 3px;}" & vbNewLine
        strStyleSheets = strStyleSheets & "h1                             {margin-left: 8px; font-weight: normal;margin-bottom: 1em;text-align: center;container-type: inline-size;color: #fff;background-image: linear-gradient(#D3d3d3,#808080);border: thin solid #999;}" & vbNewLine
        strStyleSheets = strStyleSheets & "h2                             {margin-left: 8px; font-weight: normal; font-size: 1em; container-type: inline-size;}" & vbNewLine
        strStyleSheets = strStyleSheets & "p                              {border-collapse: collapse;padding: 0.3em 0.5em;font-family: 'Arial' , sans-serif;}" & vbNewLine
        strStyleSheets = strStyleSheets & "hr                              {width: 100%; height: 2px; background-color: gray; border: none;}" & vbNewLine

        strStyleSheets = strStyleSheets & "</style>" & vbNewLine

        Return strStyleSheets
    End Function
    ''' <summary>
    ''' Builds the complete screen page for one customer row and offer count. It first overwrites
    ''' the module fields, because every helper it calls reads the row and count from them. The page
    ''' has four parts in order: letterhead, address block, offer text with price table, and footer.
    ''' The gaps between parts come from config 44, 45 and 46.
    ''' </summary>
    Public Function SetHTML_Angebot(drKundenReifen_Angebot As DataRow, bytAnzahlAngebote As Byte) As String
        Dim strHTML As String

        m_drKundenReifen_Angebot = drKundenReifen_Angebot
        m_bytAnzahlAngeboteProKunde = bytAnzahlAngebote

        strHTML = "<!doctype html>" & vbNewLine
        strHTML = strHTML & "<!DOCTYPE html PUBLIC "" "">" & vbNewLine
        strHTML = strHTML & "<html>" & vbNewLine
        strHTML = strHTML & "<head>" & vbNewLine
        strHTML = strHTML & "<meta charset=''utf-8''>" & vbNewLine
        strHTML = strHTML & "<meta content=''IE=11.0000'' http-equiv=''X-UA-Compatible''>" & vbNewLine
        strHTML = strHTML & "<meta http-equiv=''expires'' content=''0''>" & vbNewLine
        strHTML = strHTML & "<meta name=''robots'' content=''nofollow''>" & vbNewLine
        strHTML = strHTML & "<meta name=''author'' content=''(Muster Software)''>" & vbNewLine
        strHTML = strHTML & "<title>Reifen-Angebot</title>" & vbNewLine
        strHTML = strHTML & GetStyleSheets()
        strHTML = strHTML & "</head>" & vbNewLine
        strHTML = strHTML & "<body>" & vbNewLine

        ' Page box from the .a4-page rule, which only the screen variant of GetStyleSheets
        ' defines.
        strHTML = strHTML & "<div class=""a4-page"">" & vbNewLine
        'Hauptcontainer 
        strHTML = strHTML & "<main class=""flex-container-main"">" & vbNewLine

        '1. Container: Briefkopf 
        strHTML = strHTML & "<section class=""flex-item-main"">" & vbNewLine
        strHTML = strHTML & "<main class=""flex-container-kopf"">" & vbNewLine

        ' Extra pixels added to every configured image height on this page. Config 26 '40' gives a
        ' logo height of 73. The string config value and the integer are added numerically, so a
        ' non-numeric entry throws.
        Dim lngZaehler As Integer = 33

        ' When config 27, the list of right-hand header images, is empty and config 25 is set,
        ' only the logo from config 25 is shown, in one flex item.
        If ArrFelderKonfigToolNutzer(27, 1) = "" And ArrFelderKonfigToolNutzer(25, 1) <> "" Then
            strHTML = strHTML & "<section class=""flex-item-kopf"">" & vbNewLine
            strHTML = strHTML & "<img height=" & (ArrFelderKonfigToolNutzer(26, 1) + lngZaehler).ToString & " src=""" & ArrFelderKonfigToolNutzer(25, 1) & """/>" & vbNewLine
            strHTML = strHTML & "</section>" & vbNewLine
        Else
            If ArrFelderKonfigToolNutzer(25, 1) = "" And ArrFelderKonfigToolNutzer(27, 1) = "" Then
                strHTML = strHTML & "<section class=""flex-item-kopf"">" & vbNewLine
                strHTML = strHTML & "<h1>" & vbNewLine
                strHTML = strHTML & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(0, 1))
                strHTML = strHTML & "</h1>" & vbNewLine
                strHTML = strHTML & "</section>" & vbNewLine
            Else

                Dim lngZaehlerErweiterung As Integer = 0

                ' Print mode puts the logo and the right-hand images into a two-cell table and
                ' adds 70 more pixels. Logo config 26 '40' becomes 40 + 33 + 70 = 143. Each
                ' right-hand image from config 28 '20' becomes 20 + 70 = 90, because 33 is not
                ' added there.
                If g_bolAngebotDrucken Then
                    lngZaehlerErweiterung = 70
                    strHTML = strHTML & "<table>" & vbNewLine
                    strHTML = strHTML & "       <tr>" & vbNewLine
                    strHTML = strHTML & "           <td>" & vbNewLine
                    strHTML = strHTML & "                <img height=" & (ArrFelderKonfigToolNutzer(26, 1) + lngZaehler + lngZaehlerErweiterung).ToString & " src=""" & ArrFelderKonfigToolNutzer(25, 1) & """/>" & vbNewLine
                    strHTML = strHTML & "           </td>" & vbNewLine
                    strHTML = strHTML & "           <td style=""vertical-align: top; text-align: right;"">" & vbNewLine
                    Dim strAdresse() As String
                    Dim strZeile As String
                    ' Config 27 holds one image source per CRLF-separated line.
                    ' StringSplitOptions.None keeps empty lines, and every line, empty or not,
                    ' becomes its own img tag.
                    strAdresse = ArrFelderKonfigToolNutzer(27, 1).Split(New String() {Environment.NewLine}, StringSplitOptions.None)
                    For Each strZeile In strAdresse
                        strHTML = strHTML & "<img height=" & (ArrFelderKonfigToolNutzer(28, 1) + lngZaehlerErweiterung).ToString & " src=""" & strZeile & """/>" & vbNewLine
                    Next
                    strHTML = strHTML & "           </td>" & vbNewLine
                    strHTML = strHTML & "</table>" & vbNewLine
                Else
                    ' Screen mode uses three flex items: the logo, an empty spacer and a
                    ' right-aligned image column. flex-grow on all three spreads them across the
                    ' header width. Right-hand images get config 28 plus 33, e.g. '20' gives 53.
                    strHTML = strHTML & "<section class=""flex-item-kopf"">" & vbNewLine
                    strHTML = strHTML & "<img height=" & (ArrFelderKonfigToolNutzer(26, 1) + lngZaehler).ToString & " src=""" & ArrFelderKonfigToolNutzer(25, 1) & """/>" & vbNewLine
                    strHTML = strHTML & "</section>" & vbNewLine
                    strHTML = strHTML & "<section class=""flex-item-kopf"">" & vbNewLine
                    strHTML = strHTML & "</section>" & vbNewLine
                    strHTML = strHTML & "<section class=""flex-item-kopf item-rechts"">" & vbNewLine
                    Dim strAdresse() As String
                    Dim strZeile As String
                    strAdresse = ArrFelderKonfigToolNutzer(27, 1).Split(New String() {Environment.NewLine}, StringSplitOptions.None)
                    For Each strZeile In strAdresse
                        strHTML = strHTML & "<img height=" & (ArrFelderKonfigToolNutzer(28, 1) + lngZaehler).ToString & " src=""" & strZeile & """/>" & vbNewLine
                    Next
                    strHTML = strHTML & "</section>" & vbNewLine
                End If


            End If
        End If



        strHTML = strHTML & "</section>" & vbNewLine


        strHTML = strHTML & "</section>" & vbNewLine

        '' Abstand
        For i As Int16 = 0 To Convert.ToInt16(ArrFelderKonfigToolNutzer(44, 1))
            ' The spacing loop runs from 0 to config 44 and skips 0, so it writes exactly that
            ' many br lines: '3' gives three, '0' gives none. Convert.ToInt16 throws on
            ' non-numeric text.
            If i > 0 Then
                strHTML = strHTML & "<br>" & vbNewLine
            End If
        Next

        '2. Container: Adresse, Datum, Ansprechpartner
        strHTML = strHTML & "<section class=""flex-item-main"">" & vbNewLine
        ' Screen mode uses the three-column flex address block. Print mode uses the table version
        ' shared with the PDF, padded by a blank line on each side.
        If g_bolAngebotDrucken = False Then
            strHTML = strHTML & GetKopfHTML_Ansicht()
        Else
            strHTML = strHTML & "<br>" & vbNewLine
            strHTML = strHTML & GetKopfHTML_Drucken()
            strHTML = strHTML & "<br>" & vbNewLine
        End If

        ''' Abstand
        For i As Int16 = 0 To Convert.ToInt16(ArrFelderKonfigToolNutzer(45, 1))
            ' Same spacing rule with config 45, placed after the address block.
            If i > 0 Then
                strHTML = strHTML & "<br>" & vbNewLine
            End If
        Next

        ' Closes the address section, so the offer text starts as a new item of the main
        ' container.
        strHTML = strHTML & "</section>" & vbNewLine




        strHTML = strHTML & "</section>" & vbNewLine

        '3. Container: Angebotstext
        strHTML = strHTML & "<section class=""flex-item-main item-hoehe"">" & vbNewLine
        ' Subject line from config 31. Placeholders are filled before umlauts become entities,
        ' because PlatzhalterErsetzen looks for '%Mängelbeschreibung%' with a literal ä. Reversing
        ' the order would leave that placeholder unreplaced.
        strHTML = strHTML & "   <h2><b>" & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(31, 1))) & "</b></h2>" & vbNewLine
        strHTML = strHTML & "<p>" & vbNewLine
        ' Only Herr and Frau get the configured greeting from config 32. Any other Anrede, such as
        ' Firma, gets the fixed neutral greeting.
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Herr" OrElse CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Frau" Then
            strHTML = strHTML & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(32, 1))) & "<br>"
        Else
            strHTML = strHTML & "Sehr geehrte Damen und Herren,<br>"
        End If


        ' Line breaks in config 33 become br first, then placeholders and umlauts are replaced.
        ' The leading br leaves an empty line after the greeting.
        strHTML = strHTML & "<br>" & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(33, 1).Replace(vbNewLine, "<br>")))
        strHTML = strHTML & "</p>" & vbNewLine

        ' Price table for the row and count set at the top of this method.
        strHTML = strHTML & GetTabelleKundenangeboteAusExport()

        strHTML = strHTML & "<p>" & vbNewLine
        ' Closing text from config 34, prepared in the same order as the opening text.
        strHTML = strHTML & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(34, 1).Replace(vbNewLine, "<br>")))
        strHTML = strHTML & "</p>" & vbNewLine

        strHTML = strHTML & "</section>" & vbNewLine

        ''' Abstand
        For i As Int16 = 0 To Convert.ToInt16(ArrFelderKonfigToolNutzer(46, 1))
            ' Same spacing rule with config 46, placed before the footer.
            If i > 0 Then
                strHTML = strHTML & "<br>" & vbNewLine
            End If
        Next

        '4. Container: Fußzeile
        If g_bolAngebotDrucken = False Then
            ' The footer follows the same print switch as the address block. Both footer builders
            ' return an empty string when the footer flag is off.
            strHTML = strHTML & GetFussHTML_Ansicht()
        Else
            strHTML = strHTML & GetFussHTML_Drucken()
        End If

        strHTML = strHTML & "</section>" & vbNewLine


        strHTML = strHTML & "</section>" & vbNewLine

        'Ende Hauptcontainer
        strHTML = strHTML & "</section>" & vbNewLine


        '' Ende A4-Seite
        strHTML = strHTML & "</div>" & vbNewLine

        strHTML = strHTML & "</body>" & vbNewLine
        strHTML = strHTML & "</html>"

        Return strHTML
    End Function

    ''' <summary>
    ''' Screen footer with three flex columns: company address and contact lines, bank accounts, and
    ''' legal registration data. It returns an empty string when g_bolFußzeileImAngebotAnzeigen is
    ''' False, so no footer section is emitted.
    ''' </summary>
    Private Function GetFussHTML_Ansicht() As String
        Dim strAndwortModul As String = ""
        If g_bolFußzeileImAngebotAnzeigen Then
            strAndwortModul = strAndwortModul & "<section class=""flex-item-main"">" & vbNewLine
            strAndwortModul = strAndwortModul & "<main class=""flex-container-fuss"">" & vbNewLine
            strAndwortModul = strAndwortModul & "<section class=""flex-item-fuss"">" & vbNewLine
            ' Company name and address from config 0, 4, 5 and 6, each passed through the umlaut
            ' conversion.
            strAndwortModul = strAndwortModul & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(0, 1)) & "<br>" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(4, 1)) & "<br>" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(5, 1)) & " " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(6, 1)) & "<br>"
            ' A blank line always separates the address from the contact lines. When config 7 is
            ' set, its text comes first, then the blank line.
            If ArrFelderKonfigToolNutzer(7, 1) = "" Then
                strAndwortModul = strAndwortModul & "<br>"
            Else
                strAndwortModul = strAndwortModul & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(7, 1)) & "<br><br>"
            End If
            strAndwortModul = strAndwortModul & "Telefon: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(35, 1)) & "<br>"
            strAndwortModul = strAndwortModul & "Telefax: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(36, 1)) & "<br>"
            strAndwortModul = strAndwortModul & "E-Mail: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(37, 1)) & "<br>"
            strAndwortModul = strAndwortModul & "Internet: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(38, 1))
            strAndwortModul = strAndwortModul & "</section>" & vbNewLine
            strAndwortModul = strAndwortModul & "<section class=""flex-item-fuss"">" & vbNewLine
            ' Bank accounts are held in config 16–18, 19–21 and 22–24 as name, IBAN and BIC.
            ' Accounts two and three are only checked inside this block, so with config 16 empty
            ' the column stays empty even if 19 is filled.
            If ArrFelderKonfigToolNutzer(16, 1) <> "" Then
                strAndwortModul = strAndwortModul & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(16, 1)) & "<br>" & "IBAN: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(17, 1)) & "<br>" & "BIC: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(18, 1)) & "<br><br>"
                If ArrFelderKonfigToolNutzer(19, 1) <> "" Then
                    strAndwortModul = strAndwortModul & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(19, 1)) & "<br>" & "IBAN: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(20, 1)) & "<br>" & "BIC: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(21, 1)) & "<br><br>"
                End If
                If ArrFelderKonfigToolNutzer(22, 1) <> "" Then
                    strAndwortModul = strAndwortModul & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(22, 1)) & "<br>" & "IBAN: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(23, 1)) & "<br>" & "BIC: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(24, 1)) & "<br>"
                End If
            End If
            strAndwortModul = strAndwortModul & "</section>" & vbNewLine
            strAndwortModul = strAndwortModul & "<section class=""flex-item-fuss"">" & vbNewLine
            ' Legal data from config 11 to 15. The tax number (15) is printed before the VAT id
            ' (14).
            strAndwortModul = strAndwortModul & "Geschäftsführer: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(11, 1)) & "<br>" & "Sitz der Gesellschaft: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(12, 1)) & "<br>" & "Amtsgericht: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(13, 1)) & "<br><br>" & "Steuer-Nr.: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(15, 1)) & "<br>" & "USt-IdNr.: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(14, 1))
            strAndwortModul = strAndwortModul & "</section>" & vbNewLine


            strAndwortModul = strAndwortModul & "</section>" & vbNewLine
        End If

        Return strAndwortModul
    End Function


    ''' <summary>
    ''' Footer for print mode and the PDF: a rule line and a three-column table. It holds address
    ''' and contact data on the left, bank data in the middle and legal data on the right. It
    ''' returns an empty string when the footer flag is off.
    ''' </summary>
    Private Function GetFussHTML_Drucken() As String
        Dim strFussHTML As String = ""
        If g_bolFußzeileImAngebotAnzeigen Then
            strFussHTML = strFussHTML & "<hr>" & vbNewLine
            strFussHTML = strFussHTML & "<table>" & vbNewLine
            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            ' The first three rows pair address lines with the first account and the legal data.
            ' Unlike the screen footer, the first account's cells and their IBAN and BIC labels
            ' are written even when config 16 is empty.
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(0, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(16, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen("Geschäftsführer:") & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(11, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine
            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(4, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "IBAN: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(17, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "Sitz der Gesellschaft: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(12, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine
            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(5, 1)) & " " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(6, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "BIC: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(18, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "Amtsgericht: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(13, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine
            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            ' Empty row as a spacer between the address lines and the contact lines.
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;""></td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine

            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "Telefon: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(35, 1)) & "</td>" & vbNewLine
            ' The second account fills the middle column of the contact rows when config 19 is
            ' set. Otherwise those cells stay empty, so every row keeps three cells.
            If ArrFelderKonfigToolNutzer(19, 1) <> "" Then
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(19, 1)) & "</td>" & vbNewLine
            Else
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            End If
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "Steuer-Nr.: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(15, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine

            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "Telefax: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(36, 1)) & "</td>" & vbNewLine
            If ArrFelderKonfigToolNutzer(19, 1) <> "" Then
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "IBAN: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(20, 1)) & "</td>" & vbNewLine
            Else
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            End If

            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "USt-IdNr.: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(14, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine
            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "E-Mail: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(37, 1)) & "</td>" & vbNewLine
            If ArrFelderKonfigToolNutzer(19, 1) <> "" Then
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "BIC: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(21, 1)) & "</td>" & vbNewLine
            Else
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            End If
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine
            strFussHTML = strFussHTML & "       <tr>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "Internet: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(38, 1)) & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
            strFussHTML = strFussHTML & "       </tr>" & vbNewLine

            ' The third account gets three extra rows with only the middle cell filled, keeping it
            ' in line with the other bank data.
            If ArrFelderKonfigToolNutzer(22, 1) <> "" Then
                strFussHTML = strFussHTML & "       <tr>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(22, 1)) & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "       </tr>" & vbNewLine
                strFussHTML = strFussHTML & "       <tr>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "IBAN: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(23, 1)) & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "       </tr>" & vbNewLine

                strFussHTML = strFussHTML & "       <tr>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "BIC: " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(24, 1)) & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "           <td style=""font-size: 0.7em;"">" & "</td>" & vbNewLine
                strFussHTML = strFussHTML & "       </tr>" & vbNewLine
            End If
            strFussHTML = strFussHTML & "</table>" & vbNewLine

        End If
        Return strFussHTML
    End Function
    ''' <summary>
    ''' Absenderadresse aufbereiten
    ''' </summary>
    Private Function GetAbsender() As String
        Dim strAbsender As String = ""

        strAbsender = strAbsender & "<h5>" & vbNewLine
        ' Sender line: config 0, 4 and '5 6' joined by bullet entities. The h5 style's nowrap
        ' keeps it on one underlined line above the recipient.
        strAbsender = strAbsender & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(0, 1)) & " &bull; " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(4, 1)) & " &bull; " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(5, 1)) & " " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(6, 1))
        strAbsender = strAbsender & "</h5>" & vbNewLine

        Return strAbsender

    End Function

    ''' <summary>
    ''' Address block as a four-column table, used in print mode and always in the PDF. Columns are
    ''' the customer address, an empty gap, the date and the company's phone, fax and mail values
    ''' right-aligned, and the matching labels last.
    ''' </summary>
    Private Function GetKopfHTML_Drucken() As String
        Dim strNewHTML_Kopf As String = ""

        strNewHTML_Kopf = strNewHTML_Kopf & "<table>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       <tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & GetAbsender() & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        ' The date is a two-digit day, the full month name and a four-digit year, e.g. day 5 gives
        ' '05. '. The month name comes from the German culture held in kultur.
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td align=right> " & UmlauteSuchenUndErsetzen(DateTime.Now.ToString("dd") & ". " & DateTime.Now.ToString("MMMM", kultur) & " " & DateTime.Now.ToString("yyyy")) & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       </tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       <tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>&nbsp;</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       </tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       <tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & vbNewLine

        ' Recipient lines by Anrede. Firma shows the company name. Herr becomes 'Herrn', then an
        ' optional title and the full name on the next line. Frau stays 'Frau' with the same name
        ' line. Any other value leaves the cell without a name.
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Firma" Then
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Firma"))
        ElseIf CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Herr" Then
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Anrede")) & "n<br>"
            If CStr(m_drKundenReifen_Angebot.Item("Titel")) <> "" Then
                strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Titel")) & " "
            End If
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Vorname")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Name"))
        ElseIf CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Frau" Then
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Anrede")) & "<br>"
            If CStr(m_drKundenReifen_Angebot.Item("Titel")) <> "" Then
                strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Titel")) & " "
            End If
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Vorname")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Name"))
        End If

        strNewHTML_Kopf = strNewHTML_Kopf & "           </td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        ' A person's address takes two lines (salutation, then name), so the leading br moves the
        ' phone value and its label down to the name line. A company name takes one line and needs
        ' no br.
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) <> "Firma" Then
            strNewHTML_Kopf = strNewHTML_Kopf & "           <td style=""text-align: right;""><br>" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(8, 1)) & "</td>" & vbNewLine
        Else
            strNewHTML_Kopf = strNewHTML_Kopf & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(8, 1)) & "</td>" & vbNewLine
        End If
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) <> "Firma" Then
            strNewHTML_Kopf = strNewHTML_Kopf & "           <td><br>" & "Telefon" & "</td>" & vbNewLine
        Else
            strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & "Telefon" & "</td>" & vbNewLine
        End If

        strNewHTML_Kopf = strNewHTML_Kopf & "       </tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       <tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Strasse")) & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(9, 1)) & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & "Telefax" & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       </tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       <tr>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & CStr(m_drKundenReifen_Angebot.Item("PLZ")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Ort")) & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td></td>" & vbNewLine
        ' Mail link: the subject is config 39 with placeholders filled, then %20 and the plate
        ' with its spaces written as %20. The href is unquoted, so a raw space would end it; the
        ' space before '>' closes the attribute. Subject 'Angebot' and plate 'XY AB 12' give
        ' subject=Angebot%20XY%20AB%2012.
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td style=""text-align: right;"">" & "<a href= mailto:" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(10, 1)) & "?subject=" & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(39, 1))) & "%20" & Replace(UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Kennzeichen")), " ", "%20") & " " & "> " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(10, 1)) & "</a></td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "           <td>" & "E-Mail" & "</td>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "       </tr>" & vbNewLine

        strNewHTML_Kopf = strNewHTML_Kopf & "</table>" & vbNewLine

        Return strNewHTML_Kopf
    End Function

    ''' <summary>
    ''' Address block for the screen page as three flex items: the sender line and recipient address
    ''' in a 110 mm column, the right-aligned date and company contact values, and a narrow label
    ''' column.
    ''' </summary>
    Private Function GetKopfHTML_Ansicht() As String
        Dim strNewHTML_Kopf As String = ""

        ''' Kopfbereich beginnen
        strNewHTML_Kopf = strNewHTML_Kopf & "<main class=""flex-container-adresse"">" & vbNewLine

        '' Absender- und Kundenadresse
        strNewHTML_Kopf = strNewHTML_Kopf & "<section class=""flex-item-adresse adresse-breite"">" & vbNewLine

        strNewHTML_Kopf = strNewHTML_Kopf & GetAbsender()

        strNewHTML_Kopf = strNewHTML_Kopf & "<p>" & vbNewLine
        ' Same Anrede rules as in GetKopfHTML_Drucken, but each name line here ends with br,
        ' because the whole address is one paragraph.
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Firma" Then
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Firma")) & "<br>"
        ElseIf CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Herr" Then
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Anrede")) & "n<br>"
            If CStr(m_drKundenReifen_Angebot.Item("Titel")) <> "" Then
                strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Titel")) & " "
            End If
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Vorname")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Name")) & "<br>" & vbNewLine
        ElseIf CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Frau" Then
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Anrede")) & "<br>"
            If CStr(m_drKundenReifen_Angebot.Item("Titel")) <> "" Then
                strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Titel")) & " "
            End If
            strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Vorname")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Name")) & "<br>" & vbNewLine
        End If

        strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Strasse")) & "<br>" & vbNewLine
        ' PLZ is printed as stored, without umlaut conversion, before the converted town name.
        strNewHTML_Kopf = strNewHTML_Kopf & CStr(m_drKundenReifen_Angebot.Item("PLZ")) & " " & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Ort")) & "<br>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "</p>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "</section>" & vbNewLine


        ' Values column: a blank line, the date, another blank line, then config 8, config 9 and a
        ' mail link built the same way as in GetKopfHTML_Drucken.
        strNewHTML_Kopf = strNewHTML_Kopf & "<section class=""flex-item-adresse adresse-extras item-rechts"">" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "<p>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "<br>" & UmlauteSuchenUndErsetzen(DateTime.Now.ToString("dd") & ". " & DateTime.Now.ToString("MMMM", kultur) & " " & DateTime.Now.ToString("yyyy")) & "<br>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(8, 1)) & "<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(9, 1)) & "<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & "<a href= mailto:" & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(10, 1)) & "?subject=" & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(39, 1))) & "%20" & Replace(UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Kennzeichen")), " ", "%20") & " " & "> " & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(10, 1)) & "</a>"
        strNewHTML_Kopf = strNewHTML_Kopf & "</p>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "</section>" & vbNewLine


        strNewHTML_Kopf = strNewHTML_Kopf & "<section class=""flex-item-adresse adresse-extras"">" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "<p>" & vbNewLine
        ' Three empty lines match the blank line, date and blank line of the values column. That
        ' puts 'Telefon' beside config 8, 'Telefax' beside config 9 and 'E-Mail' beside the link.
        strNewHTML_Kopf = strNewHTML_Kopf & "<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & "<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & "<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & "Telefon<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & "Telefax<br>"
        strNewHTML_Kopf = strNewHTML_Kopf & "E-Mail"
        strNewHTML_Kopf = strNewHTML_Kopf & "</p>" & vbNewLine
        strNewHTML_Kopf = strNewHTML_Kopf & "</section>" & vbNewLine

        Return strNewHTML_Kopf
    End Function
    ''' <summary>
    ''' Angebote im HTML-Text aufbereiten
    ''' </summary>
    Private Function GetTabelleKundenangeboteAusExport() As String

        ' Starts as Nothing. VB string concatenation treats Nothing as an empty string, so the
        ' first append works without an initial value.
        Dim strTabelle As String

        ' The table has one label column and three col elements whose ids pick up the #spalte
        ' gradients. Cells are only written for the first m_bytAnzahlAngeboteProKunde offers, so
        ' with a count of 1 each row has two cells.
        strTabelle = strTabelle & "<table border=1>" & vbNewLine
        strTabelle = strTabelle & "<col>" & vbNewLine
        strTabelle = strTabelle & "<col id=""spalte2"">" & vbNewLine
        strTabelle = strTabelle & "<col id=""spalte3"">" & vbNewLine
        strTabelle = strTabelle & "<col id=""spalte4"">" & vbNewLine

        strTabelle = strTabelle & "   <tbody>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td></td>" & vbNewLine

        ' A single offer is titled 'Ihr Angebot'; otherwise the columns are numbered from the
        ' first offer onward.
        If m_bytAnzahlAngeboteProKunde = 1 Then
            strTabelle = strTabelle & "           <td style=""text-align: center;""><b>Ihr Angebot</b></td>" & vbNewLine
        Else
            strTabelle = strTabelle & "           <td style=""text-align: center;""><b>Erstes Angebot</b></td>" & vbNewLine
        End If

        ' Header cells for offers two and three appear only when the count reaches them. Every row
        ' below uses the same two conditions, so the cell counts stay equal.
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: center;""><b>Zweites Angebot</b></td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: center;""><b>Drittes Angebot</b></td>" & vbNewLine

        strTabelle = strTabelle & "       </tr>" & vbNewLine

        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Fabrikat" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Fabrikat1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Fabrikat2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Fabrikat3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        ' Profile row. The label cell carries a fixed link to the EU tyre energy-label database.
        ' Each profile name links to the row's own Link1 to Link3 value, inserted unquoted.
        strTabelle = strTabelle & "           <td>" & "Profil <a href=https://eprel.ec.europa.eu/screen/product/tyres target=""_blank"">(Energylabel)</a>" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;""><a href=" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Link1")) & " target=""_blank"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Profil1")) & "</a></td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;""><a href=" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Link2")) & " target=""_blank"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Profil2")) & "</a></td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;""><a href=" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Link3")) & " target=""_blank"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Profil3")) & "</a></td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Dimension" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Dimension1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Dimension2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & UmlauteSuchenUndErsetzen(m_drKundenReifen_Angebot.Item("Dimension3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Seal" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Seal1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Seal2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Seal3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Einzelpreis" & "</td>" & vbNewLine
        ' Unit price is the only value converted. CDbl and then 'N2' give two decimals and group
        ' separators in the current culture; 1234.5 becomes '1.234,50' under German settings. An
        ' emptied slot keeps its stored ' - '.
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & If(CStr(m_drKundenReifen_Angebot.Item("Einzelpreis1")) = " - ", " - ", CDbl(m_drKundenReifen_Angebot.Item("Einzelpreis1")).ToString("N2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & If(CStr(m_drKundenReifen_Angebot.Item("Einzelpreis2")) = " - ", " - ", CDbl(m_drKundenReifen_Angebot.Item("Einzelpreis2")).ToString("N2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & If(CStr(m_drKundenReifen_Angebot.Item("Einzelpreis3")) = " - ", " - ", CDbl(m_drKundenReifen_Angebot.Item("Einzelpreis3")).ToString("N2")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Anzahl" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Anzahl1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Anzahl2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Anzahl3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Gesamt" & "</td>" & vbNewLine
        ' Total, mounting, sum, VAT and final amount are printed as the stored text, so their
        ' number format is whatever the row holds.
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Gesamt1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Gesamt2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Gesamt3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Montage" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Montage1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Montage2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Montage3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "Summe" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Summe1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Summe2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("Summe3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "       <tr>" & vbNewLine
        strTabelle = strTabelle & "           <td>" & "MwSt." & "</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("MwSt1")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("MwSt2")) & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & CStr(m_drKundenReifen_Angebot.Item("MwSt3")) & "</td>" & vbNewLine
        strTabelle = strTabelle & "       </tr>" & vbNewLine
        strTabelle = strTabelle & "           <tr>" & vbNewLine
        ' The final amount row is bold, and its label names the currency.
        strTabelle = strTabelle & "               <td>" & "<b>Endbetrag</b>" & " (in EURO)</td>" & vbNewLine
        strTabelle = strTabelle & "           <td style=""text-align: right;"">" & "<b>" & CStr(m_drKundenReifen_Angebot.Item("Endbetrag1")) & "</b>" & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 1 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & "<b>" & CStr(m_drKundenReifen_Angebot.Item("Endbetrag2")) & "</b>" & "</td>" & vbNewLine
        If m_bytAnzahlAngeboteProKunde > 2 Then strTabelle = strTabelle & "           <td style=""text-align: right;"">" & "<b>" & CStr(m_drKundenReifen_Angebot.Item("Endbetrag3")) & "</b>" & "</td>" & vbNewLine
        strTabelle = strTabelle & "           </tr>" & vbNewLine
        strTabelle = strTabelle & "   </tbody>" & vbNewLine
        strTabelle = strTabelle & "</table>" & vbNewLine

        Return strTabelle
    End Function

    ''' <summary>
    ''' Points m_drKundenReifen_Angebot at row intKundenID, a position rather than a key, of table 0
    ''' in the all-season or seasonal data set. It always returns True; an index outside the table
    ''' throws instead. The ByRef parameters are not changed.
    ''' </summary>
    Private Function GetKundenReifenAngebote(ByRef intKundenID As Integer, ByRef bolGanzjahr As Boolean) As Boolean
        If bolGanzjahr Then
            m_drKundenReifen_Angebot = g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(intKundenID)
        Else
            m_drKundenReifen_Angebot = g_dsAngeboteKundenReifenFürSaison.Tables(0).Rows(intKundenID)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Turns the seven German special letters into HTML entities; 'Müller Straße' becomes
    ''' 'M&amp;uuml;ller Stra&amp;szlig;e'. Every other character, including markup, passes through
    ''' unchanged. Object arguments such as DataRow items are converted to String on the call.
    ''' </summary>
    Public Function UmlauteSuchenUndErsetzen(strText As String) As String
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
    ''' Replaces the %...% placeholders of a configured text with values from the current row, the
    ''' season and the company name. It must run before UmlauteSuchenUndErsetzen, because
    ''' '%Mängelbeschreibung%' contains a literal ä. Placeholders not handled here stay in the text.
    ''' </summary>
    Public Function PlatzhalterErsetzen(strText As String) As String
        strText = Replace(strText, "%Reifenmarke%", m_drKundenReifen_Angebot.Item("Marke"))
        strText = Replace(strText, "%Reifenmodell%", m_drKundenReifen_Angebot.Item("Reifenmodell"))
        strText = Replace(strText, "%Dimension%", m_drKundenReifen_Angebot.Item("Dimension"))
        strText = Replace(strText, "%KFZ-Kennzeichen%", m_drKundenReifen_Angebot.Item("Kennzeichen"))
        strText = Replace(strText, "%Mängelbeschreibung%", m_drKundenReifen_Angebot.Item("Mangelbeschreibung"))

        ''' Singular oder Plural
        If CInt(m_drKundenReifen_Angebot.Item("Anzahl1")) Mod 2 = 0 Then
            ' The tyre count word comes from Anzahl1 only. Even values give 'zwei' for 2 and
            ' 'vier' for any other even number, such as 4 or 0. Odd values give 'einem(zwei)' for
            ' 1 and 'drei(vier)' for anything else, such as 3. CInt throws if Anzahl1 is not
            ' numeric.
            If CStr(m_drKundenReifen_Angebot.Item("Anzahl1")) = "2" Then
                strText = Replace(strText, "%Reifenanzahl%", "zwei")
            Else
                strText = Replace(strText, "%Reifenanzahl%", "vier")
            End If
        Else
            If CStr(m_drKundenReifen_Angebot.Item("Anzahl1")) = "1" Then
                strText = Replace(strText, "%Reifenanzahl%", "einem(zwei)")
            Else
                strText = Replace(strText, "%Reifenanzahl%", "drei(vier)")
            End If
        End If

        ''' Alle weiteren wichtigen Variablen
        strText = Replace(strText, "%Anrede Kunde%", m_drKundenReifen_Angebot.Item("Anrede"))
        ' Customer name parts. An empty Titel simply removes its placeholder, which can leave a
        ' double space.
        strText = Replace(strText, "%Titel Kunde%", m_drKundenReifen_Angebot.Item("Titel"))
        strText = Replace(strText, "%Vorname Kunde%", m_drKundenReifen_Angebot.Item("Vorname"))
        strText = Replace(strText, "%Nachname Kunde%", m_drKundenReifen_Angebot.Item("Name"))

        ''' Anrede ggf. anpassen.
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Herr" Then
            ' For Herr, every 'geehrte' becomes 'geehrter', so 'Sehr geehrte %Anrede Kunde%
            ' %Nachname Kunde%' reads 'Sehr geehrter Herr …'. This runs after the substitutions
            ' above, so it also affects inserted values.
            strText = Replace(strText, "geehrte", "geehrter")
        End If
        ' %Reifensaison% always uses the global g_strSaison, for all-season offers too.
        strText = Replace(strText, "%Reifensaison%", g_strSaison)
        ' %Autohaus% is config 0, the same name shown in the footers and in the sender line.
        strText = Replace(strText, "%Autohaus%", ArrFelderKonfigToolNutzer(0, 1))

        Return strText
    End Function

    ''' <summary>
    ''' Builds the simpler markup handed to GetPDF_Angebot: no page box and no flex sections. It
    ''' holds only the logo row, the table address block, the texts, the price table and the table
    ''' footer. It always uses the print-style header and footer, whatever g_bolAngebotDrucken says,
    ''' and like SetHTML_Angebot it first overwrites the module fields.
    ''' </summary>
    Public Function GetHTML_Angebot_For_PDF(drKundenReifen_Angebot As DataRow, bytAnzahlAngebote As Byte) As String
        Dim strHTML As String = ""

        m_drKundenReifen_Angebot = drKundenReifen_Angebot
        m_bytAnzahlAngeboteProKunde = bytAnzahlAngebote

        strHTML = "<!doctype html>" & vbNewLine
        strHTML = strHTML & "<!DOCTYPE html PUBLIC "" "">" & vbNewLine
        strHTML = strHTML & "<html>" & vbNewLine
        strHTML = strHTML & "<head>" & vbNewLine
        strHTML = strHTML & "<meta charset=''utf-8''>" & vbNewLine
        strHTML = strHTML & GetStyleSheetsForPDF()
        strHTML = strHTML & "</head>" & vbNewLine
        strHTML = strHTML & "<body>" & vbNewLine

        ' No extra height here, so the logo uses config 26 as given.
        Dim lngZaehler As Integer = 0

        ' Header choice as on the screen page: only the logo when config 27 is empty and config 25
        ' is set, otherwise a table with the logo on the left and the config 27 images on the right.
        If ArrFelderKonfigToolNutzer(27, 1) = "" And ArrFelderKonfigToolNutzer(25, 1) <> "" Then
            strHTML = strHTML & "<img height=" & (ArrFelderKonfigToolNutzer(26, 1) + lngZaehler).ToString & " src=""" & ArrFelderKonfigToolNutzer(25, 1) & """/>" & vbNewLine
        Else
            If ArrFelderKonfigToolNutzer(25, 1) = "" And ArrFelderKonfigToolNutzer(27, 1) = "" Then
                strHTML = strHTML & "<h1>" & vbNewLine
                strHTML = strHTML & UmlauteSuchenUndErsetzen(ArrFelderKonfigToolNutzer(0, 1))
                strHTML = strHTML & "</h1>" & vbNewLine
            Else
                strHTML = strHTML & "<table>" & vbNewLine
                strHTML = strHTML & "       <tr>" & vbNewLine
                strHTML = strHTML & "           <td>" & vbNewLine
                strHTML = strHTML & "                <img height=" & (ArrFelderKonfigToolNutzer(26, 1) + lngZaehler).ToString & " src=""" & ArrFelderKonfigToolNutzer(25, 1) & """/>" & vbNewLine
                strHTML = strHTML & "           </td>" & vbNewLine
                strHTML = strHTML & "           <td style=""vertical-align: top; text-align: right;"">" & vbNewLine
                Dim strAdresse() As String
                Dim strZeile As String
                strAdresse = ArrFelderKonfigToolNutzer(27, 1).Split(New String() {Environment.NewLine}, StringSplitOptions.None)
                For Each strZeile In strAdresse
                    ' Right-hand images get 8 pixels on top of config 28, e.g. '20' gives 28.
                    ' Every CRLF-separated line, empty or not, produces an img tag.
                    strHTML = strHTML & "<img height=" & (ArrFelderKonfigToolNutzer(28, 1) + 8).ToString & " src=""" & strZeile & """/>" & vbNewLine
                Next
                strHTML = strHTML & "           </td>" & vbNewLine
                strHTML = strHTML & "</table>" & vbNewLine
            End If
        End If

        ''' Abstand
        For i As Int16 = 0 To Convert.ToInt16(ArrFelderKonfigToolNutzer(44, 1))
            ' The spacing loops use config 44, 45 and 46 exactly as on the screen page, one br per
            ' unit.
            If i > 0 Then
                strHTML = strHTML & "<br>" & vbNewLine
            End If
        Next

        ' The address block is always the table form here, so the date, contact values and labels
        ' line up without flex layout.
        strHTML = strHTML & GetKopfHTML_Drucken()

        ' Abstand
        For i As Int16 = 0 To Convert.ToInt16(ArrFelderKonfigToolNutzer(45, 1))
            If i > 0 Then
                strHTML = strHTML & "<br>" & vbNewLine
            End If
        Next

        ' Subject, greeting and texts follow the same rules as in SetHTML_Angebot. A change to the
        ' letter text has to be made in both methods to keep the PDF and the page alike.
        strHTML = strHTML & "   <h2><b>" & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(31, 1))) & "</b></h2>" & vbNewLine
        strHTML = strHTML & "<p>" & vbNewLine
        If CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Herr" OrElse CStr(m_drKundenReifen_Angebot.Item("Anrede")) = "Frau" Then
            strHTML = strHTML & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(32, 1))) & "<br>"
        Else
            strHTML = strHTML & "Sehr geehrte Damen und Herren,<br>"
        End If
        strHTML = strHTML & "<br>" & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(33, 1).Replace(vbNewLine, "<br>")))
        strHTML = strHTML & "</p>" & vbNewLine

        ' Price table for the row and count set at the top of this method.
        strHTML = strHTML & GetTabelleKundenangeboteAusExport()

        strHTML = strHTML & "<p>" & vbNewLine
        strHTML = strHTML & UmlauteSuchenUndErsetzen(PlatzhalterErsetzen(ArrFelderKonfigToolNutzer(34, 1).Replace(vbNewLine, "<br>")))
        strHTML = strHTML & "</p>" & vbNewLine

        ''' Abstand
        For i As Int16 = 0 To Convert.ToInt16(ArrFelderKonfigToolNutzer(46, 1))
            If i > 0 Then
                strHTML = strHTML & "<br>" & vbNewLine
            End If
        Next

        ' Print footer; it is empty when the footer flag is off, so the body then ends after the
        ' closing text and spacing.
        strHTML = strHTML & GetFussHTML_Drucken()


        strHTML = strHTML & "</body>" & vbNewLine
        strHTML = strHTML & "</html>"

        Return strHTML

    End Function
End Module
