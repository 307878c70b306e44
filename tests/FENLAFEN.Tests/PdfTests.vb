''' <summary>
''' Writes an HTML offer to the temp folder, has GetPDF_Angebot turn it into a PDF, and checks the
''' PDF's text through pdftotext and its page count through PdfSharp.
''' </summary>
<Collection("Programm")>
Public Class PdfTests

    <Fact>
    Public Sub Angebot_als_HTML_wird_PDF_mit_seinem_Text()
        Dim strHtml As String = Path.Combine(Path.GetTempPath(), "Angebot_Test.html")
        Dim html As String = "<html><head><title>T</title><style>td {color: red}</style></head><body>" &
            "<p>Sehr geehrter Herr M&uuml;ller,</p><table><tr><td>Fabrikat</td><td>Michelin</td></tr>" &
            "<tr><td>Endbetrag</td><td>641,87&nbsp;&euro;</td></tr></table>" &
            String.Concat(Enumerable.Range(1, 80).Select(Function(i) "Zeile " & i & "<br>")) & "</body></html>"
        File.WriteAllText(strHtml, html)
        GetPDF_Angebot(strHtml, html)

        ' The PDF is looked for beside the HTML file, under the same name with the .pdf extension.
        Dim strPdf As String = strHtml.Replace(".html", ".pdf")
        Dim text As String = Programm.PdfText(strPdf)
        Assert.Contains("Sehr geehrter Herr Müller,", text)
        Assert.Contains("Fabrikat Michelin", text)
        Assert.Contains("Endbetrag 641,87 €", text)
        ' The style block's rule must not show up as printed text.
        Assert.DoesNotContain("color", text)
        ' 83 lines do not fit one A4 page: the rest goes on to a second page
        Assert.Contains("Zeile 80", text)
        Dim dokument = PdfSharp.Pdf.IO.PdfReader.Open(strPdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
        Assert.Equal(2, dokument.PageCount)
    End Sub

End Class
