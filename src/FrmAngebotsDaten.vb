Imports System.Windows.Forms
Imports System.Xml

''' <summary>
''' Settings dialog that copies named elements of the user configuration XML into its input fields
''' and writes each field back as soon as it loses focus. A control's element name is its own Name
''' minus the first three characters, so "txtFirmenName" maps to FirmenName and
''' "NupAbstandUnterLogo" maps to AbstandUnterLogo. Renaming a control in the designer therefore
''' changes which element it reads and writes. Placeholders and HTML snippets reach the text boxes
''' through the system clipboard: a grid row or a format button puts text there, and the insert
''' routine reads it back at the caret.
''' </summary>
Public Class frmAngebotsDaten

    'Globale Variablen
    Private m_strPfadUndDatei_KonfigNutzerXML As String = g_strPfadTool & "\Konfig\KonfigNutzer.xml"
    ''' <summary>
    ''' Insertion target for placeholders and HTML snippets. Only the GotFocus handlers of the seven
    ''' letter and e-mail text boxes set it, and nothing clears it, so it keeps pointing at the last
    ''' of those boxes that had focus, which may be on another tab. Until one of them has been
    ''' focused it is Nothing and insertion does nothing.
    ''' </summary>
    Private m_tbGewählteTextbox As TextBox

    '********************************************************************************
    Private Sub frmNutzerDaten_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The fields are filled from the file before the grids are built. The shown code catches
        ' no exception, so a missing or malformed file surfaces as an exception from this Load
        ' handler.
        GetNutzerdatenXML()
        ' Builds the placeholder list and shows the first entry in both selection labels.
        SetPlatzhalter()

    End Sub



    ''' <summary>
    ''' Die DataGridView mit den Platzhaltern füllen
    ''' </summary>
    Private Sub SetPlatzhalter()

        'Platzhalter
        Dim arrstrPlalaceholder As String() = New String() _
        {"%Anrede Kunde%", _
         "%Titel Kunde%", _
         "%Vorname Kunde%", _
         "%Nachname Kunde%", _
         "%Reifenmarke%", _
         "%Reifenmodell%", _
         "%Dimension%", _
         "%KFZ-Kennzeichen%", _
         "%Mängelbeschreibung%", _
         "%Reifenanzahl%", _
         "%Reifensaison%", _
         "%Autohaus%"}

        ' One table with a single "Platzhalter" column holds the twelve placeholders, and the same
        ' instance is bound to both grids below.
        Dim dtPlatzhalter As New DataTable

        With dtPlatzhalter

            'Die Spalte hinzufügen
            .Columns.Add("Platzhalter")

            'Die Zeilen in der Spalte hinzufügen
            For Each strTerm As String In arrstrPlalaceholder
                ' Rows.Add with one value fills the single column, and the array order becomes the
                ' display order in both grids.
                .Rows.Add(strTerm)
            Next

            'Dtagridview formatieren und mit den Platzhalter füllen
            ' - Anschreiben 
            With Me.dgvPlatzhalterAnschreiben

                ' Binding generates the one column from the table, which is why Columns(0) can
                ' only be used after this line.
                .DataSource = dtPlatzhalter

                'Den ersten Platzhalter einsetzen
                Me.lblAuswahlPlatzhalterAnschreiben.Text = .Rows(0).Cells(0).Value.ToString()

                ' Fill stretches the single column across the grid width, since there is no row
                ' header to share it with.
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End With

            ' - Mail 
            With Me.dgvPlatzhalterMail

                ' Reuses the table bound to the letter grid instead of a second copy, so a change
                ' to its rows would show in both grids.
                .DataSource = dtPlatzhalter

                'Den ersten Platzhalter einsetzen
                Me.lblAuswahlPlatzhalterMail.Text = .Rows(0).Cells(0).Value.ToString()

                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End With

        End With

    End Sub

    ''' <summary>
    ''' Fügt den Platzhalter oder HTML-Tag aus der Zwischenablage beim Cursor der gewählten Textbox ein
    ''' </summary>
    Private Sub SetPlatzhalter_Oder_HTML_Tag()

        ' Both conditions guard the insert: with no text on the clipboard there is nothing to
        ' insert, and with no remembered box there is nowhere to put it. In either case the method
        ' returns silently. The clipboard text is used as found, whether it came from a grid, a
        ' format button or another program.
        If Clipboard.ContainsText() AndAlso Me.m_tbGewählteTextbox IsNot Nothing Then

            Dim text As String = Clipboard.GetText()

            With Me.m_tbGewählteTextbox

                ' The text goes in at the start of the selection, and any selected text stays in
                ' place behind it rather than being replaced.
                Dim caret_position As Integer = .SelectionStart
                ' Example: Text "Hallo Welt", caret 6 and clipboard "%Vorname Kunde%" give "Hallo
                ' %Vorname Kunde%Welt".
                .Text = .Text.Insert(caret_position, text)
                ' Assigning Text moves the caret to the start, so it is put back after the
                ' inserted text: 6 + 15 = 21 in the example.
                .SelectionStart = caret_position + text.Length()

                ' Saved here because clicking the insert button already moved focus away, so the
                ' box's LostFocus save ran before the insert and stored the old text. For
                ' txtBetreffAnAutohaus this path applies the same space-to-%20 replacement
                ' its LostFocus handler applies.
                SetNutzerDatenXML(.Name.Substring(3), If(Me.m_tbGewählteTextbox Is Me.txtBetreffAnAutohaus, Replace(.Text, " ", "%20"), .Text))

            End With

        End If


    End Sub



    ''' <summary>
    ''' Den ausgewählten Platzhalter in die Zwischenablage kopieren
    ''' </summary>
    Private Sub dgvPlatzhalterAnschreiben_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlatzhalterAnschreiben.RowEnter

        ' e.RowIndex is the row being entered, so the label and clipboard follow keyboard and
        ' mouse navigation alike.
        Me.lblAuswahlPlatzhalterAnschreiben.Text = Me.dgvPlatzhalterAnschreiben.Rows(e.RowIndex).Cells(0).Value.ToString()
        ' Copying on row entry is what arms the insert buttons, because
        ' SetPlatzhalter_Oder_HTML_Tag reads only the clipboard, not the grid. Anything copied
        ' after this replaces the placeholder that would be inserted.
        Clipboard.SetText(Me.lblAuswahlPlatzhalterAnschreiben.Text)

    End Sub

    ''' <summary>
    ''' Mail counterpart with its own label. It writes to the same clipboard, so the last grid row
    ''' entered on either tab decides what gets inserted.
    ''' </summary>
    Private Sub dgvPlatzhalterMail_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlatzhalterMail.RowEnter

        Me.lblAuswahlPlatzhalterMail.Text = Me.dgvPlatzhalterMail.Rows(e.RowIndex).Cells(0).Value.ToString()
        Clipboard.SetText(Me.lblAuswahlPlatzhalterMail.Text)

    End Sub

    ''' <summary>
    ''' Die Werte in die XML-Nutzerdaten-Datei schreiben (Backup)
    ''' </summary>
    ''' <param name="strFeldName">Der Name des Textfeldes unter dem der Wert in der XML-Datei gespeichert wird</param>
    ''' <param name="strInhalt">Der Wert der gespeichert wird</param>
    Private Sub SetNutzerDatenXML(ByVal strFeldName As String, _
                                  ByVal strInhalt As String)

        ' The whole file is loaded, changed and saved on every call, that is, on every focus
        ' change of a bound control. Values are therefore persisted one field at a time, never in
        ' a batch on closing.
        Dim docXMLNutzerdaten As New System.Xml.XmlDocument()

        'Die Xml-Datei laden
        docXMLNutzerdaten.Load(m_strPfadUndDatei_KonfigNutzerXML)

        'Den Knoten suchen
        Dim root As XmlNode = docXMLNutzerdaten.SelectSingleNode("//" & strFeldName)

        ' "//" plus the name selects the first element of that name anywhere in the document,
        ' whatever its parent. If no such element exists, the value is dropped without a message
        ' and the file is not touched. Save has to come before GetXmlKonfigToolNutzer so the
        ' reread sees the new value.
        If root IsNot Nothing Then

            'Den Inhalt geändert
            root.InnerText = strInhalt

            'Die XML-Datei speichern
            docXMLNutzerdaten.Save(m_strPfadUndDatei_KonfigNutzerXML)

            'Die Konfig Werte wieder einlesen
            GetXmlKonfigToolNutzer()

        End If

    End Sub
    ''' <summary>
    ''' Die Firmendaten als XML_Datei für schneller Zugriff einlesen
    ''' </summary>
    Private Sub GetNutzerdatenXML()

        ' Loads the file once and reads every bound control from it. Controls whose element is
        ' missing keep their designer defaults, for example 100 and 45 for the logo heights and 30
        ' and 170 for the HTML heights. The footer check box is the exception: its element gets
        ' created.
        Dim docXMLNutzerdaten As New System.Xml.XmlDocument()

        'Die Xml-Datei laden
        docXMLNutzerdaten.Load(m_strPfadUndDatei_KonfigNutzerXML)

        'Alle Felder der Firma belegen
        For Each tab As TabPage In Me.TbcNutzerdaten.TabPages

            ' Only direct children of each tab page are visited. The grids, radio buttons and
            ' insert buttons sit inside group boxes and are never reached, and labels and buttons
            ' fall through the Select Case without a match.
            For Each c As Control In tab.Controls

                ' Select Case True runs the first Case whose type test is true, and each control
                ' here matches at most one of the three types.
                Select Case True

                    Case TypeOf c Is TextBox

                        Dim tb As TextBox = CType(c, TextBox)

                        ' The element name drops the "txt" prefix, so txtTelKopf reads TelKopf
                        ' even though its save handler is called txtTel_LostFocus.
                        With CType(tb, TextBox)

                            'Den Knoten suchen
                            Dim root As XmlNode = docXMLNutzerdaten.SelectSingleNode("//" & .Name.Substring(3))

                            'Den Inhalt übernehmen
                            If root IsNot Nothing Then
                                ' Stored text is shown unchanged, so a subject saved as
                                ' "Ihr%20Angebot" appears with "%20" in the box.
                                .Text = root.InnerText()
                            End If

                        End With

                    Case TypeOf c Is NumericUpDown

                        Dim nud As NumericUpDown = CType(c, NumericUpDown)

                        With CType(nud, NumericUpDown)

                            'Den Knoten suchen
                            Dim root As XmlNode = docXMLNutzerdaten.SelectSingleNode("//" & .Name.Substring(3))

                            'Den Inhalt übernehmen
                            If root IsNot Nothing Then
                                ' The value is assigned through Text, matching the LostFocus
                                ' handlers that save .Text, so the stored form is the displayed
                                ' text, such as "45".
                                .Text = root.InnerText()
                            End If

                        End With

                    ' When the element is missing, it is created under ToolNutzer/Unternehmen with
                    ' "True" and the whole load restarts. That ends only if the new element is
                    ' then found by "//FusszeileAnzeigen". After the nested call returns, this
                    ' loop goes on over the remaining controls using the document loaded before
                    ' the element was added.
                    Case TypeOf c Is CheckBox

                        Dim chk As CheckBox = CType(c, CheckBox)

                        ' ChkFusszeileAnzeigen is the only check box on the tab pages, so this
                        ' branch always handles the element FusszeileAnzeigen.
                        With chk

                            'Den Knoten suchen
                            Dim root As XmlNode = docXMLNutzerdaten.SelectSingleNode("//" & .Name.Substring(3))

                            'Den Inhalt übernehmen
                            If root IsNot Nothing Then
                                ' Convert.ToBoolean accepts "True" or "False" in any letter case,
                                ' which is what Convert.ToString writes on save. Any other text
                                ' throws a FormatException and aborts the load.
                                .Checked = Convert.ToBoolean(root.InnerText)
                                ' Keeps the global footer flag in step with the stored value, as
                                ' the check box's LostFocus handler does on save.
                                g_bolFußzeileImAngebotAnzeigen = Convert.ToBoolean(root.InnerText)
                            Else
                                'Den Wert anlegen
                                SetNeuenKnoten(m_strPfadUndDatei_KonfigNutzerXML, _
                                               "ToolNutzer/Unternehmen", _
                                               chk.Name.Substring(3), _
                                               "True")

                                'Die Kconfig-Datei neu einlesen
                                GetNutzerdatenXML()

                            End If

                        End With

                End Select

            Next

        Next


    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes tbFirmenName() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtFirmenName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirmenName.LostFocus

        ' LostFocus fires whenever the field is left, by Tab, mouse, switching tabs or clicking a
        ' button. So every leave rewrites the file and rereads the configuration, even when
        ' nothing changed.
        With Me.txtFirmenName

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtTitel() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtTitel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitel.LostFocus

        With Me.txtTitel

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtVorname() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtVorname_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVorname.LostFocus

        With Me.txtVorname

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtNachname() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtNachname_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNachname.LostFocus

        With Me.txtNachname

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtStrasse() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtStrasse_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStrasse.LostFocus

        With Me.txtStrasse

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtPLZ() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtPLZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPLZ.LostFocus

        With Me.txtPLZ

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtOrt() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtOrt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrt.LostFocus

        With Me.txtOrt

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtLand() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtLand_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLand.LostFocus

        With Me.txtLand

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtTelKopf() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtTel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelKopf.LostFocus

        ' The element is TelKopf, taken from the control's name, not from the handler name
        ' txtTel_LostFocus. The same holds for FaxKopf and MailKopf below.
        With Me.txtTelKopf

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtFaxKopf() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtFax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaxKopf.LostFocus

        With Me.txtFaxKopf

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtMailKopf() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtMail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMailKopf.LostFocus

        With Me.txtMailKopf

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtGeschaeftsfuehrer() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtGeschaeftsfuehrer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGeschaeftsfuehrer.LostFocus

        With Me.txtGeschaeftsfuehrer

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtSitzDerGesellschaft() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtSitzDerGesellschaft_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSitzDerGesellschaft.LostFocus

        With Me.txtSitzDerGesellschaft

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtAmtsgericht() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtAmtsgericht_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmtsgericht.LostFocus

        With Me.txtAmtsgericht

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtUStIdNr() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtUStIdNr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUStIdNr.LostFocus

        With Me.txtUStIdNr

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtSteuerNr() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtSteuerNr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSteuerNr.LostFocus

        With Me.txtSteuerNr

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBank1() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBank1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBank1.LostFocus

        With Me.txtBank1

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtIBAN1() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtIBAN1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIBAN1.LostFocus

        With Me.txtIBAN1

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBank2() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBank2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBank2.LostFocus

        With Me.txtBank2

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtIBAN2() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtIBAN2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIBAN2.LostFocus

        With Me.txtIBAN2

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtPfadLogoLinks() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtPfadLogoLinks_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPfadLogoLinks.LostFocus

        With Me.txtPfadLogoLinks

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtPfadLogoRechts() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtPfadLogoRechts_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPfadLogoRechts.LostFocus

        With Me.txtPfadLogoRechts

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes nudHoeheLogoLinks() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub nudHoeheLogoLinks_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHoeheLogoLinks.LostFocus

        ' The element is HoeheLogoLinks. Saving Text rather than Value stores what the box
        ' displays, e.g. "100" within the designer range 20–150.
        With Me.nudHoeheLogoLinks

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes nudHoeheLogoRechts() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub nudHoeheLogoRechts_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHoeheLogoRechts.LostFocus

        With Me.nudHoeheLogoRechts
            ' The element is HoeheLogoRechts, with designer minimum 20 and default 45.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtBetreff() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtBetreff_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetreff.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtBetreff

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBetreff() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBetreff_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetreff.LostFocus

        With Me.txtBetreff

            ' This box is also an insertion target. Clicking an insert button runs this save
            ' first, with the text as it was before the insertion.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtAnrede() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtAnrede_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnrede.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtAnrede

    End Sub

    ''' <summary>
    ''' The element is Anrede. The box is an insertion target, so an insert button click saves
    ''' through this handler and then again inside the insert routine.
    ''' </summary>
    Private Sub txtAnrede_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnrede.LostFocus

        With Me.txtAnrede

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtTextOben() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtTextOben_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextOben.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtTextOben

    End Sub

    ''' <summary>
    ''' Setting InnerText stores HTML tags as escaped text, and reading InnerText on load returns
    ''' them unescaped, so markup entered through the snippet buttons round-trips.
    ''' </summary>
    Private Sub txtTextOben_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextOben.LostFocus

        With Me.txtTextOben

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtTextUnten() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtTextUnten_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextUnten.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtTextUnten

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtBetreffAnAutohaus() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtBetreffAnAutohaus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetreffAnAutohaus.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtBetreffAnAutohaus

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtBetreffSerienMail() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtBetreffSerienMail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetreffSerienMail.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtBetreffSerienMail

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Das Textfeld txtTextSerienMail() als Ziel für Platzhalter und HTML-Tags merken
    ''' </summary>
    Private Sub txtTextSerienMail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextSerienMail.GotFocus

        'Egal welche Textbox den Fokus erhält, sie wird einzeln eingefügt
        Me.m_tbGewählteTextbox = Me.txtTextSerienMail

    End Sub

    ''' <summary>
    ''' Saves the lower text block. This block and the upper one are the two with preview buttons.
    ''' </summary>
    Private Sub txtTextUnten_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextUnten.LostFocus

        With Me.txtTextUnten

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes nupHoeheKopfZeile() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub nupHoeheKopfZeile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHoeheKopfZeile.LostFocus

        With Me.nupHoeheKopfZeile

            ' The element is HoeheKopfZeile, with designer range 20–60 and default 30.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes nupHoeheContent() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub nupHoeheContent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHoeheContent.LostFocus

        With Me.nupHoeheContent

            ' The element is HoeheContent, with designer range 160–200 and default 170.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtTelFuß() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtTelefonFuß_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelFuß.LostFocus

        With Me.txtTelFuß

            ' The element is TelFuß. The handler name txtTelefonFuß_LostFocus differs from the
            ' control name, and only the control name counts.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtFaxFuß() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtFaxFuß_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaxFuß.LostFocus

        With Me.txtFaxFuß

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtMailFuß() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtMailFuß_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMailFuß.LostFocus

        With Me.txtMailFuß

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBIC1() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBIC1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBIC1.LostFocus

        With Me.txtBIC1

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBIC2() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBIC2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBIC2.LostFocus

        With Me.txtBIC2

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBank3() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBank3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBank3.LostFocus

        With Me.txtBank3

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtIBAN3() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtIBAN3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIBAN3.LostFocus

        With Me.txtIBAN3

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBIC3() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBIC3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBIC3.LostFocus

        With Me.txtBIC3

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtInternet() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtInternet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInternet.LostFocus

        With Me.txtInternet

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes nupZeichenGrößeBody() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub nupZeichenGrößeBody_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupZeichenGrößeBody.LostFocus

        With Me.nupZeichenGrößeBody

            ' The element is ZeichenGrößeBody, with range 85–99 and default 90. Letters such as ß
            ' are allowed in XML element names, so the lookup works as written.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBetreffAnAutohaus() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBetreffAnAutohaus_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetreffAnAutohaus.LostFocus

        With Me.txtBetreffAnAutohaus

            ' Spaces are stored as %20, so "Ihr Angebot" becomes "Ihr%20Angebot". A "%20" already
            ' in the text stays as it is, and on load the stored form appears unchanged in the
            ' box.
            SetNutzerDatenXML(.Name.Substring(3), Replace(.Text, " ", "%20"))

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtBetreffSerienMail() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtBetreffSerienMail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetreffSerienMail.LostFocus

        With Me.txtBetreffSerienMail

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' FrmNutzerdaten - Speichern des Inhaltes des Textfeldes txtTextSerienMail() beim Tab-Control-Wechsel
    ''' </summary>
    Private Sub txtTextSerienMail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextSerienMail.LostFocus

        With Me.txtTextSerienMail

            ' Saves the serial e-mail text, which the format buttons fill with HTML snippets; the
            ' tags round-trip through InnerText.
            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' Den gewählten Platzhalter beim Cursor einfügen
    ''' </summary>
    Private Sub cmdPlatzhalterHinzufügen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlatzhalterAnschreibenEinfügen.Click

        ' Inserts whatever the clipboard holds into the last focused target box, which can be on
        ' another tab. Normally that is the placeholder copied when a grid row was entered.
        SetPlatzhalter_Oder_HTML_Tag()

    End Sub

    ''' <summary>
    ''' Den gewählten Platzhalter im Formatierungs-Textfeld der E-Mail einfügen
    ''' </summary>
    Private Sub cmdPlatzhalterMailEinfügen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlatzhalterMailEinfügen.Click

        ' Calls the same routine as the letter button; the two buttons differ only in where they
        ' sit.
        SetPlatzhalter_Oder_HTML_Tag()

    End Sub

    ''' <summary>
    ''' Den gewählten HTML-Tag für die Formatierung im Textfeld einfügen. Die E-Mail wird im HTML-Format versandt!
    ''' </summary>
    Private Sub cmdFormatierungMailEinfügen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFormatierungMailEinfügen.Click

        ' Clipboard.SetText rejects an empty string, so a snippet must be chosen. The radio
        ' buttons in the group always have one checked (Fett by default), so one branch below
        ' replaces this empty default.
        Dim strFormatierung As String = ""

        ' The checks are independent Ifs. Because the radio buttons share a group box, only one is
        ' checked, so exactly one assignment applies.
        If Me.optMailFett.Checked Then
            strFormatierung = "<b> ... </b>"
        End If

        If Me.optMailUnterstreichen.Checked Then
            strFormatierung = "<u> ... </u>"
        End If

        If Me.optMailKursiv.Checked Then
            strFormatierung = "<i> ... </i>"
        End If

        If Me.optMailAufzählung.Checked Then
            ' The list snippet ends with a line break so that following text starts on a new line.
            strFormatierung = "<ul>" & vbNewLine
            strFormatierung &= "<li> Erster Anstrich... </li>" & vbNewLine
            strFormatierung &= "<li> Zweiter Anstrich... </li>" & vbNewLine
            strFormatierung &= "</ul>" & vbNewLine
        End If

        If Me.optMailAufzählungsPunkte.Checked Then
            ' A single item, for extending a list that already exists in the text.
            strFormatierung = "<li>Ein weiterer Anstrich... </li>"
        End If

        ' Overwrites the clipboard, replacing any placeholder copied from a grid. Inserting a
        ' placeholder afterwards needs a different grid row to be entered first.
        Clipboard.SetText(strFormatierung)

        ' The shared insert routine then reads this snippet back from the clipboard.
        SetPlatzhalter_Oder_HTML_Tag()

    End Sub

    ''' <summary>
    ''' Den gewählten HTML-Tag für die Formatierung im Textfeld einfügen. Das Angebotsschreiben wird im HTML-Format versandt!
    ''' </summary>
    Private Sub cmdFormatierungEinfügen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFormatierungAnschreibenEinfügen.Click

        ' Letter variant of the mail routine; it differs only by the extra "<br>" option.
        Dim strFormatierung As String = ""

        If Me.optAnschreibenFett.Checked Then
            strFormatierung = "<b> ... </b>"
        End If

        If Me.optAnschreibenUnterstreichen.Checked Then
            strFormatierung = "<u> ... </u>"
        End If

        If Me.optAnschreibenKursiv.Checked Then
            strFormatierung = "<i> ... </i>"
        End If

        If Me.optAnschreibenZeilenumbruch.Checked Then
            ' "<br>" has no closing tag and gets no line break after it.
            strFormatierung = "<br>"
        End If

        If Me.optAnschreibenAufzählung.Checked Then
            strFormatierung = "<ul>" & vbNewLine
            strFormatierung &= "<li> Erster Anstrich... </li>" & vbNewLine
            strFormatierung &= "<li> Zweiter Anstrich... </li>" & vbNewLine
            strFormatierung &= "</ul>" & vbNewLine
        End If

        If Me.optAnschreibenAufzählungsPunkte.Checked Then
            strFormatierung = "<li>Ein weiterer Anstrich... </li>"
        End If

        Clipboard.SetText(strFormatierung)

        SetPlatzhalter_Oder_HTML_Tag()

    End Sub

    ''' <summary>
    ''' Zeigt den oberen Textbaustein als HTML-Datei im Webbrower an 
    ''' </summary>
    Private Sub btnTextVorschauOben_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTextVorschauOben.Click

        ' GetVorschauText passes the text to SetTextVorschauHTML and then opens TextVorschau.html
        ' in the tool's Angebote folder with the shell's default program. The file must therefore
        ' be written before Process.Start runs.
        GetVorschauText(Me.txtTextOben)

    End Sub

    ''' <summary>
    ''' Zeigt den unteren Textbaustein als HTML-Datei im Webbrower an
    ''' </summary>
    Private Sub btnTextVorschauUnten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTextVorschauUnten.Click

        ' Previews the lower block through the same file, so it replaces any upper-block preview
        ' written earlier.
        GetVorschauText(Me.txtTextUnten)

    End Sub

    ''' <summary>
    ''' Zeigt den Text der Serien-Mail als HTML-Datei im Webbrower an
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        GetVorschauText(Me.txtTextSerienMail)

    End Sub

    ''' <summary>
    ''' Erzeugt die Textvorschau als HTML-Seite und zeigt sie an
    ''' </summary>
    Private Sub GetVorschauText(ByVal TB As TextBox)

        'Die Daten für die Textvorschau festlegen
        SetTextVorschauHTML(TB.Text)

        'Die HTML-Seite starten
        Process.Start(g_strPfadTool & "\Angebote\TextVorschau.html")

    End Sub

    ''' <summary>
    ''' Eingabe des Wertes
    ''' </summary>
    Private Sub ChkFusszeileAnzeigen_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkFusszeileAnzeigen.LostFocus

        With Me.ChkFusszeileAnzeigen

            ' Saved on LostFocus, not on CheckedChanged, so a toggle is written only when focus
            ' leaves the box. Convert.ToString gives "True" or "False", which Convert.ToBoolean
            ' reads back on load.
            SetNutzerDatenXML(.Name.Substring(3), Convert.ToString(.Checked))
            ' Sets the global footer flag right away, matching what GetNutzerdatenXML does on
            ' load.
            g_bolFußzeileImAngebotAnzeigen = .Checked

        End With

    End Sub

    ''' <summary>
    ''' The handler name says UnterDemLogo, but the element written is AbstandUnterLogo, from the
    ''' control name. The designer range is 0–10.
    ''' </summary>
    Private Sub NupAbstandUnterDemLogo_LostFocus(sender As Object, e As EventArgs) Handles NupAbstandUnterLogo.LostFocus

        With Me.NupAbstandUnterLogo

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' The element is AbstandUnterAnschrift, from the control name rather than the handler name,
    ''' with range 0–10.
    ''' </summary>
    Private Sub NupAbstandUnterDerAnschrift_LostFocus(sender As Object, e As EventArgs) Handles NupAbstandUnterAnschrift.LostFocus

        With Me.NupAbstandUnterAnschrift

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub

    ''' <summary>
    ''' The element is AbstandUnterInhalt, with range 0–10. The default is 0 because the designer
    ''' sets no Value.
    ''' </summary>
    Private Sub NupAbstandUnterInhalt_LostFocus(sender As Object, e As EventArgs) Handles NupAbstandUnterInhalt.LostFocus

        With Me.NupAbstandUnterInhalt

            SetNutzerDatenXML(.Name.Substring(3), .Text)

        End With

    End Sub
End Class
