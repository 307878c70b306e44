Module modOrdner
    ''' <summary>
    ''' Module name passed to GetFehlermeldung, so reported errors point to this module.
    ''' </summary>
    Private strModulName As String = "modOrdner"

    ''' <summary>
    ''' Each folder is handled by its own SetOrdner call, which reports its own errors, so one
    ''' failing folder does not stop the folders after it.
    ''' </summary>
    Public Sub SetAlleOrdner()
        Try
            Call SetOrdner("Konfig")
            Call SetOrdner("Quellen")
            Call SetOrdner("Exporte")
            Call SetOrdner("Rohdaten")
            Call SetOrdner("Angebote")
            ' Year folders come from the current date, for example Angebote\2024, with sub-folders
            ' such as Manuell_24.
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy"))
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy") & "\Manuell_" & Date.Now.ToString("yy"))
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy") & "\Winter_" & Date.Now.ToString("yy"))
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy") & "\Sommer_" & Date.Now.ToString("yy"))
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy") & "\Ganzjahr_" & Date.Now.ToString("yy"))
            ' All-season offers are split by rim type, for example
            ' Angebote\2024\Ganzjahr_24\Sommerfelge.
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy") & "\Ganzjahr_" & Date.Now.ToString("yy") & "\Sommerfelge")
            Call SetOrdner("Angebote\" & Date.Now.ToString("yyyy") & "\Ganzjahr_" & Date.Now.ToString("yy") & "\Winterfelge")
        Catch ex As Exception
            Call GetFehlermeldung(strModulName, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Folder names are relative to g_strPfadTool, and existing folders are left unchanged, so
    ''' calling this again is harmless.
    ''' </summary>
    Private Sub SetOrdner(ByVal strOrdnerName As String)
        Try
            ' für das Programm benötigter Arbeitsordner
            If IO.Directory.Exists(g_strPfadTool & "\" & strOrdnerName) = False Then
                IO.Directory.CreateDirectory(g_strPfadTool & "\" & strOrdnerName)
            End If
        Catch ex As Exception
            Call GetFehlermeldung(strModulName, ex.ToString)
        End Try
    End Sub


End Module
