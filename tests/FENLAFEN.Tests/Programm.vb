''' <summary>
''' The program's folder for the test run, with the data that ships beside FENLAFEN.exe, and the
''' steps that FrmStart runs before frmMain opens. Under the test host Application.StartupPath is
''' the host's folder, so the steps of Load are taken one by one, with g_strPfadTool set here.
''' </summary>
Friend Module Programm
    Public ReadOnly Ordner As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Programm")
    Private m_bolVorbereitet As Boolean

    ''' <summary>FrmStart Load and Shown up to StarteTool: folders, brand lists, users, user settings.</summary>
    Public Sub Vorbereiten()
        If m_bolVorbereitet Then Return
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
        For Each unterordner In {"Konfig", "Quellen"}
            Directory.CreateDirectory(Path.Combine(Ordner, unterordner))
            For Each strDatei In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, unterordner))
                File.Copy(strDatei, Path.Combine(Ordner, unterordner, Path.GetFileName(strDatei)))
            Next
        Next
        ' the stand-ins (stubs/) file what they did under Ablage in the working folder
        Environment.CurrentDirectory = Ordner
        Ausführen(Sub()
                      Dim asStr As String = Suche_Adobe_exe()
                      If asStr <> String.Empty Then g_strAcrobatExe = asStr
                      g_strPfadTool = Ordner
                      SetAlleOrdner()
                      GetHerstellerListe()
                      SetToolNutzer()
                      GetHerstellerListeAktionsware()
                      Assert.False(GetToolNutzer(GetSeriennummer()))
                      g_bolAnsichtFürServiceBerater = True
                      ErstelleNutzerXML()
                  End Sub)
        m_bolVorbereitet = True
    End Sub

    ''' <summary>What StarteTool sets from the start form's fields before it calls aaStart.</summary>
    Public Sub Starten(Optional strSaison As String = "Winter")
        Vorbereiten()
        Ausführen(Sub()
                      g_dsMangelKundenReifen = New DataSet
                      g_dsGesamteReifenListeAusXML = New DataSet
                      g_dsReifenFavoriten = New DataSet
                      g_dsReifenBadListe = New DataSet
                      g_dsAngeboteKundenReifenManuell = New DataSet
                      g_DSetHerstellerFavoriten.Clear()
                      g_DSetHerstellerFavoriten.ReadXml(g_strPfadTool & "\Konfig\KonfigHersteller.xml")
                      GetNettoMontagekostenEinenReifen()
                      GetNettoMontagekostenZweiReifen()
                      GetNettoMontagekostenDreiReifen()
                      GetNettoMontagekostenVierReifen()
                      g_strSaison = strSaison
                      g_strPfadUndDateiAngeboteSaison = "\Angebote\" & Now.ToString("yyyy") & "\" & g_strSaison & "_" & Now.ToString("yy") & "\Mailing_Kunden_Reifen_" & g_strSaison & "_" & Now.ToString("yy") & ".xml"
                      g_strPfadUndDateiAngeboteGanzjahr = "\Angebote\" & Now.ToString("yyyy") & "\Ganzjahr_" & Now.ToString("yy") & "\" & g_strSaison & "felge\Mailing_Kunden_Reifen_Ganzjahr_" & Now.ToString("yy") & ".xml"
                      g_strPfadUndDateiAngeboteManuelle = "\Angebote\" & Now.ToString("yyyy") & "\Manuell_" & Now.ToString("yy") & "\Mailing_Kunden_Reifen_Manuell_" & Now.ToString("yy") & ".xml"
                      ManuelleAngeboteInDataSetEinlesen(g_strPfadTool & g_strPfadUndDateiAngeboteManuelle)
                      g_strFahrzeugHersteller = "- für keinen -"
                      g_strSonderAtributeFahrzeugHersteller = ""
                      aaStart()
                  End Sub)
    End Sub

    ''' <summary>The lines the stand-ins of xdg-open, explorer and Acrobat wrote, once there are at least intAnzahl.</summary>
    Public Function Geöffnet(intAnzahl As Integer) As String()
        Dim strDatei As String = Path.Combine(Ordner, "Ablage", "Geöffnet.txt")
        For i As Integer = 1 To 100
            If File.Exists(strDatei) AndAlso File.ReadAllLines(strDatei).Length >= intAnzahl Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(strDatei), File.ReadAllLines(strDatei), {})
    End Function

    Public Function Datei(relativerPfad As String) As String
        Return Path.Combine(Ordner, relativerPfad.Replace("\", "/"))
    End Function
End Module
