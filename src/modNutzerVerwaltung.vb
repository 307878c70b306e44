Module modNutzerVerwaltung
#Region "variablen deklaration"
    Public g_byNutzerStufe As Byte = 0 'byte: 0-255 
    ''' <summary>
    ''' Holds the user table that GetToolNutzer searches. SetToolNutzer must run first: until then
    ''' the DataSet has no "ToolNutzer" table, so the lookup returns Nothing and the loop fails.
    ''' </summary>
    Public g_dsToolNutzer As New DataSet
#End Region
#Region "Nutzer Info's holen"
    ''' <summary>
    ''' Builds the built-in licence list from scratch each time. Replacing the whole DataSet at the
    ''' end means calling it again never duplicates rows.
    ''' </summary>
    Public Sub SetToolNutzer()
        Dim dtToolNutzer As New System.Data.DataTable("ToolNutzer")
        With dtToolNutzer
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("SN", GetType(String))
            .Columns.Add("Firma", GetType(String))
            .Columns.Add("Straße", GetType(String))
            .Columns.Add("PLZ", GetType(String))
            .Columns.Add("Ort", GetType(String))
            .Columns.Add("Anrede", GetType(String))
            .Columns.Add("Vorname", GetType(String))
            .Columns.Add("Nachname", GetType(String))
            ' Rows pass the level as text such as "9". The DataTable converts it to Integer, and
            ' GetNutzerStufe later turns that number into a label.
            .Columns.Add("Stufe", GetType(Integer))
            .Columns.Add("NutzungsJahr", GetType(Integer))
            .Columns.Add("Bevorratung", GetType(Boolean))
            ' Rows where Bevorratung is False leave this source empty.
            .Columns.Add("QuelleDerEinlagerung", GetType(String))

            .Rows.Add(1, "5CD3516GJB", "GalteBex-Systeme (haftungsbeschränkt)", "Beispielweg 1", "12345", "Musterdorf", "Herr", "Max", "Muster", "9", "26", True, "Cross")
            .Rows.Add(2, "G3RCZP1", "GalteBex-Systeme (haftungsbeschränkt)", "Musterstraße 2", "12346", "Beispielstadt", "Herr", "Peter", "Beispiel", "9", "26", True, "CrossLorredex")
            .Rows.Add(3, "YLPV064459", "GalteBex-Systeme (haftungsbeschränkt)", "Musterstraße 2", "12346", "Beispielstadt", "Herr", "Peter", "Beispiel", "9", "26", True, "CrossLorredex")
            .Rows.Add(4, "1HF5391QPM", "Auto Quadeza GmbH", "Am Testbrunnen 3", "12347", "Probeheim", "Herr", "Klaus", "Probe", "2", "26", True, "Cross")
            .Rows.Add(5, "YMKX008184", "Autohaus Cyvilio GmbH & Co.KG", "Testallee 4", "12348", "Testhausen", "Herr", "Jan", "Exempel", "2", "26", False, "")
            .Rows.Add(6, "YMLA032026", "Autohaus Cyvilio GmbH & Co.KG", "Testallee 4", "12348", "Testhausen", "Herr", "Jan", "Exempel", "2", "26", False, "")
            .Rows.Add(7, "8CC3312FSL", "Autohaus Lorredex GmbH", "Musterring 5", "12349", "Vorlagenbach", "Herr", "Lukas", "Vorlage", "2", "26", True, "CrossLorredex")
            .Rows.Add(8, "8CC2521BNV", "Autohaus Lorredex GmbH", "Musterring 5", "12349", "Vorlagenbach", "Herr", "Tim", "Schablone", "2", "26", True, "CrossLorredex")
        End With
        g_dsToolNutzer = New DataSet()
        g_dsToolNutzer.Tables.Add(dtToolNutzer)
    End Sub

    ''' <summary>
    ''' Writes a default configuration the first time and reads the saved one on later runs. It
    ''' relies on g_strPfadTool already pointing at the tool folder.
    ''' </summary>
    Public Sub ErstelleNutzerXML()
        If IO.File.Exists(g_strPfadTool & "\Konfig\KonfigNutzer.xml") = False Then
            ' The default letterhead and bank fields are their own field names as text, so the
            ' user has placeholders to overwrite.
            SetXmlKonfigToolNutzer("FirmenName", "Titel", "Vorname", "Nachname", "Straße", "PLZ", "Ort", "Land", "TelKopf", "FaxKopf", "MailKopf", "GF", "SitzGesellschaft", "Amtsgericht", "IdNr", "StNr", "Bank1", "IBAN1", "BIC1", "Bank2", "IBAN2", "BIC2", "Bank3", "IBAN3", "BIC3", "PfadLogoLinks", "100", "sPfadLogoRechts", "45", "30", "180", "sBetreff", "Anrede", "Text über der Tabelle Angebote.", "Text unter der Tabelle Angebote.", "TelFuß", "FaxFuß", "MailFuß", "Internet", "BetreffAnAutohaus", "BetreffSerienMail", "TextSerienMail", "95", "True", "0", "0", "0")
        Else
            GetXmlKonfigToolNutzer()
        End If
    End Sub

    ''' <summary>
    ''' Searches for the row whose SN matches exactly, with case counting. Only the first match is
    ''' used. If nothing matches it returns False and leaves every global unchanged.
    ''' </summary>
    Public Function GetToolNutzer(ByVal strGeräteNummer As String) As Boolean
        GetToolNutzer = False
        For Each drZeile As Data.DataRow In g_dsToolNutzer.Tables("ToolNutzer").Rows
            Dim strRowGeräteNummer As String = drZeile("SN").ToString
            If (strRowGeräteNummer = strGeräteNummer) Then
                ' The text is appended to any existing g_strLizenznehmer rather than replacing it,
                ' so a second successful call repeats the licensee block.
                g_strLizenznehmer = g_strLizenznehmer & drZeile("Firma") & vbCrLf
                g_strLizenznehmer = g_strLizenznehmer & vbCrLf & drZeile("Anrede") & " " & drZeile("Vorname") & " " & drZeile("Nachname")
                g_strLizenznehmer = g_strLizenznehmer & vbCrLf & drZeile("Straße")
                g_strLizenznehmer = g_strLizenznehmer & vbCrLf & drZeile("PLZ") & " " & drZeile("Ort") & vbCrLf & vbCrLf
                ' In service-adviser view the level and stock source are not taken from the row.
                ' g_intNutzerStufe then keeps whatever value it had before, and the check below
                ' uses that older value.
                If g_bolAnsichtFürServiceBerater = False Then
                    g_intNutzerStufe = drZeile("Stufe")
                    g_strLizenznehmer = g_strLizenznehmer & GetNutzerStufe(g_intNutzerStufe)
                    g_strQuelleDerEinlagerung = drZeile("QuelleDerEinlagerung").ToString
                End If
                ' Level 0 never creates or loads the user configuration. For example, a row with
                ' Stufe 2 gets a configuration, but a demo level of 0 does not.
                If g_intNutzerStufe > 0 Then ErstelleNutzerXML()

                GetToolNutzer = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Maps a level to its banner text. Levels with no case, such as 3, give an empty string.
    ''' </summary>
    Private Function GetNutzerStufe(ByVal iStufe As Integer) As String
        GetNutzerStufe = ""

        Select Case iStufe
            Case 0
                GetNutzerStufe = "++++ DEMO ++++"
            Case 1
                GetNutzerStufe = "++++ TRESEN ++++"
            Case 2
                GetNutzerStufe = "++++ PREMIUM ++++"
            Case 9
                GetNutzerStufe = "++++ ADMIN ++++"
        End Select
    End Function
#End Region
End Module
