''' <summary>
''' The program's folder for the test run, with the data that ships beside FENLAFEN.exe, and the
''' steps that FrmStart runs before frmMain opens. Under the test host Application.StartupPath is
''' the host's folder, so the steps of Load are taken one by one, with g_strPfadTool set here.
''' </summary>
Friend Module Programm
    Public ReadOnly Ordner As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Programm")
    ''' <summary>Where the tests put the files a user picks for an import (not a folder of the program).</summary>
    Public ReadOnly Eingang As String = Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Eingang")).FullName
    Private m_bolVorbereitet As Boolean

    ''' <summary>FrmStart Load and Shown up to StarteTool: folders, brand lists, users, user settings.</summary>
    Public Sub Vorbereiten()
        If m_bolVorbereitet Then Return
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
        m_bolVorbereitet = True
        ' the program's folder holds what the build put beside FENLAFEN.exe, as with the README's start
        For Each strDatei In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(strDatei, Path.Combine(Directory.CreateDirectory(Ordner).FullName, Path.GetFileName(strDatei)))
        Next
        GelieferteDaten()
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
    End Sub

    ''' <summary>The data that ships with the program, and no offers, imports or bad list.</summary>
    Public Sub GelieferteDaten()
        Vorbereiten()
        For Each unterordner In {"Konfig", "Quellen"}
            Directory.CreateDirectory(Path.Combine(Ordner, unterordner))
            For Each strDatei In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, unterordner))
                File.Copy(strDatei, Path.Combine(Ordner, unterordner, Path.GetFileName(strDatei)), True)
            Next
        Next
        File.Delete(Datei("Konfig\KonfigBadListe.xml"))
        For Each strOrdner In {"Angebote", "Rohdaten", "Exporte"}
            If Directory.Exists(Datei(strOrdner)) Then Directory.Delete(Datei(strOrdner), True)
        Next
        If g_strPfadTool IsNot Nothing Then Ausführen(Sub() SetAlleOrdner())
    End Sub

    ''' <summary>
    ''' What StarteTool sets from the start form's fields before it calls aaStart, on the shipped data
    ''' unless a test gives its own; the level is the one the test's own call sets (0 = DEMO).
    ''' </summary>
    Public Sub Starten(Optional strSaison As String = "Winter", Optional intStufe As Integer = 0, Optional bolGelieferteDaten As Boolean = True)
        Vorbereiten()
        If bolGelieferteDaten Then GelieferteDaten()
        Ausführen(Sub()
                      FENLAFEN.My.MyProject.Forms.frmMain.Dispose()
                      SetAlleOrdner()
                      g_intNutzerStufe = intStufe
                      g_bolAnsichtFürServiceBerater = (intStufe = 0)
                      g_dsMangelKundenReifen = New DataSet
                      g_dsGesamteReifenListeAusXML = New DataSet
                      g_dsReifenFavoriten = New DataSet
                      g_dsReifenBadListe = New DataSet
                      g_dsAngeboteKundenReifenManuell = New DataSet
                      g_dsAngeboteKundenReifenFürSaison = New DataSet
                      g_dsAngeboteKundenReifenFürGanzjahr = New DataSet
                      bolUmsatzBerechnet = False
                      g_DSetHerstellerFavoriten = New DataSet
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

    ''' <summary>Starts and opens frmMain, as StarteTool does after aaStart.</summary>
    Public Function Hauptfenster(Optional strSaison As String = "Winter", Optional intStufe As Integer = 0, Optional bolGelieferteDaten As Boolean = True) As FENLAFEN.frmMain
        Starten(strSaison, intStufe, bolGelieferteDaten)
        Dim form As FENLAFEN.frmMain = Nothing
        Ausführen(Sub()
                      form = FENLAFEN.My.MyProject.Forms.frmMain
                      form.Show()
                  End Sub)
        Return form
    End Function

    ''' <summary>The lines the stand-ins of xdg-open, explorer and Acrobat wrote, once there are at least intAnzahl.</summary>
    Public Function Geöffnet(intAnzahl As Integer) As String()
        Dim strDatei As String = Path.Combine(Ordner, "Ablage", "Geöffnet.txt")
        For i As Integer = 1 To 100
            If File.Exists(strDatei) AndAlso File.ReadAllLines(strDatei).Length >= intAnzahl Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(strDatei), File.ReadAllLines(strDatei), {})
    End Function

    ''' <summary>A file of the program's folder, by the relative path that the program uses.</summary>
    Public Function Datei(relativerPfad As String) As String
        Return Path.Combine(Ordner, relativerPfad.Replace("\", "/").TrimStart("/"c))
    End Function

    ''' <summary>A defect list of customers given by name, plate, brand, model, size, seal and count.</summary>
    Public Sub MangelListe(ParamArray kunden()() As String)
        Dim namen = {"Name", "Kennzeichen", "Marke", "Reifenmodell", "Dimension", "SEAL", "Stück"}
        Call New XDocument(New XElement("Kunden", kunden.Select(Function(k) New XElement("Kundenzeile",
            {"Anrede", "Titel", "Vorname", "Firma", "Mailadresse", "Straße", "PLZ", "Ort", "Lagerort", "Mangelbeschreibung"}.Select(Function(n) New XElement(n, "x")).Concat(
            namen.Select(Function(n, i) New XElement(n, k(i)))))))).Save(Programm.Datei("Quellen\Mangel_Kunden_Reifen.xml"))
    End Sub

    ''' <summary>The text of a PDF file (pdftotext, from Debian's poppler-utils).</summary>
    Public Function PdfText(strPdf As String) As String
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-enc UTF-8 """ & strPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ''' <summary>A CSV file for an import, from its lines, in the encoding the program reads.</summary>
    Public Function Csv(strPfad As String, ParamArray zeilen() As String) As String
        File.WriteAllLines(strPfad, zeilen, New Text.UTF8Encoding(False))
        Return strPfad
    End Function
End Module
