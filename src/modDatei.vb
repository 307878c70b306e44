Imports System.IO

''' <summary>
''' Manages the tool's files and folders. It can delete every file in a folder, load XML lists into
''' module-wide datasets, start local printing of an offer, and list the files in a folder. The
''' loaders build the path from g_strPfadTool and pick the target dataset by keywords in the file
''' name, so the name of a file decides where its data goes. Errors are mostly shown in message
''' boxes or written to standard error rather than thrown, and several methods return True whatever
''' happens.
''' </summary>
Module modDatei

#Region "Modulglobale Deklarationen"
    Private strModulName As String = "modDatei"
#End Region

    ''' <summary>
    ''' Deletes only the top-level files of ordnerPfad, because GetFiles is not recursive, so
    ''' subfolders are left alone. A locked or protected file only triggers a message for that file,
    ''' and the loop then continues. The final "deleted" message appears even if some deletions
    ''' failed, and the function returns True in every path, including a missing folder.
    ''' </summary>
    Public Function LöscheAlleDatei(ordnerPfad As String) As Boolean
        Try
            ' Überprüfen, ob das Verzeichnis existiert
            If Directory.Exists(ordnerPfad) Then
                ' Hole alle Dateien im angegebenen Verzeichnis
                Dim files As String() = Directory.GetFiles(ordnerPfad)

                ' Iteriere durch die Dateien und lösche sie
                For Each datei As String In files
                    ' The Try is placed around each file so that one failed delete does not stop
                    ' the rest.
                    Try
                        File.Delete(datei)

                    Catch ex As UnauthorizedAccessException
                        ' Zugriffsverweigert-Ausnahme behandeln
                        MessageBox.Show("Zugriff verweigert: " & datei, "Zugriff verweigert", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As IOException
                        ' Datei in Benutzung oder andere IO-Ausnahme behandeln
                        MessageBox.Show("Datei in Benutzung: " & datei, "Datei in Benutzung: ", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                Next
                MessageBox.Show(ordnerPfad, "Ordnerinhalte wurden gelöscht", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                ' A missing folder is only reported. It is not created, and no files are touched.
                MessageBox.Show("Ordner nicht gefunden: " & ordnerPfad, "Ordner nicht gefunden: ", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show("Fehler: " & ex.Message)
        End Try
        Return True
    End Function

    Public Sub ManuelleAngeboteInDataSetEinlesen(strDateiPfad As String)

        ' Path.Combine with a single argument returns that argument unchanged, so this tests
        ' strDateiPfad as given. A missing file is ignored without any message.
        If File.Exists(Path.Combine(strDateiPfad)) Then
            g_dsAngeboteKundenReifenManuell.ReadXml(strDateiPfad)
        End If

    End Sub

    ''' <summary>
    ''' The name is appended to g_strPfadTool without a separator, so the folder path must already
    ''' end with one. The function returns True only when the file exists and its name contains
    ''' "Angebote". Every other path reaches End Function and returns False, the Boolean default.
    ''' </summary>
    Public Function DatenAngeboteFürSaison(strDateiname As String) As Boolean

        Dim strFile As String = g_strPfadTool & strDateiname

        If File.Exists(Path.Combine(strFile)) Then
            ' Datei vorhanden vorhanden
            If InStr(strDateiname, "Angebote") Then
                ' InStr gives the 1-based position or 0. For example, "Angebote_Sommer.xml" gives
                ' 1 and counts as True, while an existing file without the word is never loaded.
                g_dsAngeboteKundenReifenFürSaison.ReadXml(strFile)
                Return True
            End If
        Else

            ' This runs only when the file is missing, and the function then returns False.
            GetKundenDatenMailingSaison()

        End If

    End Function

    ''' <summary>
    ''' Follows the same flow as DatenAngeboteFürSaison, but fills the all-season dataset and falls
    ''' back to GetKundenDatenMailingGanzjahr.
    ''' </summary>
    Public Function DatenExportGanzjahrVorhanden(strDateiname As String) As Boolean

        Dim strFile As String = g_strPfadTool & strDateiname

        If File.Exists(Path.Combine(strFile)) Then
            ' Datei vorhanden vorhanden
            If InStr(strDateiname, "Angebote") Then
                g_dsAngeboteKundenReifenFürGanzjahr.ReadXml(strFile)
                Return True
            End If
        Else

            GetKundenDatenMailingGanzjahr()

        End If

    End Function


    Public Sub DatenDateiVorhanden(strDateiname As String)

        ' Unlike the two offer loaders, this inserts a backslash between the folder and the name.
        Dim strFileName As String = g_strPfadTool & "\" & strDateiname

        ' A missing file does nothing. The keyword checks run in order and the first match wins. A
        ' name containing both "Kunden" and "Reifen" goes to the Mangel list, and "BadListe" is
        ' tested before "Reifen".
        If File.Exists(Path.Combine(strFileName)) Then
            ' Datei vorhanden vorhanden
            If InStr(strDateiname, "Kunden") Then
                ' Mangel-Kunden-Liste?
                DimensionMangleListePruefenUndKorrigieren(strFileName)

                ' DimensionMangleListePruefenUndKorrigieren receives the full path and runs
                ' before the XML is read.
                g_dsMangelKundenReifen.ReadXml(strFileName)

            ElseIf InStr(strDateiname, "BadListe") Then
                ' Bad-Liste ?
                g_dsReifenBadListe.ReadXml(strFileName)

            ElseIf InStr(strDateiname, "Reifen") Then
                ' Reifen-Liste?
                g_dsGesamteReifenListeAusXML.ReadXml(strFileName)

            ElseIf InStr(strDateiname, "KonfigHersteller") Then
                ' Hersteller-Liste?
                g_dsReifenFavoriten.ReadXml(strFileName)
            Else
                ' An existing file whose name matches no keyword ends the whole application after
                ' this message.
                MessageBox.Show(strFileName & vbNewLine & vbNewLine & "Bitte die fehlende XML-Datei im angegebenen Verzeichnis erstellen!", "XML-Datei fehlt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Application.Exit()

            End If
        End If

    End Sub

    Public Function Angebot_Lokal_Drucken(strPfadUndDatei As String) As Boolean

        Try
            ' Replace swaps every ".pdf" in the path, not only the extension, before the path is
            ' passed to the clsAngebotDrucken constructor. The function returns True even when
            ' this throws.
            Dim IEFassungAngebot As New clsAngebotDrucken(strPfadUndDatei.Replace(".pdf", ".html"))

        Catch ex As Exception
            MessageBox.Show("Fehler beim Öffnen der URL: " & ex.Message)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns full paths of matching files. An empty or missing path and access errors are written
    ''' to standard error and yield an empty list, so an empty folder and a failure look the same to
    ''' the caller.
    ''' </summary>
    Public Function ListFiles(path As String, Optional searchPattern As String = "*.*", Optional recursive As Boolean = False) As List(Of String)
        ' Erstelle eine Liste, um die Dateinamen zu speichern
        Dim fileList As New List(Of String)()

        Try
            ' Überprüfe, ob der Pfad gültig ist
            If String.IsNullOrWhiteSpace(path) Then
                Throw New ArgumentException("Pfad darf nicht leer sein.")
            End If

            ' Überprüfe, ob das Verzeichnis existiert
            If Not Directory.Exists(path) Then
                Throw New DirectoryNotFoundException($"Verzeichnis nicht gefunden: {path}")
            End If

            ' Durchsuche das Verzeichnis
            Dim suchOption As SearchOption = If(recursive = True, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)

            ' Füge alle Dateinamen zur Liste hinzu
            fileList.AddRange(Directory.EnumerateFiles(path, searchPattern, suchOption))

        Catch ex As UnauthorizedAccessException
            ' Behandeln von Zugriffsfehlern
            Console.Error.WriteLine($"Zugriff verweigert: {ex.Message}")
        Catch ex As Exception
            ' Fängt andere mögliche Fehler ab
            Console.Error.WriteLine($"Fehler: {ex.Message}")
        End Try

        ' Gibt die Liste der Dateinamen zurück
        Return fileList
    End Function


End Module
