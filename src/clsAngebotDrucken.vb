Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Loads the given page in a WebBrowser, waits after the main document has loaded, and prints it
''' once with the Internet Explorer page-setup header and footer blanked.
''' </summary>
Public Class clsAngebotDrucken
    Inherits Form

    Private WithEvents browser As New WebBrowser()
    Private WithEvents PrintTimer As New System.Windows.Forms.Timer()
    ''' <summary>
    ''' Ensures that printing happens at most once, even if DocumentCompleted fires again and
    ''' restarts the timer.
    ''' </summary>
    Private _Gedruckt As Boolean = False

    Public Sub New(ByVal p_Datei As String)
        Me.Width = 800 ' Definieren Sie die Größe des Fensters
        Me.Height = 600

        browser.ScriptErrorsSuppressed = True
        browser.Dock = DockStyle.Fill ' Browser füllt das Fenster aus
        Me.Controls.Add(browser) ' Fügen Sie den Browser dem Fenster hinzu
        ' New Uri requires an absolute path or URI; a relative string throws UriFormatException.
        ' Setting Url starts navigation, which later raises DocumentCompleted.
        browser.Url = New Uri(p_Datei) ' Laden Sie die HTML-Datei

    End Sub


    Private Sub browser_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles browser.DocumentCompleted
        ' Achten Sie darauf, dass die hauptsächliche Website geladen ist, und nicht eines ihrer Frames
        If e.Url <> browser.Url Then
            ' Every frame raises DocumentCompleted with its own URL; only the top-level document
            ' matches browser.Url.
            Return
        End If
        ' Starten Sie den Timer, sobald die hauptsächliche Website geladen ist
        PrintTimer.Interval = 8000 ' Warten Sie 8 Sekunden
        PrintTimer.Start()
    End Sub


    Private Sub PrintTimer_Tick(sender As Object, e As EventArgs) Handles PrintTimer.Tick
        ' Stopping first makes each start of the timer lead to exactly one tick.
        PrintTimer.Stop()

        ' Drucken Sie die Webseite und handhaben Sie Ausnahmen
        If _Gedruckt Then
            ' Druckvorgang abbrechen, wenn bereits gedruckt wurde
            Exit Sub
        Else
            ' Druckvorgang starten und das _Gedruckt-Flag setzen
            _Gedruckt = True
            ' Errors, including a missing registry key, end in a message box; _Gedruckt is already
            ' True, so printing is not tried again.
            Try
                PrintWithoutHeaderFooter(browser)
            Catch ex As Exception
                ' Fehler anzeigen
                MessageBox.Show("Fehler beim Drucken: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If


    End Sub

    Private Sub PrintWithoutHeaderFooter(ByVal wb As WebBrowser)
        Dim SubKey As String = "Software\Microsoft\Internet Explorer\PageSetup"
        ' WebBrowser printing reads header and footer from these per-user Internet Explorer
        ' PageSetup values; OpenSubKey returns Nothing if the key does not exist.
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(SubKey, True)
            If Key Is Nothing Then
                Throw New Exception("Der Registry-Schlüssel konnte nicht geöffnet werden.")
            End If
            ' If a value is absent, "" is taken, so the restore then writes an empty value instead
            ' of removing it.
            Dim DefaultHeader As String = CStr(Key.GetValue("header", ""))
            Dim DefaultFooter As String = CStr(Key.GetValue("footer", ""))
            Try
                ' Setze Header und Footer auf leere Strings, um sie beim Druck zu unterdrücken
                Key.SetValue("header", "")
                Key.SetValue("footer", "")
                ' Drucken Sie die Webseite
                wb.Print()
            Finally
                ' Stellen Sie den ursprünglichen Wert von Header und Footer wieder her
                Key.SetValue("header", DefaultHeader)
                ' Finally restores the previous header and footer even when Print throws.
                Key.SetValue("footer", DefaultFooter)
            End Try
        End Using
    End Sub


End Class
