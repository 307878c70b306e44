Imports PdfSharp
Imports PdfSharp.Pdf
Imports TheArtOfDev.HtmlRenderer.PdfSharp
Imports System.IO

Module modPDF

    ''' <summary>
    ''' Renders one fixed HTML file into a fixed PDF path; when the HTML file is missing it only
    ''' writes a console note and returns.
    ''' </summary>
    Public Sub GetPDF_Aus_HTML_Datei()

        Try
            Dim htmlFilePath As String = "C:\Daten\01_Firma\_Projekte\FENLAFEN\Tool\Reifen23\Reifen23\bin\Debug\Image\Test.html"
            Dim pdfOutputPath As String = "C:\Daten\01_Firma\_Projekte\FENLAFEN\Tool\Reifen23\Reifen23\bin\Debug\Image\Test.pdf"

            ' Sicherstellen, dass die HTML-Datei existiert
            If Not File.Exists(htmlFilePath) Then
                Console.WriteLine("HTML-Datei nicht gefunden: " & htmlFilePath)
                Return
            End If

            ' HTML-Inhalt aus Datei lesen
            Dim htmlContent As String = File.ReadAllText(htmlFilePath)

            ' PDF-Dokument erstellen
            Dim pdfDocument As PdfDocument = New PdfDocument()
            ' PDF-Seite hinzufügen
            PdfGenerator.AddPdfPages(pdfDocument, htmlContent, PageSize.A4, 20)

            ' PDF-Datei speichern
            pdfDocument.Save(pdfOutputPath)
        Catch ex As Exception
            Console.WriteLine("Fehler bei der PDF-Erstellung: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Renders an inline sample page with logo images and a heading to Beispiel.pdf in the current
    ''' working directory, and reports success or the exception message on the console.
    ''' </summary>
    Public Sub Main()
        Try
            Dim html As String = "
                <html>
                    <head>
                        <style>
                            body { font-family: Arial; }
                            h1 { color: darkblue; }
                            p { font-size: 14px; }
                        </style>
                    </head>
                    <body>

<img height=100 src=""https://haendler.example/fileadmin/Resources/Public/Bootstrap/images/logo-haendler.png""/>
<img height=60 src=""https://haendler.example/fileadmin/Resources/Public/Bootstrap/images/logo-vw-service.png""/>
<img height=60 src=""https://haendler.example/fileadmin/Resources/Public/Bootstrap/images/logo-audi-service.png""/>
<img height=60 src=""https://haendler.example/fileadmin/Resources/Public/Bootstrap/images/logo-vw-nfz-service.png""/>
<img height=60 src=""https://haendler.example/fileadmin/Resources/Public/Bootstrap/images/logo-euromobil.png""/>
<img height=60 src=""https://haendler.example/fileadmin/Resources/Public/Bootstrap/images/logo-eu-neuwagen-jahreswagen.png""/>

                        <h1>PDF-Erzeugung mit HtmlRenderer.PdfSharp</h1>
                        <p>Dies ist ein Beispieltext, der aus HTML in PDF konvertiert wird.</p>
                    </body>
                </html>"

            ' PDF generieren & speichern
            Dim pdfDocument As PdfDocument = PdfGenerator.GeneratePdf(html, PdfSharp.PageSize.A4, 20)
            Dim savePath As String = Path.Combine(Environment.CurrentDirectory, "Beispiel.pdf")
            pdfDocument.Save(savePath)
            pdfDocument.Close()

            Console.WriteLine("PDF erfolgreich erstellt: " & savePath)
        Catch ex As Exception
            Console.WriteLine("Fehler bei der PDF-Erstellung: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renders an offer's HTML to an A4 PDF and stores it beside the HTML file under the same name.
    ''' Errors are shown in a message box instead of being raised.
    ''' </summary>
    Public Sub GetPDF_Angebot(strDateipfad As String, htmlContent As String)

        Try
            ' Generate the PDF document
            Dim pdfDocument As PdfDocument = PdfGenerator.GeneratePdf(htmlContent, PageSize.A4, 20)

            ' Save the PDF to a file
            Dim forpdfPath As String = Path.ChangeExtension(strDateipfad, ".pdf")
            pdfDocument.Save(forpdfPath)

            ' Close the PDF document
            pdfDocument.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Function ReplaceBackToHttps(input As String, stopWord As String, replacement As String) As String
        ' Finde den Index des Stopwords
        Dim stopWordIndex As Integer = input.IndexOf(stopWord)

        ' Falls das Stopword nicht existiert, geben wir die Originalzeichenfolge zurück
        If stopWordIndex = -1 Then
            Return input
        End If

        ' Finde das letzte "https://" vor dem Stopword
        Dim startIndex As Integer = input.LastIndexOf("https://", stopWordIndex)

        ' Falls kein "https://" gefunden wird, geben wir den Originalstring zurück
        If startIndex = -1 Then
            Return input
        End If

        ' Berechne die Länge des zu ersetzenden Abschnitts (von "https://..."-Anfang bis zum Stopword)
        Dim lengthToReplace As Integer = stopWordIndex - startIndex + stopWord.Length

        ' Ersetze den URL-Bereich mit dem angegebenen Ersatztext
        Dim result As String = input.Remove(startIndex, lengthToReplace).Insert(startIndex, replacement)

        Return result
    End Function

    Private Function ReplaceUrlPart(input As String, replacement As String) As String
        ' Finde den Startpunkt von " src=''https://"
        Dim startIndex As Integer = input.IndexOf(" src=''https://")

        ' Wenn der Start nicht gefunden wurde, gib den Originalstring zurück
        If startIndex = -1 Then
            Return input
        End If

        ' Finde das Ende der URL (schließende Anführungszeichen)
        Dim urlEndIndex As Integer = input.IndexOf("''", startIndex + " src=''".Length)
        Dim searchEnd As Integer = If(urlEndIndex = -1, input.Length - 1, urlEndIndex)

        ' Finde den letzten Schrägstrich innerhalb der URL
        Dim endIndex As Integer = input.LastIndexOf("/", searchEnd)

        ' Validierung: Wenn kein Schrägstrich nach dem Start gefunden wird, gib den Originalstring zurück
        If endIndex <= startIndex Then
            Return input
        End If

        ' Extrahiere den zu ersetzenden URL-Bereich bis einschließlich des letzten Schrägstrichs
        Dim urlPart As String = input.Substring(startIndex, endIndex - startIndex + 1)

        ' Ersetze den URL-Bereich mit dem angegebenen Ersatztext
        Dim result As String = input.Replace(urlPart, replacement)

        Return result
    End Function


End Module
