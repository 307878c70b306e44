Imports System.Management
Imports System.Diagnostics
Imports System.Drawing.Printing

''' <summary>
''' Prints PDFs one at a time and waits for each print job to enter and then leave the default
''' printer's queue, which it reads through WMI Win32_PrintJob. The next file starts only after
''' that. Every wait uses Thread.Sleep, so the calling thread is blocked for the whole run.
''' </summary>
Public Class PdfDrucker

    ''' <summary>
    ''' The shell "print" call gets 30 seconds for a new job to appear in the queue.
    ''' </summary>
    Private Const TIMEOUT_AUFTRAG_ERKANNT As Integer = 30000
    ''' <summary>
    ''' Detected jobs get 10 minutes to leave the queue.
    ''' </summary>
    Private Const TIMEOUT_DRUCK_FERTIG As Integer = 600000
    ''' <summary>
    ''' The polling interval in milliseconds for both wait loops, also used as the pause between two
    ''' files.
    ''' </summary>
    Private Const PRUEF_INTERVALL As Integer = 500

    ''' <summary>
    ''' The run stops at the first problem and shows a message box. Files already sent stay printed
    ''' and the remaining files are never attempted.
    ''' </summary>
    Public Sub AllePdfDrucken(ByVal verzeichnis As String)

        If Not IO.Directory.Exists(verzeichnis) Then
            MessageBox.Show("Das Verzeichnis existiert nicht:" & vbCrLf & vbCrLf & verzeichnis, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim pdfDateien() As String = IO.Directory.GetFiles(verzeichnis, "*.pdf")

        If pdfDateien.Length = 0 Then
            MessageBox.Show("Im Verzeichnis wurden keine PDF-Dateien gefunden.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Files are printed in sorted path order. Since all paths share the same folder, this is
        ' effectively alphabetical by file name, e.g. "a.pdf" before "b.pdf".
        Array.Sort(pdfDateien)

        ' The printer name is needed to filter WMI job entries, whose Name starts with the printer
        ' name.
        Dim standarddrucker As String = GetStandarddrucker()

        If String.IsNullOrWhiteSpace(standarddrucker) Then
            MessageBox.Show("Es konnte kein Standarddrucker ermittelt werden.", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Debug.WriteLine("----------------------------------------")
        Debug.WriteLine("Standarddrucker:")
        Debug.WriteLine(standarddrucker)
        Debug.WriteLine("----------------------------------------")

        Dim zaehler As Integer = 0

        For Each pdfDatei As String In pdfDateien

            zaehler += 1

            Debug.WriteLine("")
            Debug.WriteLine("----------------------------------------")
            Debug.WriteLine("PDF " & zaehler.ToString() & " von " & pdfDateien.Length.ToString())
            Debug.WriteLine("Datei: " & pdfDatei)
            Debug.WriteLine("----------------------------------------")

            Try
                ' IDs already in the queue are recorded first so they are not taken for this
                ' file's job. A job that another program sends to the same printer during the wait
                ' is counted as new too.
                Dim jobsVorher As List(Of Integer) = GetPrintJobIds(standarddrucker)

                Debug.WriteLine("Druckaufträge vorher: " & jobsVorher.Count.ToString())

                PrintPdf(pdfDatei)

                ' All new IDs are kept, because the PDF application may submit more than one job.
                Dim neueJobIds As List(Of Integer) = WaitForNewPrintJobs(standarddrucker, jobsVorher, TIMEOUT_AUFTRAG_ERKANNT)

                ' An empty list means the 30-second window ran out.
                If neueJobIds.Count = 0 Then
                    MessageBox.Show("Für folgende PDF wurde kein neuer Druckauftrag erkannt:" & vbCrLf & vbCrLf & pdfDatei & vbCrLf & vbCrLf & "Der Druckauftrag wurde möglicherweise nicht an den Drucker übergeben.", "Druckfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Debug.WriteLine("Neue Druckaufträge erkannt: " & String.Join(", ", neueJobIds))

                Dim erfolgreichAbgeschlossen As Boolean = WaitForPrintJobsFinished(standarddrucker, neueJobIds, TIMEOUT_DRUCK_FERTIG)

                If erfolgreichAbgeschlossen = False Then
                    MessageBox.Show("Der Druckauftrag wurde nicht innerhalb der maximalen Wartezeit abgeschlossen:" & vbCrLf & vbCrLf & pdfDatei & vbCrLf & vbCrLf & "Der Druckauftrag befindet sich möglicherweise noch in der Druckwarteschlange.", "Druck-Timeout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Debug.WriteLine("Druck abgeschlossen: " & pdfDatei)

                ' A short pause before the next file is handed to the shell.
                Threading.Thread.Sleep(PRUEF_INTERVALL)

            Catch ex As Exception
                MessageBox.Show("Fehler beim Drucken der PDF-Datei:" & vbCrLf & vbCrLf & pdfDatei & vbCrLf & vbCrLf & ex.Message, "Druckfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        Next

        ' This is reached only when every file finished, so the count always equals the number of
        ' files found.
        MessageBox.Show(pdfDateien.Length.ToString() & " PDF-Datei(en) wurden vollständig verarbeitet.", "Drucken abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' A new PrinterSettings starts on the default printer, so the first check normally returns.
    ''' The loop is only a fallback, and Nothing makes the caller report that no default printer was
    ''' found.
    ''' </summary>
    Private Function GetStandarddrucker() As String

        Dim druckerSettings As New PrinterSettings
        If (druckerSettings.IsDefaultPrinter = True) Then
            Return druckerSettings.PrinterName
        End If

        For Each printerName As String In PrinterSettings.InstalledPrinters.Cast(Of String)()

            Dim testSettings As New PrinterSettings
            testSettings.PrinterName = printerName

            If testSettings.IsDefaultPrinter Then
                Return printerName
            End If

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' The "print" verb hands the file to whatever application is registered for PDFs. The call
    ''' returns once that program is started, not when printing ends, which is why the caller
    ''' watches the queue.
    ''' </summary>
    Private Sub PrintPdf(ByVal pdfDatei As String)

        If Not IO.File.Exists(pdfDatei) Then
            Throw New IO.FileNotFoundException("Die PDF-Datei wurde nicht gefunden.", pdfDatei)
        End If

        Debug.WriteLine("Starte Druck: " & pdfDatei)

        Dim startInfo As New ProcessStartInfo()
        startInfo.FileName = pdfDatei
        startInfo.Verb = "print"
        startInfo.UseShellExecute = True
        startInfo.CreateNoWindow = True

        Dim druckProzess As Process = Process.Start(startInfo)

        ' A Nothing result means an already running program took the request. The caller's queue
        ' watch decides whether a job arrived.
        If druckProzess Is Nothing Then
            Exit Sub
        End If

        ' This only frees the process handle. The started program keeps running.
        druckProzess.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the IDs of jobs currently queued on one printer. The list is empty when there are
    ''' none.
    ''' </summary>
    Private Function GetPrintJobIds(printerName As String) As List(Of Integer)

        Dim ids As New List(Of Integer)

        Using searcher As New ManagementObjectSearcher("SELECT Name, JobId FROM Win32_PrintJob")
            Using collection As ManagementObjectCollection = searcher.Get()

                For Each obj As ManagementObject In collection

                    Try
                        Dim name As String = Convert.ToString(obj("Name"))

                        ' Win32_PrintJob names have the form "Printer, JobId". Matching the name
                        ' plus a comma, ignoring case, selects "Printer A, 12" for "Printer A" but
                        ' not "Printer AB, 7".
                        If name.StartsWith(printerName & ",", StringComparison.OrdinalIgnoreCase) Then

                            Dim jobIdValue As Object = obj("JobId")

                            If Not jobIdValue Is Nothing Then
                                Dim jobId As Integer = Convert.ToInt32(jobIdValue)
                                ids.Add(jobId)
                            End If

                        End If

                    Catch ex As Exception
                        ' A failure on one entry is only logged, so the other jobs are still
                        ' collected.
                        Debug.WriteLine("Fehler beim Auslesen eines Druckjobs: " & ex.Message)
                    End Try

                Next

            End Using
        End Using

        Return ids

    End Function

    ''' <summary>
    ''' Polls every 500 ms and returns as soon as any ID missing from the snapshot shows up, or an
    ''' empty list on timeout. The timeout is checked after each query, so a 30000 ms limit means
    ''' about 60 polls and can overrun by one interval plus query time.
    ''' </summary>
    Private Function WaitForNewPrintJobs(ByVal printerName As String, ByVal jobsVorher As List(Of Integer), ByVal timeoutMilliseconds As Integer) As List(Of Integer)

        Dim startzeit As DateTime = DateTime.Now

        Do

            Dim aktuelleJobs As List(Of Integer) = GetPrintJobIds(printerName)

            Dim neueJobs As List(Of Integer) = aktuelleJobs.Where(Function(id) Not jobsVorher.Contains(id)).ToList()

            If neueJobs.Count > 0 Then
                Return neueJobs
            End If

            Dim vergangeneZeit As Double = (DateTime.Now - startzeit).TotalMilliseconds

            If vergangeneZeit >= timeoutMilliseconds Then
                Return New List(Of Integer)
            End If

            Threading.Thread.Sleep(PRUEF_INTERVALL)

        Loop

    End Function

    ''' <summary>
    ''' A job counts as finished once its ID is gone from the printer's queue. Printed, deleted and
    ''' failed jobs all look the same here. Returns True when all IDs are gone and False once the
    ''' timeout has passed.
    ''' </summary>
    Private Function WaitForPrintJobsFinished(ByVal printerName As String, ByVal jobIds As List(Of Integer), ByVal timeoutMilliseconds As Integer) As Boolean

        Dim startzeit As DateTime = DateTime.Now

        Do

            Dim aktuelleJobs As List(Of Integer) = GetPrintJobIds(printerName)

            Dim offeneJobs As Boolean = jobIds.Any(Function(id) aktuelleJobs.Contains(id))

            If offeneJobs = False Then
                Return True
            End If

            ' This list is used only for the debug output.
            Dim nochOffeneJobs As List(Of Integer) = jobIds.Where(Function(id) aktuelleJobs.Contains(id)).ToList()

            Debug.WriteLine("Noch offene Druckaufträge: " & String.Join(", ", nochOffeneJobs))

            Dim vergangeneZeit As Double = (DateTime.Now - startzeit).TotalMilliseconds

            If vergangeneZeit >= timeoutMilliseconds Then
                Return False
            End If

            Threading.Thread.Sleep(PRUEF_INTERVALL)

        Loop

    End Function

End Class
