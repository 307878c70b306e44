Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Management
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Linq

Module modShare
    ''' <summary>
    ''' Module name handed to GetFehlermeldung, so error boxes raised from here say which module the
    ''' failure came from.
    ''' </summary>
    Private m_strModulName As String = "modShare"

    ''' <summary>
    ''' Startup sequence. Only the first call is wrapped: its exception is shown in a message box
    ''' and startup carries on. An exception in any later step leaves this method and skips the
    ''' steps after it.
    ''' </summary>
    Sub aaStart()
        Try
            GetReifenBreiteListe()
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
        XmlDatenDateienLaden()
        GetReifenDatenSaisonAusXML()                   ' Alle Reifen der Aktuellen Saison von Summer,Winter,Allwetter.xml 
        GetKundenDatenAnzeigen()                                    ' Alle Kunden zur Aufnahme der Termine in der Tabelle des Dataviewer
        KnotenFussZeileAnzeigenAnlegen()

        ' Runs last because it binds views to Tables(0) of the tyre datasets, and that indexing
        ' throws if those tables do not exist yet.
        SetDataView()
    End Sub

    ''' <summary>
    ''' Points the module's shared DataViews at the tyre tables. The first four views must already
    ''' exist as objects because only their Table and Sort are set. The two favourites views are
    ''' created anew, so each call replaces any earlier instance.
    ''' </summary>
    Private Sub SetDataView()
        ' The ID-sorted views exist for lookups: DataView.Find searches only the Sort key, so Find
        ' on these views matches by ID.
        g_dvFindeReifenDatensatzAus_Saison.Table = g_dsReifenListe_Saison.Tables(0)
        g_dvFindeReifenDatensatzAus_Saison.Sort = "ID"
        g_dvFindeReifenDatensatzAus_Ganzjahr.Table = g_dsReifenListe_Ganzjahr.Tables(0)
        g_dvFindeReifenDatensatzAus_Ganzjahr.Sort = "ID"

        ' The display views use the shared sort expression g_strSort instead of ID, so changing
        ' g_strSort before this call changes the order shown.
        g_dvAlleReifenDerSaison.Table = g_dsReifenListe_Saison.Tables(0)
        g_dvAlleReifenDerSaison.Sort = g_strSort

        g_dvAlleReifenGanzjahr.Table = g_dsReifenListe_Ganzjahr.Tables(0)
        g_dvAlleReifenGanzjahr.Sort = g_strSort

        '---------------------------------------------------------------------------------------------------------------- Dataview für die Sortierung nach Favoriten
        g_dvErgebnisAusFilterFavoritenAus_Saison = New DataView(g_dsReifenAnzeige.Tables(0))
        g_dvErgebnisAusFilterFavoritenAus_Saison.Sort = g_strSort

        g_dvErgebnisAusFilterFavoritenAus_Ganzjahr = New DataView(g_dsReifenListe_Ganzjahr.Tables(0))

        g_dvErgebnisAusFilterFavoritenAus_Ganzjahr.Sort = g_strSort
    End Sub
    ''' <summary>
    ''' Strips the VAT from the gross fitting price, so the rate must be a fraction. For example,
    ''' 119 gross at a rate of 0.19 gives 119 / 1.19 = 100 net. The three sister methods below do
    ''' the same for two, three and four tyres.
    ''' </summary>
    Public Sub GetNettoMontagekostenEinenReifen()
        g_dblMontageKostenNettoEinenReifen = g_dblMontageKostenBruttoEinenReifen / (1 + g_dblMwStSatz)
    End Sub

    Public Sub GetNettoMontagekostenZweiReifen()
        g_dblMontageKostenNettoZweiReifen = g_dblMontageKostenBruttoZweiReifen / (1 + g_dblMwStSatz)
    End Sub

    Public Sub GetNettoMontagekostenDreiReifen()
        g_dblMontageKostenNettoDreiReifen = g_dblMontageKostenBruttoDreiReifen / (1 + g_dblMwStSatz)
    End Sub

    Public Sub GetNettoMontagekostenVierReifen()
        g_dblMontageKostenNettoVierReifen = g_dblMontageKostenBruttoVierReifen / (1 + g_dblMwStSatz)
    End Sub

    ''' <summary>
    ''' Accepts the spaced size format in two forms, one with a single load index and one with a
    ''' dual load index. Examples are "205/55R16 91 V" and "195/80R14 106/104 R". A space is
    ''' required before the final speed letter, so "205/55R16 91V" returns False. A null input makes
    ''' Regex.IsMatch throw, and nothing here catches it.
    ''' </summary>
    Public Function GetDimensionFormat(strDimension As String) As Boolean
        If (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}\s[A-Z]$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}/\d{2,3}\s[A-Z]$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the special-category code that follows the speed letter. The input must have
    ''' whitespace after the code. For example, "245/40R18 97Y XL " gives "XL", but the same text
    ''' without the trailing space gives "WasAnderes". Matching ignores case, but the returned code
    ''' is always the fixed string of the branch that matched.
    ''' </summary>
    Public Function GetSpezi_DimensKategorie(strDimension As String) As String
        GetSpezi_DimensKategorie = ""
        ' VB Replace compares case-sensitively by default, so only uppercase Z is removed, and
        ' that includes the Z of a "ZR" size.
        strDimension = Replace(strDimension, "Z", "")                                          'Falls der Speedindex des Reifenangebot vom Externen System z.B.=265/35R18 93Z EL  muss das Z raus
        If (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sCP\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "CP"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sEL\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "EL"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sEL/HL\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "EL/HL"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sLT\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "LT"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sRF\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "RF"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sSL\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "SL"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sXL\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            ' XL is tested before XL/C, XL/HL and XL/LT without taking their matches, because each
            ' pattern needs whitespace right after the code and "/" is not whitespace.
            GetSpezi_DimensKategorie = "XL"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sXL/C\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "XL/C"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sXL/HL\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "XL/HL"
        ElseIf (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\s\d{2,3}[A-Z]\sXL/LT\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            GetSpezi_DimensKategorie = "XL/LT"
        Else
            ' Returned for every string that matches none of the listed codes, including an empty
            ' string.
            GetSpezi_DimensKategorie = "WasAnderes"
        End If
    End Function

    ''' <summary>
    ''' A prefix check only, with no end anchor. It is True whenever the text starts with a size
    ''' that has C straight after the rim diameter, for example "195/80R14C 106/104R", whatever
    ''' comes after.
    ''' </summary>
    Public Function GetDimensionFormat_RF_C(strDimension As String) As Boolean
        If (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}C", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The same two forms as GetDimensionFormat but without any spaces, for example "205/55R1691V".
    ''' A null input throws inside IsMatch, and the empty Catch then returns False, the function's
    ''' default value.
    ''' </summary>
    Public Function GetDimensionFormatOhneLeerzeichen(strDimension As String) As Boolean
        Try
            If (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\d{2,3}[A-Z]$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Or Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\d{2,3}/\d{2,3}[A-Z]$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Removes all spaces first, so "205/55R16 91 V" becomes "205/55R1691V" and passes. Only the
    ''' single-load-index form is accepted here.
    ''' </summary>
    Public Function GetDimensionFormatEinfach(strDimension As String) As Boolean
        strDimension = Replace(strDimension, " ", "")                ' Es gibt Mängel bei denen die Dimension immer mal ohne Leerzeichen eingetragen wird
        If (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}\d{2,3}[A-Z]$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Dual-load-index form with a letter straight after the rim diameter. For example, "195/80R14C
    ''' 106/104R" becomes "195/80R14C106/104R" once spaces are removed, and passes.
    ''' </summary>
    Public Function GetDimensionFormatDoppel(strDimension As String) As Boolean
        strDimension = Replace(strDimension, " ", "")                ' Es gibt Mängel bei denen die Dimension immer mal ohne Leerzeichen eingetragen wird
        If (Regex.IsMatch(strDimension, "^\d{3}/\d{2}R\d{2}[A-Z]\d{2,3}/\d{2,3}[A-Z]$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The parameter has the same name as the module field and hides it, so the text shown is
    ''' whatever the caller passes.
    ''' </summary>
    Sub GetFehlermeldung(m_strModulName As String, strFehlerMeldung As String)
        MessageBox.Show("Fehler in: " & m_strModulName & " " & strFehlerMeldung)
    End Sub

    ''' <summary>
    ''' Reads the BIOS serial number through WMI. Any exception shows a message box and returns
    ''' String.Empty, the function's initial value.
    ''' </summary>
    Public Function GetSeriennummer() As String
        GetSeriennummer = String.Empty
        Try
            ' The WMI class queried depends only on whether the OS platform string contains "32".
            If My.Computer.Info.OSPlatform.Contains("32") Then
                Dim objs32 As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_BIOS")
                Dim objs32Data As ManagementObject = objs32.Get(0)
                Return objs32Data("Serialnumber").ToString
            Else
                Dim objs64 As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win64_BIOS")
                Dim objs64Data As ManagementObject = objs64.Get(0)
                Return objs64Data("Serialnumber").ToString
            End If
        Catch ex As Exception
            MessageBox.Show("Die Seriennummer des Gerätes wurde nicht gefunden.", "Seriennummer nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Function
    ''' <summary>
    ''' Turns a speed code into km/h by rewriting letters to numbers one step at a time and then
    ''' parsing the result. For example, "V" becomes "240", then 240, and "A3" becomes 15. If
    ''' anything that is not a digit survives, or the input is empty, CInt throws and the result
    ''' stays 0.
    ''' </summary>
    Public Function GetSpeedIndex(strSpeedIndex As String) As Integer
        GetSpeedIndex = 0
        Try
            Dim str_GetSpeedIndex As String = strSpeedIndex
            ' Combined markings are reduced to one letter first, because the single-letter steps
            ' below would otherwise turn the R and the slash into extra digits.
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "W/VR", "W")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "Y/VR", "Y")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "W/ZR", "W")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "Y/ZR", "Y")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "(Y)", "Y")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "(Y", "Y")

            ' The A codes are rewritten before the single letters, because no rule maps a lone "A"
            ' and the digit after it becomes part of the number.
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A1", "5")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A2", "10")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A3", "15")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A4", "20")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A5", "25")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A6", "30")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A7", "35")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "A8", "40")
            ' Each step works on the output of the previous one. Since these only create digits, a
            ' letter is never produced again after its own step.
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "B", "50")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "C", "60")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "D", "65")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "F", "80")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "G", "90")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "J", "100")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "K", "110")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "L", "120")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "M", "130")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "N", "140")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "P", "150")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "Q", "160")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "R", "170")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "S", "180")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "T", "190")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "U", "200")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "H", "210")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "V", "240")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "W", "270")
            str_GetSpeedIndex = Replace(str_GetSpeedIndex, "Y", "300")
            GetSpeedIndex = CInt(str_GetSpeedIndex)
        Catch ex As Exception

        End Try
        Return GetSpeedIndex

    End Function

    ''' <summary>
    ''' Mod keeps the sign of the dividend, so -3 Mod 2 is -1, and negative odd numbers correctly
    ''' give False.
    ''' </summary>
    Public Function IstGerade(ByVal n As Integer) As Boolean
        Return (n Mod 2 = 0)
    End Function

    ''' <summary>
    ''' KeyPress filter for number entry. A rejected key is swallowed and an error icon is shown
    ''' next to the TextBox, and an accepted key clears that icon.
    ''' </summary>
    Public Sub Eingabe_auf_Zahl_pruefen(TextBoxName As TextBox, TextBoxKeyPress As System.Windows.Forms.KeyPressEventArgs, Optional negativeZahl As Boolean = False)
        ' The icon sits to the right of the TextBox with 1 pixel of padding, and is set again on
        ' every keystroke.
        ErrTxtFürTextbox.SetIconAlignment(TextBoxName, ErrorIconAlignment.MiddleRight)
        ErrTxtFürTextbox.SetIconPadding(TextBoxName, 1)                                 '' gibt den Abstand von der Texbox zum Icon an

        ' And binds tighter than Or, so a minus sign passes only when negativeZahl is True. Digits
        ' and the comma always pass.
        If (IsNumeric(TextBoxKeyPress.KeyChar) Or TextBoxKeyPress.KeyChar = ControlChars.Back Or TextBoxKeyPress.KeyChar = "," Or TextBoxKeyPress.KeyChar = "-" And negativeZahl = True) Then
            '' Auch wenn eine Negative Zahl erlaubt ist muss das '-' Zeichen an die erste Stelle, also Index=0 da ansonten doe Zahl falsch ist -422-  Es ist dann Falsch
            ErrTxtFürTextbox.SetError(TextBoxName, "")
        Else
            ErrTxtFürTextbox.SetError(TextBoxName, "Bitte eine Zahl eingeben!")
            ' Handled = True stops the character from reaching the TextBox.
            TextBoxKeyPress.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Counts how often ch occurs. A null value throws when the loop starts, the empty Catch
    ''' absorbs it, and 0 is returned.
    ''' </summary>
    Public Function CountCharacter(value As String, ch As Char) As Integer
        Dim cnt As Integer = 0
        Try
            For Each c In value
                If c = ch Then cnt += 1
            Next

        Catch ex As Exception

        End Try
        Return cnt
    End Function

    Public Function ZeichenEnfernen(strDimension As String, strZeichen As String) As String
        Dim strDimensionsAusgabe As String

        strDimensionsAusgabe = Replace(strDimension, strZeichen, "")

        Return strDimensionsAusgabe
    End Function

    ''' <summary>
    ''' Builds a lookup from the value in the given column to its row. The capacity is preset to the
    ''' row count to avoid rehashing.
    ''' </summary>
    Public Function BuildIndex(table As DataTable, keyColumnIndex As Integer) As Dictionary(Of String, DataRow)
        Dim index = New Dictionary(Of String, DataRow)(table.Rows.Count)
        For Each row As DataRow In table.Rows
            ' The cell value is converted to a String key. With a duplicate key the later row
            ' silently replaces the earlier one.
            index(row(keyColumnIndex)) = row
        Next
        Return index
    End Function

    ''' <summary>
    ''' Returns every run of digits in order. For example, "195/65R15 91H" gives 195, 65, 15 and 91.
    ''' A null input throws inside Matches, and the Catch returns an empty list.
    ''' </summary>
    Public Function ExtractNumbers(input As String) As List(Of String)
        Dim resultat = New List(Of String)()
        Try
            Dim regex = New Regex("\d+")
            Dim matches As MatchCollection = regex.Matches(input)
            For Each match As Match In matches
                resultat.Add(match.Value)
            Next
        Catch ex As Exception

        End Try
        Return resultat
    End Function

    ''' <summary>
    ''' Joins all digits into one string. For example, "195/65R15" gives "1956515", and null or
    ''' empty input gives String.Empty.
    ''' </summary>
    Public Function ExtractZiffernAusString(input As String) As String
        ' Validierung des Eingabestrings
        If String.IsNullOrEmpty(input) Then
            Return String.Empty
        End If

        ' Entfernt alle Nicht-Ziffern aus dem String
        Dim cleanedString As String = Regex.Replace(input, "\D", "")

        Return cleanedString
    End Function

    ''' <summary>
    ''' Full paths of the files directly in the folder, without subfolders. A missing folder shows a
    ''' message and returns an empty list.
    ''' </summary>
    Public Function GetAllFiles(folderPath As String) As List(Of String)
        Dim files = New List(Of String)()
        If Directory.Exists(folderPath) Then
            files = Directory.GetFiles(folderPath).ToList()
        Else
            MessageBox.Show("Ordner existiert nicht!")
        End If
        Return files
    End Function

    ''' <summary>
    ''' Like GetAllFiles, but returns bare file names, and a missing folder gives an empty list with
    ''' no message.
    ''' </summary>
    Public Function GetFileNames(folderPath As String) As List(Of String)
        Dim fileNames = New List(Of String)()
        If Directory.Exists(folderPath) Then
            For Each filePath As String In Directory.GetFiles(folderPath)
                fileNames.Add(Path.GetFileName(filePath))
            Next
        End If
        Return fileNames
    End Function

    ''' <summary>
    ''' Ignores case, so "Angebot.PDF" matches ".pdf". Null, empty or whitespace-only text, or no
    ''' suffixes at all, gives False.
    ''' </summary>
    Public Function StringEndetMitBestimmtenZeichen(ByVal text As String, ByVal ParamArray suffixe() As String) As Boolean                    'ParamArray erlaubt eine beliebige Liste von Übergabeparametern
        If String.IsNullOrWhiteSpace(text) Then Return False
        For Each suffix As String In suffixe                                                                                                ' Da ParamArray eine Liste ist, kann man alle Elemente über eine Schleife abfragen
            If text.EndsWith(suffix, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads a semicolon-separated file whose first line is the header. Every column is created as
    ''' String. A data row may not have more fields than the header, because DataRow.Add throws in
    ''' that case.
    ''' </summary>
    Public Function GetCsvToDataTable(csvDatei As String) As DataTable
        Dim dt As New DataTable()
        ' Erstelle einen TextFieldParser, um die CSV-Datei zu lesen
        Using parser As New TextFieldParser(csvDatei, System.Text.Encoding.Default)
            ' Quoted fields may contain semicolons and line breaks. The file is decoded with
            ' Encoding.Default, which on .NET Framework is the system ANSI code page.
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(";")
            parser.HasFieldsEnclosedInQuotes = True
            ' Lese die Kopfzeile (Spaltenüberschriften)
            Dim headers As String() = parser.ReadFields()
            ' Column names come straight from the header. Two identical headers make Columns.Add
            ' throw.
            For Each header As String In headers
                dt.Columns.Add(header)
            Next
            ' Lese die Datensätze und füge sie dem DataTable hinzu
            While Not parser.EndOfData
                Dim rowFields As String() = parser.ReadFields()
                ' Each field array becomes one row, with values taken in column order.
                dt.Rows.Add(rowFields)
            End While
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' DataView.Find searches the view's Sort column. The view must therefore be sorted on exactly
    ''' one column that holds part numbers, or Find throws. Find returns -1 when nothing matches.
    ''' </summary>
    Public Function TeileNrExistInBevorratung(dv As DataView, suchWert As String) As Boolean
        Dim rowIndex As Integer = dv.Find(suchWert)
        Return (rowIndex >= 0)
    End Function

    ''' <summary>
    ''' Builds a fixed table that maps three-letter manufacturer codes to display names. No primary
    ''' key is set, so only the list itself keeps the codes unique.
    ''' </summary>
    Public Function ErstelleHerstellerTabelle() As DataTable
        Dim dtHersteller As New DataTable("Hersteller")

        ' Spaltennamendefinition
        dtHersteller.Columns.Add("Kürzel", GetType(String))
        dtHersteller.Columns.Add("Hersteller", GetType(String))

        ' Rows are added in code order, which is also their order in the table.
        dtHersteller.Rows.Add("APO", "Apollo")
        dtHersteller.Rows.Add("ARI", "Arivo")
        dtHersteller.Rows.Add("BAR", "Barum")
        dtHersteller.Rows.Add("BRI", "Bridgestone")
        dtHersteller.Rows.Add("CON", "Continental")
        dtHersteller.Rows.Add("COO", "COOPER")
        dtHersteller.Rows.Add("CST", "CST")
        dtHersteller.Rows.Add("DEB", "Debica")
        dtHersteller.Rows.Add("DEL", "Delmax")
        dtHersteller.Rows.Add("DUN", "Dunlop")
        dtHersteller.Rows.Add("FAL", "Falken")
        dtHersteller.Rows.Add("FIR", "Firestone")
        dtHersteller.Rows.Add("FRO", "Fronway")
        dtHersteller.Rows.Add("FUL", "Fulda")
        dtHersteller.Rows.Add("GEN", "General")
        dtHersteller.Rows.Add("GIT", "GITI")
        dtHersteller.Rows.Add("GOO", "Goodyear")
        dtHersteller.Rows.Add("GRI", "Gripmax")
        dtHersteller.Rows.Add("GTR", "GT-Radial")
        dtHersteller.Rows.Add("HAN", "Hankook")
        dtHersteller.Rows.Add("HEI", "Heidenau")
        dtHersteller.Rows.Add("IMP", "Imperial")
        dtHersteller.Rows.Add("KLE", "Kleber")
        dtHersteller.Rows.Add("KOR", "Kormoran")
        dtHersteller.Rows.Add("KUM", "Kumho")
        dtHersteller.Rows.Add("LAN", "Lanvigator")
        dtHersteller.Rows.Add("LAU", "Laufenn")
        dtHersteller.Rows.Add("LIN", "Linglong")
        dtHersteller.Rows.Add("MAT", "MATADOR")
        dtHersteller.Rows.Add("MAX", "Maxxis")
        dtHersteller.Rows.Add("MAZ", "Mazzini")
        dtHersteller.Rows.Add("MIC", "Michelin")
        dtHersteller.Rows.Add("MIL", "Milever")
        dtHersteller.Rows.Add("MIN", "Minerva")
        dtHersteller.Rows.Add("NAN", "Nankang")
        dtHersteller.Rows.Add("NEX", "Nexen")
        dtHersteller.Rows.Add("NOK", "NOKIAN")
        dtHersteller.Rows.Add("OVA", "Ovation")
        dtHersteller.Rows.Add("PET", "Petlas")
        dtHersteller.Rows.Add("PIR", "Pirelli")
        dtHersteller.Rows.Add("RAD", "Radar")
        dtHersteller.Rows.Add("ROT", "Rotalla")
        dtHersteller.Rows.Add("SAI", "Sailun")
        dtHersteller.Rows.Add("SAV", "Sava")
        dtHersteller.Rows.Add("SEM", "Semperit")
        dtHersteller.Rows.Add("SUN", "Sunny")
        dtHersteller.Rows.Add("SUP", "Superia")
        dtHersteller.Rows.Add("TOM", "TOMASON")
        dtHersteller.Rows.Add("TOU", "Tourador")
        dtHersteller.Rows.Add("TOY", "Toyo")
        dtHersteller.Rows.Add("TRA", "Tracmax")
        dtHersteller.Rows.Add("TRI", "Triangle")
        dtHersteller.Rows.Add("UNI", "Uniroyal")
        dtHersteller.Rows.Add("VRE", "Vredestein")
        dtHersteller.Rows.Add("WES", "Westlake")
        dtHersteller.Rows.Add("YOK", "Yokohama")

        Return dtHersteller
    End Function

    ''' <summary>
    ''' Writes the table as a semicolon-separated file with a header line, and overwrites any
    ''' existing file. StreamWriter with Encoding.UTF8 writes a byte order mark first.
    ''' </summary>
    Public Sub ExportiereDataTableNachCsv(dt As DataTable, dateiPfad As String)
        Try
            Using writer As New StreamWriter(dateiPfad, False, System.Text.Encoding.UTF8)
                ' Kopfzeile schreiben
                Dim columnNames As String = String.Join(";", dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
                ' Column names are written as they are, without quoting.
                writer.WriteLine(columnNames)

                ' Datensätze schreiben
                For Each row As DataRow In dt.Rows
                    Dim fields As New List(Of String)
                    ' DBNull values become empty fields through ToString.
                    For Each field As Object In row.ItemArray
                        ' Kopie des Wertes machen, um den Originalwert nicht zu verändern
                        Dim fieldValueCopy As String = field.ToString()
                        ' Anführungszeichen escapen
                        fieldValueCopy = fieldValueCopy.Replace("""", """""")

                        ' Wenn der Wert Steuerzeichen enthält, umschließen mit Anführungszeichen
                        If fieldValueCopy.Contains(";") OrElse fieldValueCopy.Contains(vbCr) OrElse fieldValueCopy.Contains(vbLf) OrElse fieldValueCopy.Contains("""") Then
                            ' Quotes are doubled first and the field is then wrapped, so a"b
                            ' becomes "a""b". Wrapping happens whenever the field contains a
                            ' semicolon, CR, LF or a quote.
                            fieldValueCopy = $"""{fieldValueCopy}"""
                        End If
                        fields.Add(fieldValueCopy)
                    Next
                    writer.WriteLine(String.Join(";", fields))
                Next
            End Using
            ' Shown only after the writer has been closed, so the file is complete at that point.
            MessageBox.Show("CSV-Datei wurde unter  ''" & dateiPfad & "'' erstellt bzw. aktualisiert.")
        Catch ex As Exception
            ' Every exception, whatever its cause, is reported with this same message about the
            ' file being open.
            MessageBox.Show("Die CSV-Datei  ''" & dateiPfad & "'' ist geöffnet. Bitte schließen!")
        End Try
    End Sub

    ''' <summary>
    ''' Checks and normalises the Dimension element of every Kundenzeile in the XML file, and saves
    ''' the file in place. Rows without a Dimension element are left unchanged.
    ''' </summary>
    Public Sub DimensionMangleListePruefenUndKorrigieren(datei As String)
        ' A load or parse error is not caught and propagates to the caller.
        Dim xmlDoc = XDocument.Load(datei)
        For Each zeile In xmlDoc.Descendants("Kundenzeile")
            Dim dimension = zeile.Element("Dimension")
            If Not dimension Is Nothing Then
                ' Bereinigen: Großschreibung, Leerzeichen und Marken entfernen
                Dim bereinigt = dimension.Value.Trim().ToUpper().Replace(" ", "").Replace("M+S", "").Replace("XL", "")
                '' Format z.B.305/30R19 102Y  richtig
                If Not Regex.IsMatch(bereinigt, "^\d{3}/\d{2}R\d{2}\d{2,3}[A-Z]$") And Not Regex.IsMatch(bereinigt, "^\d{3}/\d{2}ZR\d{2}\d{2,3}[A-Z]$") And Not Regex.IsMatch(bereinigt, "^\d{3}/\d{2}R\d{2}\d{2}/\d{2}[A-Z]$") And Not Regex.IsMatch(bereinigt, "^\d{3}/\d{2}R\d{2}\d{2,3}/\d{2,3}[A-Z]$") And Not Regex.IsMatch(bereinigt, "^\d{3}/\d{2}R\d{2}C\d{2,3}/\d{2,3}[A-Z]$") Then
                    ' Reached when the cleaned value, in upper case with spaces, M+S and XL
                    ' removed, matches none of the five accepted compact forms.
                    Dim message As String = "Geben Sie bitte die Dimension im richten Format ein!"
                    Dim caption As String = "Korrektur der Kundenreifen-Daten"
                    ' The dialog is pre-filled with the original value. Cancel returns an empty
                    ' string, and that empty string is then stored.
                    Dim result As String = InputBox(message, caption, dimension.Value) '' Eingabe-Dialogfeld erscheint mit dem fehlerhaften Wert
                    ' Text typed by the user is stored without spaces. It is not reformatted,
                    ' because the checks below test the cleaned original, which has already failed
                    ' every pattern.
                    dimension.Value = result.Replace(" ", "")
                Else
                    ' Values that passed are stored in compact form first. The three blocks below
                    ' add spaces for the single-index, ZR and C forms, while the two-digit and
                    ' three-digit dual-index forms stay compact.
                    dimension.Value = bereinigt
                End If

                ' Traced example: "305/30R19102Y" becomes "305/30 R19102Y", then "305/30 R19
                ' 102Y", then "305/30 R19 102 Y".
                If Regex.IsMatch(bereinigt, "^\d{3}/\d{2}R\d{2}\d{2,3}[A-Z]$") Then
                    ' Format z.B.305/30R19 102Y  richtig
                    bereinigt = bereinigt.Insert(6, " ")
                    ' Index 10 is counted after the first insert has already shifted the text by
                    ' one character.
                    bereinigt = bereinigt.Insert(10, " ")
                    bereinigt = bereinigt.Insert(bereinigt.Length - 1, " ")
                    dimension.Value = bereinigt
                End If

                ' Traced example: "305/30ZR19102Y" becomes "305/30 ZR19102Y", then "305/30 ZR19
                ' 102Y", then "305/30 ZR19 102 Y". The second insert is at 11 because ZR is one
                ' character longer than R.
                If Regex.IsMatch(bereinigt, "^\d{3}/\d{2}ZR\d{2}\d{2,3}[A-Z]$") Then
                    ' Format z.B.305/30ZR19 102Y  richtig
                    bereinigt = bereinigt.Insert(6, " ")
                    bereinigt = bereinigt.Insert(11, " ")
                    bereinigt = bereinigt.Insert(bereinigt.Length - 1, " ")
                    dimension.Value = bereinigt
                End If

                ' Traced example: "195/80R14C106/104Q" becomes "195/80 R14C106/104Q", then "195/80
                ' R14 C106/104Q", then "195/80 R14 C106/104 Q".
                If Regex.IsMatch(bereinigt, "^\d{3}/\d{2}R\d{2}C\d{2,3}/\d{2,3}[A-Z]$") Then
                    ' Format z.B. 195R14 195/80R14C 112/110Q
                    bereinigt = bereinigt.Insert(6, " ")
                    bereinigt = bereinigt.Insert(10, " ")
                    bereinigt = bereinigt.Insert(bereinigt.Length - 1, " ")
                    dimension.Value = bereinigt
                End If
            End If
        Next
        ' Saved once, after all rows are done, so a failure during the loop leaves the file
        ' unchanged.
        xmlDoc.Save(datei)
    End Sub

    ''' <summary>
    ''' Looks for the viewer executable in two stages. First it checks the InstallPath value under
    ''' each version subkey of four HKLM keys. Then it searches a set of folders recursively. It
    ''' returns the first path that exists, or an empty string.
    ''' </summary>
    Public Function Suche_Adobe_exe() As String
        Dim pdfViewerName As String = "Acrobat.exe"
        Dim registryPaths() As String = {"SOFTWARE\Adobe\Adobe Acrobat", "SOFTWARE\WOW6432Node\Adobe\Adobe Acrobat", "SOFTWARE\Adobe\Acrobat Reader", "SOFTWARE\WOW6432Node\Adobe\Acrobat Reader"}
        Dim searchPaths() As String

        'Über Registry suchen
        For Each registryPath As String In registryPaths
            Try
                ' A missing key gives Nothing and is skipped. Access errors are swallowed by the
                ' outer Catch, and the loop moves on to the next key.
                Using keyBase As RegistryKey = Registry.LocalMachine.OpenSubKey(registryPath)
                    If keyBase IsNot Nothing Then
                        Dim versionNames() = keyBase.GetSubKeyNames()

                        For Each versionName As String In versionNames
                            Using key As RegistryKey = keyBase.OpenSubKey(versionName)
                                If key IsNot Nothing Then
                                    ' A missing or empty InstallPath comes back as "" and is
                                    ' skipped, and so is a path where the exe is not present.
                                    Dim installPath As String = Convert.ToString(key.GetValue("InstallPath", ""))
                                    If installPath <> "" Then
                                        Dim pfad As String = IO.Path.Combine(installPath, pdfViewerName)
                                        If File.Exists(pfad) Then Return pfad
                                    End If
                                End If
                            End Using
                        Next
                    End If
                End Using
            Catch
                'Fehler beim Zugriff auf die Registry ignorieren und weiter suchen
            End Try
        Next

        ' The last two roots are the current user's local and roaming application data folders.
        searchPaths = {"C:\Program Files\Adobe", "C:\Program Files (x86)\Adobe", "C:\Program Files\Common Files\Adobe", "C:\Program Files (x86)\Common Files\Adobe", "C:\Adobe", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)}

        'Wenn mit Registry,nichts gefunden, dann im Filesystem suchen
        For Each strPfad As String In searchPaths
            If Not Directory.Exists(strPfad) Then Continue For                                                                                                          ' Prüfen, ob der Ordner existiert
            Try
                ' GetFiles with AllDirectories throws on the first folder it cannot read. The
                ' Catch then drops that whole root, even if the exe lies elsewhere under it.
                Dim exeDateien() As String = Directory.GetFiles(strPfad, pdfViewerName, IO.SearchOption.AllDirectories)                                                    ' Suche rekursiv nach der PDF-Viewer-Datei
                ' If several copies exist under one root, the first one GetFiles returns is used.
                If exeDateien.Length > 0 Then Return exeDateien(0)
            Catch
                'Fehler beim Zugriff auf die Dateien ignorieren und weiter suchen
            End Try
        Next
        'Wenn gar nichts gefunden
        Return ""
    End Function

    ' Acrobat.exe stiller Druck der mit der print-engine Adobe (ehem. Adobe Acrobat Reader) einhergeht.
    Public Function PdfDrucken(strPdfDatei As String) As Boolean
        ' A missing file is reported and returns False before any process is started.
        If Not File.Exists(strPdfDatei) Then
            MessageBox.Show("PDF-Datei wurde nicht gefunden:" & Environment.NewLine & strPdfDatei, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' The viewer path comes from the shared g_strAcrobatExe. If that path is empty or invalid,
        ' Process.Start throws, and the outer Catch reports it and returns False.
        Try
            Dim startInfo As New ProcessStartInfo()
            startInfo.FileName = g_strAcrobatExe
            ' The PDF path is wrapped in quotes so that a path containing spaces stays one
            ' argument.
            startInfo.Arguments = "/N /T " & Chr(34) & strPdfDatei & Chr(34)
            startInfo.UseShellExecute = False                                                                                                                           ' Ohne Shell starten (für stillen Druck)
            startInfo.CreateNoWindow = True                                                                                                                             ' Kein Fenster anzeigen
            startInfo.WindowStyle = ProcessWindowStyle.Hidden                                                                                                           ' Fenster verstecken (für Sicherheit)

            'Prozess starten
            Dim process As Process = Process.Start(startInfo)
            ' A Nothing result is treated as a failure without showing a message.
            If process Is Nothing Then
                Return False
            End If
            'Warte eine Sekunde bis das Fenster angezeigt wird. Vorher geht nicht. Fehlermeldung
            Threading.Thread.Sleep(1000)

            ' Asks the viewer's main window to close after the one-second wait. Errors from a
            ' process that has already ended are ignored.
            Try
                If Not process.HasExited Then
                    process.CloseMainWindow()
                End If
            Catch

            End Try
            'Kurz warten, damit Acrobat nicht überlastet wird
            Threading.Thread.Sleep(3000)

            ' True means the process was started and the waits have passed, not that printing has
            ' finished. The calling thread is blocked for about four seconds per document.
            Return True

        Catch ex As Exception
            MessageBox.Show("Fehler beim Drucken:" & Environment.NewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the PDF in a visible viewer window and returns at once, without waiting for the
    ''' viewer. A missing file only shows a message.
    ''' </summary>
    Public Sub PdfMitAcrobatAnzeigen(strPdfDatei As String)
        If Not File.Exists(strPdfDatei) Then
            MessageBox.Show("Die PDF-Datei wurde nicht gefunden:" & Environment.NewLine & strPdfDatei, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                Dim processStart As New ProcessStartInfo()
                processStart.FileName = g_strAcrobatExe
                ' The path is quoted so that spaces in it do not split the argument.
                processStart.Arguments = Chr(34) & strPdfDatei & Chr(34)
                processStart.UseShellExecute = True ' Mit Shell starten (für sichtbares Acrobat-Fenster)
                ' The returned Process is not kept, so the caller cannot follow or close the
                ' viewer.
                Process.Start(processStart)

            Catch ex As Exception
                MessageBox.Show("Adobe Acrobat konnte nicht gestartet werden:" & Environment.NewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

End Module
