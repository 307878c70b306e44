' Stand-in for TheArtOfDev.HtmlRenderer.PdfSharp (not served by NuGet here): it lays out the text of
' an HTML page with PDFsharp, without styles or images. Only the members that modPDF calls.
Imports System.Text.RegularExpressions
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace TheArtOfDev.HtmlRenderer.PdfSharp

    Public NotInheritable Class PdfGenerator

        Private Const SCHRIFT As String = "Arial"
        Private Const GRÖSSE As Double = 10

        Public Shared Function GeneratePdf(html As String, pageSize As PageSize, Optional margin As Integer = 20) As PdfDocument
            Dim document As New PdfDocument()
            AddPdfPages(document, html, pageSize, margin)
            Return document
        End Function

        ''' <summary>
        ''' Writes the text of the HTML onto new pages of the given size within the margin (points).
        ''' </summary>
        Public Shared Sub AddPdfPages(document As PdfDocument, html As String, pageSize As PageSize, Optional margin As Integer = 20)
            If GlobalFontSettings.FontResolver Is Nothing AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then
                GlobalFontSettings.FontResolver = New Global.PdfSharp.Snippets.Font.FailsafeFontResolver()
            End If
            Dim font As New XFont(SCHRIFT, GRÖSSE)
            Dim page As PdfPage = Nothing
            Dim gfx As XGraphics = Nothing
            Dim y As Double = 0
            For Each zeile As String In HtmlZuZeilen(html)
                Dim rest As String = zeile
                Do
                    If page Is Nothing OrElse y + font.Height > page.Height.Point - margin Then
                        If gfx IsNot Nothing Then gfx.Dispose()
                        page = document.AddPage()
                        page.Size = pageSize
                        gfx = XGraphics.FromPdfPage(page)
                        y = margin
                    End If
                    Dim teil As String = PasstInBreite(gfx, font, rest, page.Width.Point - 2 * margin)
                    If teil.Length > 0 Then gfx.DrawString(teil, font, XBrushes.Black, margin, y + font.Height * 0.8)
                    y += font.Height
                    rest = rest.Substring(teil.Length).TrimStart()
                Loop While rest.Length > 0
            Next
            If page Is Nothing Then
                page = document.AddPage()
                page.Size = pageSize
            End If
            If gfx IsNot Nothing Then gfx.Dispose()
        End Sub

        ''' <summary>The longest start of the text, cut at a space where possible, that fits the width.</summary>
        Private Shared Function PasstInBreite(gfx As XGraphics, font As XFont, text As String, breite As Double) As String
            If gfx.MeasureString(text, font).Width <= breite Then Return text
            Dim ende As Integer = text.Length - 1
            While ende > 1 AndAlso gfx.MeasureString(text.Substring(0, ende), font).Width > breite
                ende -= 1
            End While
            Dim leer As Integer = text.LastIndexOf(" "c, ende)
            If leer > 0 Then ende = leer
            Return text.Substring(0, ende)
        End Function

        ''' <summary>The visible text of the HTML as lines: tags dropped, blocks and br as breaks, entities decoded.</summary>
        Friend Shared Function HtmlZuZeilen(html As String) As List(Of String)
            Dim text As String = Regex.Replace(html, "<(head|style|script)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            text = Regex.Replace(text, "<!--.*?-->", "", RegexOptions.Singleline)
            text = Regex.Replace(text, "\s+", " ")
            text = Regex.Replace(text, "<(br|/?(p|div|tr|table|h[1-6]|li|ul|ol|hr|title|body))\b[^>]*>", vbLf, RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "</t[dh]\s*>", " ", RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "<[^>]*>", "")
            text = System.Net.WebUtility.HtmlDecode(text).Replace(ChrW(160), " ")
            Dim zeilen As New List(Of String)
            For Each zeile As String In text.Split(ControlChars.Lf)
                zeile = Regex.Replace(zeile, " {2,}", " ").Trim()
                If zeile.Length > 0 Then zeilen.Add(zeile)
            Next
            Return zeilen
        End Function

    End Class

End Namespace
