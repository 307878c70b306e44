Imports System.Xml
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports System.Linq


''' <summary>
''' Reads and writes the tool's XML data files using three access styles: XmlDocument with XPath for
''' the letterhead configuration, LINQ to XML for record lookups and updates, and regular
''' expressions over the raw file text for some attribute reads and one value swap. Every helper
''' loads its file from disk on each call and, when it changes anything, saves the whole document
''' back, so no parsed document is kept between calls. The letterhead settings pass through the
''' shared array ArrFelderKonfigToolNutzer. SetXmlKonfigToolNutzer fills it and writes
''' KonfigNutzer.xml, and GetXmlKonfigToolNutzer later reuses its name column to read the values
''' back into it. Offer records are Table1 elements with a Datensatz number and a pipe-separated Key
''' attribute, which the lookup, highest-number, timestamp and season helpers all depend on.
''' </summary>
Module modXml
    ''' <summary>
    ''' Passed to GetFehlermeldung as the module label by the error handlers in
    ''' SetXmlKonfigToolNutzer and SetXmlHersteller.
    ''' </summary>
    Dim strModulName As String


    Public Sub XmlDatenDateienLaden()
        DatenDateiVorhanden("Quellen\Mangel_Kunden_Reifen.xml")
        DatenDateiVorhanden("Quellen\Reifen_Liste.xml")
        DatenDateiVorhanden("Konfig\KonfigHersteller.xml")
        DatenDateiVorhanden("Konfig\KonfigBadListe.xml")
    End Sub

    ''' <summary>
    ''' Scans every element in the document, at any depth and regardless of its name, and takes the
    ''' first one whose attribute attributeName equals searchValue exactly (case-sensitive). It
    ''' returns that same element's strRückgabeFeld attribute. The result is Nothing when no element
    ''' matches or when the matching element lacks the return attribute. A missing or malformed file
    ''' throws from XDocument.Load, because there is no Try block.
    ''' </summary>
    Public Function GetDatensatzValue(xmlPath As String, attributeName As String, searchValue As String, strRückgabeFeld As String) As String
        Dim xDoc = XDocument.Load(xmlPath) ' Pfad der XML-Datei
        Dim result = xDoc.Descendants() _
                         .Where(Function(x) x.Attribute(attributeName) IsNot Nothing AndAlso x.Attribute(attributeName).Value = searchValue) _
                         .Select(Function(x) x.Attribute(strRückgabeFeld)?.Value) _
                         .FirstOrDefault()
        Return result
    End Function
    ''' <summary>
    ''' Works like GetDatensatzValue but on child elements instead of attributes. It finds the first
    ''' element that has a child named ElementName with text equal to searchValue, then returns the
    ''' text of that element's strRückgabeFeld child. XElement.Value joins all nested text, so a
    ''' child with sub-elements compares and returns their combined text.
    ''' </summary>
    Public Function GetFeldInhalt(xmlPath As String, ElementName As String, searchValue As String, strRückgabeFeld As String) As String
        Dim xDoc = XDocument.Load(xmlPath) ' Pfad der XML-Datei
        Dim result = xDoc.Descendants() _
                     .Where(Function(x) x.Element(ElementName) IsNot Nothing AndAlso x.Element(ElementName).Value = searchValue) _
                     .Select(Function(x) x.Element(strRückgabeFeld)?.Value) _
                     .FirstOrDefault()
        Return result
    End Function

    ''' <summary>
    ''' Überprüft für irgendein Element mit elementName, ob es ein Attribut attributName mit dem erwarteten Wert hat.
    ''' </summary>
    ''' <param name="dateipfad">Pfad zur XML-Datei.</param>
    ''' <param name="elementName">Name des XML-Elements (global).</param>
    ''' <param name="attributName">Name des Attributs, das geprüft werden soll.</param>
    ''' <param name="erwarteterWert">Erwarteter Wert des Attributs.</param>
    ''' <returns>True, wenn irgendein Element mit dem Attribut im erwarteten Wert existiert.</returns>
    Function HatIrgendeinElementAttributMitWert(dateipfad As String, elementName As String, attributName As String, erwarteterWert As String) As Boolean
        ' Every failure, including a missing file, malformed XML or an invalid name, collapses
        ' into False, so callers cannot tell "not found" apart from "could not read".
        Try
            If Not File.Exists(dateipfad) Then
                Return False
            End If

            ' XElement.Load returns the root element, and Descendants excludes that root, so the
            ' root itself is never tested.
            Dim xDoc = XElement.Load(dateipfad)

            ' Durchsuchen aller Elemente mit dem angegebenen Namen
            Dim elementeMitAttribut = xDoc.Descendants(elementName)

            Return elementeMitAttribut.Any(Function(e) e.Attribute(attributName) IsNot Nothing AndAlso e.Attribute(attributName).Value = erwarteterWert)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks only the first element named elementName in document order. If that element lacks the
    ''' attribute, the result is False even when later elements with the same name carry it.
    ''' </summary>
    Function HatAttributInDatei(dateipfad As String, elementName As String, attributName As String) As Boolean
        Try
            If Not File.Exists(dateipfad) Then
                Return False ' Datei nicht gefunden
            End If

            Dim xDoc = XElement.Load(dateipfad)

            ' Durchsuchen der Elemente nach dem angegebenen Namen
            Dim element = xDoc.Descendants(elementName).FirstOrDefault()
            If element IsNot Nothing Then
                Return element.Attribute(attributName) IsNot Nothing ' Prüfen, ob das Attribut existiert
            End If

            Return False ' Element nicht gefunden
        Catch ex As Exception
            ' Fehler bei der Verarbeitung
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds KonfigNutzer.xml from scratch on every call, overwriting the existing file. The
    ''' result is root ToolNutzer holding one Unternehmen element, with one child per setting.
    ''' </summary>
    Public Sub SetXmlKonfigToolNutzer(sFirmenName As String, sTitel As String, sVorname As String, sNachname As String, sStrasse As String, sPLZ As String, sOrt As String, sLand As String, sTelKopf As String, sFaxKopf As String, sMailKopf As String, sGF As String, sSitzGesellschaft As String, sAmtsgericht As String, sIdNr As String, sSteuerNr As String, sBank1 As String, sIBAN1 As String, sBIC1 As String, sBank2 As String, sIBAN2 As String, sBIC2 As String, sBank3 As String, sIBAN3 As String, sBIC3 As String, sPfadLogoLinks As String, sHoeheLogoLinks As String, sPfadLogoRechts As String, sHoeheLogoRechts As String, sHoeheKopfZeile As String, sHoeheContent As String, sBetreff As String, sAnrede As String, sTextOben As String, sTextUnten As String, sTelFuß As String, sFaxFuß As String, sMailFuß As String, sInternet As String, sMailBetreffAnAutohaus As String, sMailBetreffSerienMail As String, sMailTextSerienMail As String, sZeichenGrößeBody As String, sFusszeileAnzeigen As String, sAbstandUnterLogo As String, sAbstandUnterAnschrift As String, sAbstandUnterInhalt As String)
        Dim xmlDoc As New XmlDocument
        Dim strXmlDatei As String = g_strPfadTool & "\Konfig\KonfigNutzer.xml"

        ' The shared array pairs each XML element name (column 0) with its value (column 1). Its
        ' row order fixes the element order in the file. GetXmlKonfigToolNutzer later reuses
        ' column 0 as its list of tags to read.
        ArrFelderKonfigToolNutzer = New String(,) {
            {"FirmenName", sFirmenName},
            {"Titel", sTitel},
            {"Vorname", sVorname},
            {"Nachname", sNachname},
            {"Strasse", sStrasse},
            {"PLZ", sPLZ},
            {"Ort", sOrt},
            {"Land", sLand},
            {"TelKopf", sTelKopf},
            {"FaxKopf", sFaxKopf},
            {"MailKopf", sMailKopf},
            {"Geschaeftsfuehrer", sGF},
            {"SitzDerGesellschaft", sSitzGesellschaft},
            {"Amtsgericht", sAmtsgericht},
            {"UStIdNr", sIdNr},
            {"SteuerNr", sSteuerNr},
            {"Bank1", sBank1},
            {"IBAN1", sIBAN1},
            {"BIC1", sBIC1},
            {"Bank2", sBank2},
            {"IBAN2", sIBAN2},
            {"BIC2", sBIC2},
            {"Bank3", sBank3},
            {"IBAN3", sIBAN3},
            {"BIC3", sBIC3},
            {"PfadLogoLinks", sPfadLogoLinks},
            {"HoeheLogoLinks", sHoeheLogoLinks},
            {"PfadLogoRechts", sPfadLogoRechts},
            {"HoeheLogoRechts", sHoeheLogoRechts},
            {"HoeheKopfZeile", sHoeheKopfZeile},
            {"HoeheContent", sHoeheContent},
            {"Betreff", sBetreff},
            {"Anrede", sAnrede},
            {"TextOben", sTextOben},
            {"TextUnten", sTextUnten},
            {"TelFuß", sTelFuß},
            {"FaxFuß", sFaxFuß},
            {"MailFuß", sMailFuß},
            {"Internet", sInternet},
            {"BetreffAnAutohaus", sMailBetreffAnAutohaus},
            {"BetreffSerienMail", sMailBetreffSerienMail},
            {"TextSerienMail", sMailTextSerienMail},
            {"ZeichenGrößeBody", sZeichenGrößeBody},
            {"FusszeileAnzeigen", sFusszeileAnzeigen},
            {"AbstandUnterLogo", sAbstandUnterLogo},
            {"AbstandUnterAnschrift", sAbstandUnterAnschrift},
            {"AbstandUnterInhalt", sAbstandUnterInhalt}
        }

        ' Schreiben
        Try

            Dim newRoot As XmlElement = xmlDoc.CreateElement("ToolNutzer")
            Dim newDeclaration As XmlDeclaration = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)

            ' The document is still empty here, so DocumentElement is Nothing. InsertBefore with a
            ' null reference node appends, which places the declaration first and the root after
            ' it.
            xmlDoc.InsertBefore(newDeclaration, xmlDoc.DocumentElement)
            xmlDoc.AppendChild(newRoot)

            Dim Element_ToolNutzer As XmlElement = xmlDoc.CreateElement("Unternehmen")
            xmlDoc.DocumentElement.PrependChild(Element_ToolNutzer)

            ' Writes one element per array row. A value of "" produces an empty element rather
            ' than omitting it, so every name is always present for the reader.
            For i As Integer = 0 To ArrFelderKonfigToolNutzer.GetLength(0) - 1
                Dim currentElement As XmlElement = xmlDoc.CreateElement(ArrFelderKonfigToolNutzer(i, 0))
                Element_ToolNutzer.AppendChild(currentElement)
                currentElement.AppendChild(xmlDoc.CreateTextNode(ArrFelderKonfigToolNutzer(i, 1)))

            Next

            xmlDoc.Save(strXmlDatei)

        Catch ex As Exception
            GetFehlermeldung(strModulName, ex.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' Requires ArrFelderKonfigToolNutzer to be already built, as SetXmlKonfigToolNutzer does,
    ''' because only the names in column 0 decide which tags are read. Any tag not in the array is
    ''' ignored.
    ''' </summary>
    Public Sub GetXmlKonfigToolNutzer()
        Dim xmlDoc As New XmlDocument
        Dim strXmlDatei As String = g_strPfadTool & "\Konfig\KonfigNutzer.xml"
        ' Laden der XML-Datei
        xmlDoc.Load(strXmlDatei)
        ' Adds the three spacing settings with default "0" to files written before they existed,
        ' then saves. Existing values are left unchanged, so running this repeatedly is harmless.
        EnsureNodeExistsWithValue(xmlDoc, "/ToolNutzer/Unternehmen/AbstandUnterLogo", "0")
        EnsureNodeExistsWithValue(xmlDoc, "/ToolNutzer/Unternehmen/AbstandUnterAnschrift", "0")
        EnsureNodeExistsWithValue(xmlDoc, "/ToolNutzer/Unternehmen/AbstandUnterInhalt", "0")
        xmlDoc.Save(g_strPfadTool & "\Konfig\KonfigNutzer.xml")
        ' Iteriere über alle Felder in ArrFelderKonfigToolNutzer
        For i As Integer = 0 To ArrFelderKonfigToolNutzer.GetLength(0) - 1
            ' Suche alle XmlNodes mit dem aktuellen Tag-Namen
            Dim xmlNodes As XmlNodeList = xmlDoc.GetElementsByTagName(ArrFelderKonfigToolNutzer(i, 0))

            ' Iteriere über die gefundenen XmlNodes und setze den Wert im Array
            For Each xmlNode As XmlNode In xmlNodes
                ' Every node with the tag name overwrites the slot, so when a name occurs more
                ' than once, the last one in document order wins. Names absent from the file keep
                ' their previous array value.
                ArrFelderKonfigToolNutzer(i, 1) = xmlNode.InnerText
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns the text of the first element with the tag name anywhere in the file, or "" when
    ''' there is none. A missing file throws from Load.
    ''' </summary>
    Public Function GetWertAusXmlKnoten(strTagName As String, strPfadUndDatei As String) As String
        Dim xmlDoc As New XmlDocument
        Dim xmlNodes As XmlNodeList
        Dim xmlNode As XmlNode
        Dim strWert As String = ""

        ' Laden der XML-Datei
        xmlDoc.Load(strPfadUndDatei)
        ' Suche alle XmlNodes mit dem aktuellen Tag-Namen
        xmlNodes = xmlDoc.GetElementsByTagName(strTagName)

        ' Iteriere über die gefundenen XmlNodes und setze den Wert im Array
        For Each xmlNode In xmlNodes
            strWert = xmlNode.InnerText
            Exit For
        Next

        Return strWert
    End Function
    ''' <summary>
    ''' Performs a textual replacement rather than a DOM edit. The old text is the first TagName
    ''' element's value wrapped in TagName tags, and every case-insensitive regex match of that
    ''' string in the raw file is replaced by neuerWert wrapped in the same tags. Returns False only
    ''' when the file does not exist.
    ''' </summary>
    Public Function SetNeuenWertInKnoten(TagName As String, neuerWert As String, strPfadUndDatei As String) As Boolean
        Dim alterInhalt As String
        Dim alterWert As String
        Dim neuerWertUmhülltMitTag As String
        Dim xmlContent As String
        Dim updatedContent As String

        If IO.File.Exists(strPfadUndDatei) Then
            ' Inhalt der Datei einlesen
            alterInhalt = GetWertAusXmlKnoten(TagName, strPfadUndDatei)
            xmlContent = File.ReadAllText(strPfadUndDatei)
            alterWert = $"<{TagName}>{alterInhalt}</{TagName}>"
            neuerWertUmhülltMitTag = $"<{TagName}>{neuerWert}</{TagName}>"
            ' The old text is escaped before use as a pattern and "$" is doubled in the new
            ' text, so characters with regex meaning in either value are taken literally.
            updatedContent = Regex.Replace(xmlContent, Regex.Escape(alterWert), neuerWertUmhülltMitTag.Replace("$", "$$"), RegexOptions.IgnoreCase)
            File.WriteAllText(strPfadUndDatei, updatedContent)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' When KonfigHersteller.xml is missing, creates it with root Alle_Hersteller, one Hersteller
    ''' element, and a single empty Name entry with ID "0". Otherwise it appends one Name element
    ''' under the parent of the first Name.
    ''' </summary>
    Public Sub SetXmlHersteller()
        Dim strXmlDatei As String = g_strPfadTool & "\Konfig\KonfigHersteller.xml"
        Dim xmlDoc As New XmlDocument
        Dim intCount As Integer
        Dim strResult As String

        Try
            ' Prüfen, ob die Datei existiert
            If Not File.Exists(strXmlDatei) Then
                ' Wenn die Datei nicht existiert, erstelle die XML-Struktur
                Dim newRoot As XmlElement = xmlDoc.CreateElement("Alle_Hersteller")
                Dim newDeclaration As XmlDeclaration = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)

                xmlDoc.InsertBefore(newDeclaration, xmlDoc.DocumentElement)
                xmlDoc.AppendChild(newRoot)

                Dim Element_Hersteller As XmlElement = xmlDoc.CreateElement("Hersteller")
                xmlDoc.DocumentElement.PrependChild(Element_Hersteller)

                ' Hersteller
                Dim newElement As XmlElement = xmlDoc.CreateElement("Name")
                newElement.SetAttribute("ID", "0")

                Dim newTextNode As XmlText = xmlDoc.CreateTextNode("")
                Element_Hersteller.AppendChild(newElement)
                newElement.AppendChild(newTextNode)
                xmlDoc.Save(strXmlDatei)

            Else
                ' Laden des XML-Dokuments
                xmlDoc.Load(strXmlDatei)

                Dim strXPath = "//Name"

                ' One "Continental" entry is appended, with the number of existing Name nodes as
                ' its ID. Example: with 3 existing Name nodes it gets ID "3".
                intCount = xmlDoc.SelectNodes(strXPath).Count

                If intCount > 0 Then

                    Dim xmlAttributby As XmlNode = xmlDoc.SelectNodes(strXPath).Item(0)
                    Dim xmlNeuerElementName As XmlNode = xmlDoc.CreateElement("Name")
                    xmlNeuerElementName.InnerText = "Continental"

                    Dim xmlNeuesAttribut As XmlAttribute = xmlDoc.CreateAttribute("ID")
                    xmlNeuesAttribut.Value = intCount.ToString
                    xmlNeuerElementName.Attributes.Append(xmlNeuesAttribut)
                    xmlAttributby.ParentNode.AppendChild(xmlNeuerElementName)
                    xmlDoc.Save(strXmlDatei)

                Else
                    strResult = "Kein Knoten vorhanden"
                End If
            End If

        Catch ex As Exception
            GetFehlermeldung(strModulName, ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes strDateiName into the Angebot child of the Table1 element at zero-based position
    ''' intKundenID in the seasonal offers file. The position is used, not an attribute value, so an
    ''' index at or beyond the number of Table1 elements makes ElementAt throw. A Table1 without an
    ''' Angebot child makes the assignment throw. It returns True whenever it gets as far as saving.
    ''' </summary>
    Public Function SaveDateinameInXML_Mailing(ByRef intKundenID As Integer, ByVal strDateiName As String) As Boolean

        Dim xmlPath As String = g_strPfadTool & g_strPfadUndDateiAngeboteSaison

        ' XML-Dokument laden
        Dim xmlDoc As XDocument = XDocument.Load(xmlPath)

        ' Den Knoten direkt abrufen, wenn du weißt, dass es immer nur ein Element gibt
        Dim kNodeAngebotDateiname As XElement = xmlDoc.Descendants("Table1").ElementAt(intKundenID).Element("Angebot")

        ' Den Wert des Knotens ändern
        kNodeAngebotDateiname.Value = strDateiName

        ' Geänderte XML-Datei speichern
        xmlDoc.Save(xmlPath)

        Return True


    End Function
    ''' <summary>
    ''' Always appends a new child, even when one with the same name already exists, so repeated
    ''' calls create duplicates. It throws instead of creating anything when the parent XPath
    ''' matches nothing.
    ''' </summary>
    Public Sub SetNeuenKnoten(xmlFilePath As String, parentNodeXPath As String, newNodeName As String, newNodeValue As String)

        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(xmlFilePath)

        ' Suche den Elternknoten anhand des XPath-Ausdrucks
        Dim parentNode As XmlNode = xmlDoc.SelectSingleNode(parentNodeXPath)

        If parentNode Is Nothing Then
            Throw New Exception("Elternknoten wurde nicht gefunden.")
        End If

        ' Erstelle einen neuen Knoten
        Dim newNode As XmlElement = xmlDoc.CreateElement(newNodeName)
        newNode.InnerText = newNodeValue
        parentNode.AppendChild(newNode)

        ' Speichere die Änderungen
        xmlDoc.Save(xmlFilePath)

    End Sub
    ''' <summary>
    ''' Walks the path one segment at a time below the root element, creating any missing segment.
    ''' The first segment is also looked up under the root, so an absolute path that repeats the
    ''' root's name, such as /ToolNutzer/..., gets a nested element of that name rather than
    ''' matching the root itself.
    ''' </summary>
    Public Sub EnsureNodeExists(xmlDoc As XmlDocument, xPath As String)
        Dim node As XmlNode = xmlDoc.SelectSingleNode(xPath)

        If node Is Nothing Then
            ' Erstelle die Knotenhierarchie
            Dim nodeNames As String() = xPath.Trim("/"c).Split("/"c)
            Dim currentNode As XmlNode = xmlDoc.DocumentElement

            For Each nodeName In nodeNames

                Dim childNode As XmlNode = currentNode.SelectSingleNode(nodeName)
                If childNode Is Nothing Then
                    childNode = xmlDoc.CreateElement(nodeName)
                    currentNode.AppendChild(childNode)
                End If

                currentNode = childNode

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same walk as EnsureNodeExists, but it drops the first segment when it equals the root's name
    ''' and sets the final node's text. Example: for /ToolNutzer/Unternehmen/AbstandUnterLogo on a
    ''' ToolNutzer root, the segments become Unternehmen and AbstandUnterLogo. The code reuses or
    ''' creates each of them and sets the text to "0". A node that already exists keeps its current
    ''' value.
    ''' </summary>
    Public Sub EnsureNodeExistsWithValue(xmlDoc As XmlDocument, xPath As String, value As String)
        Dim node As XmlNode = xmlDoc.SelectSingleNode(xPath)

        If node Is Nothing Then
            ' Der Knoten existiert nicht, erstelle ihn
            Dim nodeNames As String() = xPath.Trim("/"c).Split("/"c)
            Dim currentNode As XmlNode = xmlDoc.DocumentElement

            ' Überspringe den ersten Knoten, wenn es sich um den Root-Knoten handelt
            If nodeNames(0) = xmlDoc.DocumentElement.Name Then
                nodeNames = nodeNames.Skip(1).ToArray()
            End If

            For i As Integer = 0 To nodeNames.Length - 1

                ' Each segment is passed to SelectSingleNode as a relative XPath, so it has to be
                ' a plain element name. Predicates or attributes in the path are not handled by
                ' the creation logic.
                Dim childNode As XmlNode = currentNode.SelectSingleNode(nodeNames(i))
                If childNode Is Nothing Then
                    childNode = xmlDoc.CreateElement(nodeNames(i))
                    currentNode.AppendChild(childNode)
                End If

                currentNode = childNode

            Next

            ' Setze den Wert des Knotens
            currentNode.InnerText = value

        Else
            ' Knoten existiert bereits, tue nichts
        End If

    End Sub


    ''' <summary>
    ''' Adds FusszeileAnzeigen with default "True" when it is absent, saves, and then reloads the
    ''' file through GetWertAusXmlKnoten to set the global flag. The save has to come first because
    ''' that read goes to disk, not to xmlDoc.
    ''' </summary>
    Public Sub KnotenFussZeileAnzeigenAnlegen()
        Dim xmlDoc As New XmlDocument()
        ' Laden der XML-Datei
        xmlDoc.Load(g_strPfadTool & "\Konfig\KonfigNutzer.xml")
        ' Überprüfe, ob der Knoten existiert, und füge ihn ggf. hinzu
        EnsureNodeExistsWithValue(xmlDoc, "/ToolNutzer/Unternehmen/FusszeileAnzeigen", "True")
        xmlDoc.Save(g_strPfadTool & "\Konfig\KonfigNutzer.xml")

        ' Convert.ToBoolean accepts only "True" or "False" (ignoring case and surrounding
        ' whitespace). Any other stored text throws here.
        g_bolFußzeileImAngebotAnzeigen = Convert.ToBoolean(GetWertAusXmlKnoten("FusszeileAnzeigen", g_strPfadTool & "\Konfig\KonfigNutzer.xml"))
    End Sub

    ''' <summary>
    ''' Returns the highest numeric Datensatz attribute among elements named strTag. Example: values
    ''' "3", "x" and "7" give 7, because "x" fails to parse and is dropped. No parseable values
    ''' gives 0 through DefaultIfEmpty. A load or parse error shows a message box and also returns
    ''' 0, so the result alone cannot show that something failed.
    ''' </summary>
    Public Function GetMaxIdAusXML_ManuelleAngebote(strPfadUndDatei As String, strTag As String) As Integer
        Dim maxId As Integer = 0
        Try
            Dim xmlKomplettlisteManuelleAngebote As XDocument = XDocument.Load(strPfadUndDatei)
            Dim maxIdFromXml = xmlKomplettlisteManuelleAngebote.Descendants(strTag).
            Select(Function(el) New With {
                .el = el,
                .idValue = SafeParseInt(el.Attribute("Datensatz")?.Value)
            }).
            Where(Function(x) x.idValue.HasValue).
            Select(Function(x) x.idValue.Value).
            DefaultIfEmpty(0).
            Max()

            ' Setze maxId auf den ermittelten maximalen Wert oder 0, wenn keine IDs gefunden wurden
            maxId = maxIdFromXml

        Catch ex As Exception
            MessageBox.Show("Fehler in modXml.GetMaxIdAusXML: " & ex.Message)
        End Try

        Return maxId
    End Function




    ''' <summary>
    ''' Converts TryParse's output into a nullable, so a missing attribute (Nothing) or non-numeric
    ''' text becomes Nothing instead of 0. This keeps invalid values from counting as record 0 in
    ''' the maximum.
    ''' </summary>
    Private Function SafeParseInt(value As String) As Integer?
        Dim parsedValue As Integer
        If Integer.TryParse(value, parsedValue) Then
            Return parsedValue
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Does nothing when bolWertÄnder is False. Otherwise it updates the first DatenSatzKnoten
    ''' element whose Key attribute equals keyValue exactly, setting its child Knoten to neuerWert
    ''' and saving. It throws when no such record exists or the record has no child with that name,
    ''' and the file stays unchanged in both cases.
    ''' </summary>
    Public Sub UpdateKnotenNachKeyManuelleAngebote(xmlFilePath As String, DatenSatzKnoten As String, keyValue As String, Knoten As String, neuerWert As String, bolWertÄnder As Boolean)

        If bolWertÄnder = True Then

            Dim xmlDoc As XDocument = XDocument.Load(xmlFilePath)
            Dim elementMitAttribut As XElement = xmlDoc.Descendants(DatenSatzKnoten).FirstOrDefault(Function(e) e.Attribute("Key") IsNot Nothing AndAlso e.Attribute("Key").Value = keyValue)

            If elementMitAttribut IsNot Nothing Then
                Dim knotenElement As XElement = elementMitAttribut.Element(Knoten)

                If knotenElement IsNot Nothing Then
                    knotenElement.Value = neuerWert
                    xmlDoc.Save(xmlFilePath)
                Else
                    ' Das Element mit dem angegebenen Namen existiert nicht im ausgewählten Datensatz
                    Throw New Exception("Element '" & Knoten & "' wurde nicht gefunden.")
                End If

            Else
                ' Kein Datensatz mit dem angegebenen Key gefunden
                Throw New Exception("Kein Datensatz mit dem angegebenen Key '" & keyValue & "' gefunden.")
            End If

        Else
            ' Keine Differenz, kein Update

        End If

    End Sub


    ''' <summary>
    ''' Stamps every Table1 element that has a Key attribute, not just one record, with the current
    ''' local time and the Windows user name. SetAttributeValue creates the Vom and Ersteller
    ''' attributes when missing and overwrites them otherwise. Table1 elements without Key are left
    ''' untouched.
    ''' </summary>
    Public Sub UpdateTimeUndKennungManuellesAngebot(xmlFilePath As String)
        Dim xmlDoc As XDocument = XDocument.Load(xmlFilePath)
        For Each datensatzElement In xmlDoc.Descendants("Table1")
            Dim keyAttribute As XAttribute = datensatzElement.Attribute("Key")

            If keyAttribute IsNot Nothing Then
                Dim keyValue As String = keyAttribute.Value

                ' The fixed format is day.month.four-digit-year followed by a 24-hour time with
                ' seconds. It does not depend on the machine's culture settings.
                datensatzElement.SetAttributeValue("Vom", DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss"))
                datensatzElement.SetAttributeValue("Ersteller", Environment.UserName)
            End If

        Next
        xmlDoc.Save(xmlFilePath)

    End Sub


    ''' <summary>
    ''' Finds the first Table1 whose Datensatz text equals datensatzNr as a string, so "05" does not
    ''' match "5". It returns the Key text up to the first "|", or the whole Key when it has no "|".
    ''' Example: Key "A|B|C" returns "A". The result is Nothing when the record or its Key is
    ''' missing.
    ''' </summary>
    Public Function GetReifenTypFromFileManuellesAngebot(filePath As String, datensatzNr As String) As String
        Dim xmlDoc As XDocument = XDocument.Load(filePath)
        Dim datensatzElement = xmlDoc.Descendants("Table1").
            FirstOrDefault(Function(x) x.Attribute("Datensatz") IsNot Nothing AndAlso x.Attribute("Datensatz").Value = datensatzNr)

        If datensatzElement IsNot Nothing Then
            Dim keyAttribute = datensatzElement.Attribute("Key")
            If keyAttribute IsNot Nothing Then
                Dim splitValues = keyAttribute.Value.Split("|"c)
                If splitValues.Length > 0 Then
                    Return splitValues(0)
                End If
            End If
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the same first Key segment as GetReifenTypFromFileManuellesAngebot, but by regex over
    ''' the raw text, and returns String.Empty instead of Nothing when nothing is found.
    ''' </summary>
    Public Function ErmittleSaisonAusManuellemAngebot(xmlDatei As String, datensatzNr As Integer) As String
        Dim xmlText As String = File.ReadAllText(xmlDatei)
        ' The pattern only matches when Datensatz comes before Key inside the same Table1 tag,
        ' because [^>]* cannot cross the tag's closing ">". The closing quote after the number
        ' keeps Datensatz="5" from matching a tag whose value is "15".
        Dim pattern As String = $"<Table1[^>]*Datensatz=""{datensatzNr}""[^>]*Key=""([^""]+)"""
        Dim match As Match = Regex.Match(xmlText, pattern, RegexOptions.IgnoreCase)

        If match.Success Then
            Dim keyValue As String = match.Groups(1).Value
            Dim splitValues() As String = keyValue.Split("|"c)
            If splitValues.Length > 0 Then
                Return splitValues(0)
            End If
        End If

        Return String.Empty
    End Function
    ''' <summary>
    ''' Returns the digits of the Angebote attribute on the Table1 tag with that Datensatz, or 0
    ''' when there is no match. As with the season lookup, Angebote must come after Datensatz in the
    ''' same tag, and a non-digit value does not match, so it also yields 0.
    ''' </summary>
    Public Function ErmittleAnzahlAngeboteAusManuellemAngebot(xmlDatei As String, datensatzNr As Integer) As Integer
        Dim xmlText As String = File.ReadAllText(xmlDatei)
        Dim pattern As String = $"<Table1[^>]*Datensatz=""{datensatzNr}""[^>]*Angebote=""(\d+)"""
        Dim match As Match = Regex.Match(xmlText, pattern, RegexOptions.IgnoreCase)

        If match.Success Then
            Return Convert.ToInt32(match.Groups(1).Value)
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Generic form of the two regex lookups above. It returns the text of any attribute that
    ''' appears after Datensatz in the matching Table1 tag. Attribut is inserted into the pattern
    ''' unescaped, and ([^"]+) requires at least one character, so an empty attribute value returns
    ''' String.Empty just as a missing one does.
    ''' </summary>
    Public Function ErmittleWertAusAtribut(xmlDatei As String, datensatzNr As Integer, Attribut As String) As String
        Dim xmlText As String = File.ReadAllText(xmlDatei)
        Dim pattern As String = $"<Table1[^>]*Datensatz=""{datensatzNr}""[^>]*" & Attribut & "=""([^""]+)"""
        Dim match As Match = Regex.Match(xmlText, pattern, RegexOptions.IgnoreCase)

        If match.Success Then
            Return match.Groups(1).Value
        End If

        Return String.Empty
    End Function

End Module
