Imports System.IO
Imports System.Text.RegularExpressions
''' <summary>
''' Walks staff through choosing a tyre type, a dimension row, quantity and seal, then lists
''' matching tyres in DgvSucheProfil and builds up to three offers whose tyre IDs live in the shared
''' globals g_intReifenID_ManuellesAngebot1 to 3. Entering a profile row either fills all three
''' offers from the global ID arrays (automatic mode) or drops that row's ID into the second or
''' third slot, and every change rewrites the HTML preview shown in WbAngebot. Saving finds or
''' appends a Table1 record in the XML file, keyed by season, dimension and plate, fills in prices
''' from GetBeträgeAngebot1 to 3, reloads the file into g_dsAngeboteKundenReifenManuell and writes
''' the PDF and HTML quote. Much state is shared with globals such as g_strSaison,
''' g_bytAnzahlAngeboteProKunde and g_intAnzahlReifenPlusEins, and g_strSaison is put back when the
''' form closes. Nothing filters or prices until LadeCbo has set m_bolAuswahlZulassen.
''' </summary>
Public Class frmManuellesAngebot
    ''' <summary>
    ''' Stays False until LadeCbo has filled every combo box. GetReifenSuche_DGV_Anzeigen,
    ''' cboAnzahlReifen_SelectedIndexChanged and CboReifenArt_SelectedIndexChanged return early
    ''' while it is False, so the SelectedIndex assignments made during loading don't start
    ''' filtering or pricing before the data views exist.
    ''' </summary>
    Dim m_bolAuswahlZulassen As Boolean = False

    Dim kultur As New Globalization.CultureInfo("de-DE")
    Dim Datum As String = Date.Now.ToString("yy") & Date.Now.ToString("MM") & Date.Now.ToString("dd")
    ''' <summary>
    ''' Within this form it is assigned only in AngebotErstellen, and every XML read and write here
    ''' takes it as the file path. Because it is Public, callers may also set it.
    ''' </summary>
    Public m_strDateiPfadAngeboteManuelle As String

    ''' <summary>
    ''' True when the current offers come from the season list and False for all-season. It is set
    ''' only in ErstelleManuelleAngeboteAutomatisch. SetManuellesAngebotInForm and
    ''' GetNeuerDatensatzAusReifenListe read it to pick the table, so manual slot changes use the
    ''' list from the last automatic run.
    ''' </summary>
    Dim m_bolSaison As Boolean

    ''' <summary>
    ''' True when SetXmlNeuesManuelleAngebote found a record with a Datensatz value for m_strKey. It
    ''' decides whether AngebotErstellen calls GetUpdateAngebote and is passed as the last argument
    ''' to every UpdateKnotenNachKeyManuelleAngebote call.
    ''' </summary>
    Dim m_bolXmlKundenDatenAnpassen As Boolean

    ''' <summary>
    ''' m_strMarke and m_strProfil start as the wildcard "%" and take the Fabrikat and Profil of the
    ''' row entered in DgvSucheProfil. m_strMatchCode comes from the dimension grid and is "0" after
    ''' a reset. m_strKey names the Table1 record as season|dimension|plate.
    ''' </summary>
    Dim m_strKey As String, m_strMarke As String, m_strProfil As String, m_strMatchCode As String
    Dim m_intSpeedIndexKmh As Integer
    ''' <summary>
    ''' Load index and dimension text as read from columns 2 and 0 of the dimension grid row; both
    ''' are 0 or empty after FelderZurücksetzen.
    ''' </summary>
    Dim m_intLastIndexWert As Integer, m_strDimension As String
    ''' <summary>
    ''' Views over the global season and all-season data sets, created in the Shown handler and
    ''' sorted by MatchCode, LdWert and kmh. Every search replaces their RowFilter.
    ''' </summary>
    Dim m_dvSaison_ManuellesAngebot As New DataView
    Dim m_dvGanzjahresreifen_ManuellesAngebot As New DataView
    ''' <summary>
    ''' The Table1 row of the record being saved, taken from the freshly reloaded XML. The PDF and
    ''' the HTML file are both built from this row.
    ''' </summary>
    Dim m_drKundenReifen_Angebot As DataRow
    ''' <summary>
    ''' Both lookup views are used only to find tyre rows by ID, after being re-pointed at the
    ''' current tyre list and sorted by ID.
    ''' </summary>
    Dim m_dvFindeReifenDatensatzAusKomplex As New DataView
    Dim m_dvFindeReifenDatensatzAusGanzjahr As New DataView
    ''' <summary>
    ''' Tyre list rows behind offers 1 to 3. Offer 3 is cleared at the start of each save search;
    ''' otherwise they keep their values between calls, so GetUpdateAngebote and the XML writer
    ''' read whatever row was assigned last.
    ''' </summary>
    Dim m_drAngebot1 As DataRow, m_drAngebot2 As DataRow, m_drAngebot3 As DataRow
    ''' <summary>
    ''' Quantity from cboAnzahlReifen without the optional extra tyre. Offers 2 and 3 add
    ''' g_intAnzahlReifenPlusEins to it.
    ''' </summary>
    Dim m_intAnzahlReifenDesKunden As Integer
    ''' <summary>
    ''' g_strSaison as it was when the form was shown. CboReifenArt_SelectedIndexChanged overwrites
    ''' the global with the combo text, so FormSchliessen writes this value back.
    ''' </summary>
    Dim m_strSaison As String
    ''' <summary>
    ''' Per-offer amounts: Gesamt is unit price times quantity, Summe adds the fitting cost for that
    ''' quantity, MwSt is Summe times g_dblMwStSatz, and Endbetrag is Summe plus MwSt. Each is
    ''' rounded to two decimals, away from zero.
    ''' </summary>
    Dim m_dblMontagekostenA1 As Double, m_dblMontagekostenA2 As Double
    Dim m_dblGesamtPreisA1 As Double, m_dblGesamtPreisA2 As Double, m_dblGesamtPreisA3 As Double
    Dim m_dblSummeA1 As Double, m_dblSummeA2 As Double, m_dblSummeA3 As Double
    Dim m_dblMwStA1 As Double, m_dblMwStA2 As Double, m_dblMwStA3 As Double
    Dim m_dblEndbetragA1 As Double, m_dblEndbetragA2 As Double, m_dblEndbetragA3 As Double
    ''' <summary>
    ''' ID text of the row last entered in DgvSucheProfil. It is compared with the slot text boxes
    ''' and copied into whichever slot is chosen.
    ''' </summary>
    Dim m_strReifenID As String
    ''' <summary>
    ''' The order matters. LadeCbo runs while m_bolAuswahlZulassen is still False, so the change
    ''' handlers it triggers return at once. The views must exist before GetReifenSuche_DGV_Anzeigen
    ''' reads them.
    ''' </summary>
    Private Sub frmManuellesAngebot_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Kept so FormSchliessen can restore the global after the tyre type combo has changed it.
        m_strSaison = g_strSaison

        ' The customer search button is offered only when the customer master CSV exists under the
        ' tool path.
        If IO.File.Exists(g_strPfadTool & "\Quellen\KundenStammCross.csv") Then
            cmdKundeSuchen.Visible = True
        End If

        LadeCbo()
        m_dvGanzjahresreifen_ManuellesAngebot = New DataView(g_dsGanzjahresreifen_ManuellesAngebot.Tables(0))
        m_dvSaison_ManuellesAngebot = New DataView(g_dsSaison_ManuellesAngebot.Tables(0))
        m_dvGanzjahresreifen_ManuellesAngebot.Sort = "MatchCode, LdWert, kmh"
        m_dvSaison_ManuellesAngebot.Sort = "MatchCode, LdWert, kmh"

        ' The match code box is empty at this point, so the filter is "MatchCode LIKE '%'" and the
        ' grid lists every dimension of the chosen type.
        GetReifenSuche_DGV_Anzeigen()
        ' The main form stays hidden while this dialog is open; FormClosed and FormSchliessen make
        ' it visible again.
        frmMain.Visible = False
        g_bolAngebotDrucken = False
        ' Opens the tyre type list so the user starts with the first step.
        CboReifenArt.DroppedDown = True
        g_bolManuellesAngebotErstellen = True
        ' Clears the seal and quantity steps, the offer IDs, the preview and the profile grid, so
        ' every session starts with no offer selected.
        FelderZurücksetzen()
    End Sub
    ''' <summary>
    ''' Runs on every way of closing, including the title bar button, so the main form never stays
    ''' hidden.
    ''' </summary>
    Private Sub frmManuellesAngebot_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Visible = True
    End Sub
    ''' <summary>
    ''' Close path after saving. It closes the customer master window if open, resets the offer
    ''' state, restores g_strSaison and clears the manual quote flag. It then makes the main form
    ''' show this plate's manual quotes. FelderZurücksetzen touches neither txtKennzeichen nor
    ''' cmdAngebotAnzeigen, so the check below still sees their state from before the reset.
    ''' </summary>
    Private Sub FormSchliessen()
        If IO.File.Exists(g_strPfadTool & "\Quellen\KundenStammCross.csv") Then
            If frmKundenStamm.Visible Then
                frmKundenStamm.Close()
            End If
        End If


        FelderZurücksetzen()
        g_strSaison = m_strSaison
        g_bolManuellesAngebotErstellen = False

        ' With the non-short-circuit And both conditions are evaluated. For example, plate
        ' "AB1234" with the save button enabled filters the main list by that plate.
        If txtKennzeichen.Text <> "" And cmdAngebotAnzeigen.Enabled = True Then
            frmMain.ChkManuelleAngebote.Checked = True
            frmMain.txtSucheKennzeichen.Text = txtKennzeichen.Text
            frmMain.FilterKundenListe()

        End If
        ' Close raises FormClosed, which already shows the main form; the next line sets the same
        ' state again.
        Me.Close()
        frmMain.Visible = True
    End Sub
    ''' <summary>
    ''' Clicking a dimension resets all later steps first, so earlier offers are dropped. Header
    ''' clicks (row -1) return after that reset. CellContentClick fires only when the cell's content
    ''' is clicked, not its empty area.
    ''' </summary>
    Private Sub dgvSucheReifenDimension_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSucheReifenDimension.CellContentClick
        FelderZurücksetzen()
        If e.RowIndex < 0 Then Return

        ' Cells are read by position: 0 is the dimension text, 1 the match code, 2 the load index,
        ' 3 the speed in km/h. The hidden columns still hold these values. Integer.Parse throws if
        ' a load or speed cell is empty.
        m_strDimension = dgvSucheReifenDimension.Rows(e.RowIndex).Cells(0).Value.ToString
        m_strMatchCode = dgvSucheReifenDimension.Rows(e.RowIndex).Cells(1).Value.ToString
        m_intLastIndexWert = Integer.Parse(dgvSucheReifenDimension.Rows(e.RowIndex).Cells(2).Value.ToString)
        m_intSpeedIndexKmh = Integer.Parse(dgvSucheReifenDimension.Rows(e.RowIndex).Cells(3).Value.ToString)
        ' Seal and quantity stay disabled until a dimension has been picked.
        cboSucheSeal.Enabled = True
        cboAnzahlReifen.Enabled = True
    End Sub
    ''' <summary>
    ''' Resets everything from the seal step onward. Brand and profile go back to the "%" wildcard,
    ''' the match code to "0", and the offer IDs, the plus-one count and the offer count to 0. A
    ''' zero offer count keeps SetSchalterAktiv from enabling the save button.
    ''' </summary>
    Private Sub FelderZurücksetzen()
        With cboSucheSeal
            .Text = "Bitte wählen!"
            .Enabled = False
        End With

        cboAnzahlReifen.Enabled = False
        ' Default quantity 4, the same item LadeCbo selects with index 3.
        cboAnzahlReifen.Text = "4"

        ' With automatic mode checked, the next profile row entered rebuilds all three offers.
        optAutomatisch.Checked = True

        m_strMarke = "%"
        m_strProfil = "%"
        m_strMatchCode = "0"
        m_intSpeedIndexKmh = 0
        m_intLastIndexWert = 0
        m_strDimension = ""
        g_intReifenID_ManuellesAngebot1 = 0
        g_intReifenID_ManuellesAngebot2 = 0
        g_intReifenID_ManuellesAngebot3 = 0
        g_intAnzahlReifenPlusEins = 0

        g_bytAnzahlAngeboteProKunde = 0
        WbAngebot.Navigate("")
        DgvSucheProfil.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Paints odd-indexed rows (the second, fourth and so on) with an AliceBlue background. Header
    ''' cells (negative indices), even rows and selected cells keep the default painting, so the
    ''' selection colour stays visible.
    ''' </summary>
    Private Sub dgvSucheReifenDimension_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvSucheReifenDimension.CellPainting
        ' Hintergrundfarbe – nur wenn Zelle nicht selektiert ist
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        If e.RowIndex Mod 2 = 0 Then Return
        If e.State.HasFlag(DataGridViewElementStates.Selected) Then Return

        ' alles außer dem Hintergrund zeichnen
        Dim paintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background

        ' Grafik-Rechteck unter die Zelle legen, Rest zeichnen
        e.Graphics.FillRectangle(Brushes.AliceBlue, e.CellBounds)
        ' The background is filled first and then everything except the background is painted over
        ' it. Setting Handled stops the grid from painting the cell again on top.
        e.Paint(e.CellBounds, paintParts)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Filters the dimension list by match code prefix. For example "22560" becomes "MatchCode LIKE
    ''' '22560%'" and matches "2256017". Single quotes are doubled so the text stays inside the
    ''' RowFilter literal. Index 0 of the tyre type combo is always "Ganzjahr" (see LadeCbo), and
    ''' any other index uses the season view.
    ''' </summary>
    Private Sub GetReifenSuche_DGV_Anzeigen()

        If m_bolAuswahlZulassen = False Then
            Return
        End If
        Dim strFilter As String

        If txtSucheMatchCode.Text = "" Then
            strFilter = "MatchCode LIKE '%'"
        Else
            strFilter = "MatchCode LIKE '" & txtSucheMatchCode.Text.Replace("'", "''") & "%'"
        End If
        Dim dvFilter As DataView
        If CboReifenArt.SelectedIndex = 0 Then
            dvFilter = m_dvGanzjahresreifen_ManuellesAngebot
        Else
            dvFilter = m_dvSaison_ManuellesAngebot
        End If

        dvFilter.RowFilter = strFilter

        With dgvSucheReifenDimension
            ' ToTable copies the filtered rows in the view's sort order, so the grid is a snapshot
            ' and does not follow later changes to RowFilter.
            .DataSource = dvFilter.ToTable
            For i = 0 To .Columns.Count - 1
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            ' All columns are first auto-sized. Every column but the first is then hidden, and the
            ' first keeps its measured width before being set to fill the grid.
            For i = 0 To .Columns.Count - 1
                If i > 0 Then
                    .Columns(i).Visible = False
                Else
                    Dim intWidth As Integer = .Columns(i).Width
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Columns(i).Width = intWidth
                End If
            Next

            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .ClearSelection()
        End With
    End Sub

    ''' <summary>
    ''' Fills the four combo boxes from fixed arrays. The tyre type list depends on g_strSaison:
    ''' "Sommer" gives Ganzjahr/Sommer, and any other value gives Ganzjahr/Winter. Index 0 is always
    ''' Ganzjahr, which the SelectedIndex = 0 checks elsewhere rely on.
    ''' </summary>
    Private Sub LadeCbo()
        Dim strArray1() As String = {"1", "2", "3", "4"}
        Dim strArray2() As String = {"Herr", "Frau", "Firma", "Divers"}
        Dim strArray3() As String = {"Bitte wählen!", "egal", "Nein", "Ja"}
        Dim strArray4() As String
        If g_strSaison = "Sommer" Then
            strArray4 = New String() {"Ganzjahr", "Sommer"}
        Else
            strArray4 = New String() {"Ganzjahr", "Winter"}
        End If

        ' wir binden die ComboBoxen der Reifenart aus einem Array an
        With CboReifenArt
            .Items.Clear()
            .Items.AddRange(strArray4)
            .SelectedIndex = 0
        End With
        'wir binden die ComboBoxen von CboAnzahlReifen an
        With cboAnzahlReifen
            .Items.Clear()
            .Items.AddRange(strArray1)
            .SelectedIndex = 3
        End With
        'wir binden die ComboBoxen von CboAnrede an
        With cboAnrede
            .Items.Clear()
            .Items.AddRange(strArray2)
            .SelectedIndex = 0
        End With
        'wir binden die DataComboBoxe(n)
        With cboSucheSeal
            ' Index 0 of the seal list is the placeholder "Bitte wählen!", which keeps the
            ' "mögliche Reifen anzeigen" button disabled until a real choice is made.
            .Items.Clear()
            .Items.AddRange(strArray3)
            .SelectedIndex = 0
        End With

        ' Set last, so the SelectedIndex changes above reach the change handlers while they still
        ' return early.
        m_bolAuswahlZulassen = True
    End Sub

    Private Sub optSaison_Click(sender As Object, e As EventArgs)
        ' hier filtern wir die Liste der Reifenfabrikate
        Call GetReifenSuche_DGV_Anzeigen()
    End Sub

    Private Sub optGanzjahr_Click(sender As Object, e As EventArgs)
        ' hier filtern wir die Liste der Reifenfabrikate
        Call GetReifenSuche_DGV_Anzeigen()
    End Sub
    ''' <summary>
    ''' Only digits and control keys such as Backspace get through; together with MaxLength 7 the
    ''' typed match code is at most seven digits.
    ''' </summary>
    Private Sub txtSucheMatchCode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSucheMatchCode.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            ' Wenn keine Zahl und keine Taste wie Backspace, Enter, etc…
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Refilters the dimension grid on every keystroke.
    ''' </summary>
    Private Sub txtSucheMatchCode_TextChanged(sender As Object, e As EventArgs) Handles txtSucheMatchCode.TextChanged
        ' hier filtern wir die Liste der Reifenfabrikate
        Call GetReifenSuche_DGV_Anzeigen()
    End Sub
    ''' <summary>
    ''' After the seal step, fills the profile grid with tyres matching the chosen dimension.
    ''' GetKundenReifenFürGanzjahr or GetKundenReifenFürSaison runs first, then the global result
    ''' view is copied onto eight fixed columns. Duplicates are kept because distinct is False.
    ''' DgvSucheProfil_RowEnter reads columns 0 to 2 by position as ID, Fabrikat and Profil, so this
    ''' column order must be kept.
    ''' </summary>
    Private Sub ReifenProfileDGV_FavoritenAnzeigen()

        Dim strSpalten() As String = {"ID", "Fabrikat", "Profil", "Dimension", "Netto", "F", "Seal", "Kennzeichen"}

        With Me.DgvSucheProfil
            If CboReifenArt.SelectedIndex = 0 Then
                Call GetKundenReifenFürGanzjahr()
                Dim dtGanzjahr As DataTable = g_dvErgebnisAusFilterFavoritenAus_Ganzjahr.ToTable(False, strSpalten)
                .DataSource = dtGanzjahr
            Else
                Call GetKundenReifenFürSaison()
                Dim dtSaison As DataTable = g_dvErgebnisAusFilterFavoritenAus_Saison.ToTable(False, strSpalten)
                .DataSource = dtSaison
            End If

            For i = 0 To .Columns.Count - 1
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            ' Columns keep the width measured in the auto-size pass. Only the last one then
            ' stretches to fill the grid.
            For i = 0 To .Columns.Count - 1
                Dim intWidth As Integer = .Columns(i).Width
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(i).Width = intWidth
            Next

            .Columns(.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub
    ''' <summary>
    ''' The results button stays disabled while the seal placeholder is shown.
    ''' </summary>
    Private Sub cboSucheSeal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSucheSeal.SelectedIndexChanged
        If cboSucheSeal.Text = "Bitte wählen!" Then
            cmdAngeboteAnzeigen.Enabled = False
        Else
            cmdAngeboteAnzeigen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A quantity change first clears the plus-one option, which is enabled only for odd counts.
    ''' For example, 3 enables it so offers 2 and 3 can quote 4 tyres, while 2 or 4 disable it. If
    ''' the option was checked, clearing it already runs ChkAnzahlReifenPlusEins_CheckedChanged.
    ''' With no profile rows listed there is nothing to reprice.
    ''' </summary>
    Private Sub cboAnzahlReifen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnzahlReifen.SelectedIndexChanged
        If m_bolAuswahlZulassen = False Then Return
        ChkAnzahlReifenPlusEins.Checked = False

        If Convert.ToInt16(cboAnzahlReifen.Text) Mod 2 = 0 Then
            ChkAnzahlReifenPlusEins.Enabled = False
        Else
            ChkAnzahlReifenPlusEins.Enabled = True
        End If

        If DgvSucheProfil.Rows.Count <= 0 Then Return
        Call GetKundenReifenDatenManuell()
        Call SetManuellesAngebotInForm()

    End Sub

    ''' <summary>
    ''' Rebuilds all three offers from the first three entries of the global ID array for the chosen
    ''' type. GetKundenReifenDatenManuell runs first so the search uses the current quantity, seal,
    ''' brand and profile. Missing entries leave an ID at 0. For example, an array of length 2 fills
    ''' offers 1 and 2 and leaves offer 3 at 0.
    ''' </summary>
    Private Sub ErstelleManuelleAngeboteAutomatisch()
        Call GetKundenReifenDatenManuell()
        ' hier suchen wir die passenden Reifen
        g_intReifenID_ManuellesAngebot1 = 0
        g_intReifenID_ManuellesAngebot2 = 0
        g_intReifenID_ManuellesAngebot3 = 0

        If CboReifenArt.SelectedIndex = 0 Then 'Ganzjahr
            Call GetKundenReifenFürGanzjahr()
            m_bolSaison = False
            If g_arrReifenIDGanzjahr.Length > 0 Then
                g_intReifenID_ManuellesAngebot1 = g_arrReifenIDGanzjahr(0)
            End If
            If g_arrReifenIDGanzjahr.Length > 1 Then
                g_intReifenID_ManuellesAngebot2 = g_arrReifenIDGanzjahr(1)
            End If
            If g_arrReifenIDGanzjahr.Length > 2 Then
                g_intReifenID_ManuellesAngebot3 = g_arrReifenIDGanzjahr(2)
            End If
        Else                                   'Saison
            Call GetKundenReifenFürSaison()
            m_bolSaison = True
            If g_arrReifenIDSaison.Length > 0 Then
                g_intReifenID_ManuellesAngebot1 = g_arrReifenIDSaison(0)
            End If
            If g_arrReifenIDSaison.Length > 1 Then
                g_intReifenID_ManuellesAngebot2 = g_arrReifenIDSaison(1)
            End If
            If g_arrReifenIDSaison.Length > 2 Then
                g_intReifenID_ManuellesAngebot3 = g_arrReifenIDSaison(2)
            End If
        End If

        Call SetManuellesAngebotInForm()

    End Sub

    ''' <summary>
    ''' The slot number and ID are 0 here, unlike the ändern buttons, which pass 2 or 3 and the
    ''' slot's ID. The browser then shows the fixed file Angebotsvorschau.html under the tool path.
    ''' </summary>
    Private Sub SetManuellesAngebotInForm()
        SetAngebotsVorschauHTML_Manuell(m_bolSaison, 0, 0)
        WbAngebot.Navigate(g_strPfadTool & "\Angebote\Angebotsvorschau.html")

    End Sub
    ''' <summary>
    ''' Copies the quantity into the globals and builds cls_ReifenDesKunden from the current
    ''' selection. The plus-one count is 1 only for an odd quantity with the option checked and 0
    ''' otherwise. It always returns True.
    ''' </summary>
    Private Function GetKundenReifenDatenManuell() As Boolean
        g_intAnzahlReifenDesKunden = CType(cboAnzahlReifen.Text, Integer)

        m_intAnzahlReifenDesKunden = Convert.ToInt32(cboAnzahlReifen.Text)

        If m_intAnzahlReifenDesKunden Mod 2 <> 0 Then
            If ChkAnzahlReifenPlusEins.Checked Then
                g_intAnzahlReifenPlusEins = 1
            Else
                g_intAnzahlReifenPlusEins = 0
            End If
        Else
            g_intAnzahlReifenPlusEins = 0
        End If

        g_intAnzahlReifenDesKunden = m_intAnzahlReifenDesKunden
        g_intID_Kundenreifen = 0  'hier ist nichts zu tun, das brauchen wir nur für den Vergleich zweier Reifen

        ' Until a profile row is entered, brand and profile are the "%" wildcard. The seal text,
        ' including "egal", is passed through unchanged.
        cls_ReifenDesKunden = New clsReifen(m_strMarke, m_strProfil, m_strMatchCode, m_intSpeedIndexKmh, m_intLastIndexWert, "%", cboSucheSeal.Text, g_intAnzahlReifenDesKunden)

        Return True
    End Function

    ''' <summary>
    ''' Builds a filter from the current match code, speed, load index and seal, with "%" for the
    ''' first two criteria, and passes it to the season favourites search. It then calls
    ''' GetReifenAngeboteFürSaison. Callers read g_arrReifenIDSaison and
    ''' g_dvErgebnisAusFilterFavoritenAus_Saison right after this. It always returns True.
    ''' </summary>
    Private Function GetKundenReifenFürSaison() As Boolean
        Dim strKriteriumBezug As String = "%"

        GetReifenSucheFavoritenSaison(SetReifenFilter("%", strKriteriumBezug, m_strMatchCode, m_intSpeedIndexKmh, m_intLastIndexWert, "", cboSucheSeal.Text, False, False, True))
        GetReifenAngeboteFürSaison(False)

        Return True
    End Function

    ''' <summary>
    ''' Same steps as GetKundenReifenFürSaison, for the all-season list; callers then read
    ''' g_arrReifenIDGanzjahr and g_dvErgebnisAusFilterFavoritenAus_Ganzjahr.
    ''' </summary>
    Private Function GetKundenReifenFürGanzjahr() As Boolean
        Dim strKriteriumBezug As String = "%"

        GetReifenSucheFavoritenGanzjahr(SetReifenFilter("%", strKriteriumBezug, m_strMatchCode, m_intSpeedIndexKmh, m_intLastIndexWert, "", cboSucheSeal.Text, False, False, True))
        GetReifenAngeboteFürGanzjahr(False)

        Return True
    End Function
    ' hier holen wie die ID des ausgewählten Datensatzes
    Private Sub DgvSucheProfil_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DgvSucheProfil.RowEnter
        ' Rows at index -1 are skipped, but SetSchalterAktiv still runs at the end. Brand and
        ' profile are taken before the automatic rebuild, so that rebuild already searches with
        ' this row's values.
        If e.RowIndex >= 0 Then

            With DgvSucheProfil
                m_strReifenID = .Rows(e.RowIndex).Cells(0).Value.ToString
                m_strMarke = .Rows(e.RowIndex).Cells(1).Value.ToString
                m_strProfil = .Rows(e.RowIndex).Cells(2).Value.ToString
            End With

            If optAutomatisch.Checked Then
                Call ErstelleManuelleAngeboteAutomatisch()
            End If

            ' Each row entry starts with both manual slots empty and their ändern buttons
            ' disabled. The row's ID then goes into the slot whose option is checked, which
            ' enables that slot's button.
            TxtAngebot2.Text = ""
            TxtAngebot3.Text = ""
            CmbAnzahlReifenAngebot2.Enabled = False
            CmbAnzahlReifenAngebot3.Enabled = False

            If GetAngebotsIDVorhanden() = False Then
                If OptAngebot2.Checked Then
                    TxtAngebot2.Text = m_strReifenID
                    CmbAnzahlReifenAngebot2.Enabled = True
                End If

                If OptAngebot3.Checked Then
                    TxtAngebot3.Text = m_strReifenID
                    CmbAnzahlReifenAngebot3.Enabled = True
                End If
            End If
        End If
        Call SetSchalterAktiv()
    End Sub
    ''' <summary>
    ''' Enables saving only when at least one offer is counted and the plate has at least four
    ''' characters. For example, "AB12" qualifies and "AB1" does not. The mail text is not part of
    ''' the condition; its handler only re-runs this check.
    ''' </summary>
    Private Sub SetSchalterAktiv()
        If g_bytAnzahlAngeboteProKunde > 0 And txtKennzeichen.TextLength > 3 Then    'Kennzeichen besteht i.d.R. aus min.4 Ziffern
            cmdAngebotAnzeigen.Enabled = True
        Else
            cmdAngebotAnzeigen.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the customer fields from the stored record whose ID element equals the given Datensatz
    ''' number, one GetFeldInhalt lookup per field. The XML element names differ from the controls
    ''' in places, for example "Name" and "Mailadresse".
    ''' </summary>
    Private Sub GetKundenDatenAusXML_ManuelleAngebote(strID_Angebot As String)

        cboAnrede.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Anrede")
        txtTitel.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Titel")
        txtVorname.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Vorname")
        txtNachName.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Name")
        txtPLZ.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "PLZ")
        txtOrt.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Ort")
        txtStrasse.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Straße")
        txtKennzeichen.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Kennzeichen")
        txtFirma.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Firma")
        txtMailAdresse.Text = GetFeldInhalt(m_strDateiPfadAngeboteManuelle, "ID", strID_Angebot, "Mailadresse")

    End Sub

    ''' <summary>
    ''' Finds or creates the Table1 record for the current key. An existing record only has its
    ''' customer data loaded back into the form and is flagged for GetUpdateAngebote. A new record
    ''' is built complete, with all offer data, and appended.
    ''' </summary>
    Private Sub SetXmlNeuesManuelleAngebote()

        Dim intMaxID As Integer
        ' The plate is lowercased and stripped of whitespace and hyphens, and the dimension has
        ' them replaced by "_". For example, plate "AB-C 123" becomes "abc123", dimension "225/60
        ' R17" becomes "225/60_R17", and the winter key is "Winter|225/60_R17|abc123".
        Dim strKennzeichenSauber As String = Regex.Replace(txtKennzeichen.Text.ToLowerInvariant(), "[\s\-]", ""), 'lowercase
            strReifenModellSauber As String = Regex.Replace(m_strDimension, "[\s\-]", "_")

        ' Zeroes all amounts so that any amount not recalculated below is written as 0.
        Call SetBeträgeAufNull()

        ' Combine with a single part returns that path. A missing file is created with an empty
        ' NewDataSet root so the Load below always has a document.
        If Not IO.File.Exists(System.IO.Path.Combine(New String() {m_strDateiPfadAngeboteManuelle})) Then
            Dim neuesDokument As XDocument = New XDocument(New XDeclaration("1.0", "utf-8", "yes"),
                                                New XElement("NewDataSet"))
            neuesDokument.Save(m_strDateiPfadAngeboteManuelle)
        End If

        Dim doc As XDocument = XDocument.Load(m_strDateiPfadAngeboteManuelle)


        ' Both branches build the same key. They differ only in which tyre list supplies the offer
        ' rows and amounts.
        If CboReifenArt.SelectedIndex = 0 Then 'Ganzjahr
            Call GetManuelleAngeboteFürGanzjahr()
            m_strKey = g_strSaison & "|" & strReifenModellSauber & "|" & strKennzeichenSauber
        Else                                   'Saison
            Call GetManuelleAngeboteFürSaison()
            m_strKey = g_strSaison & "|" & strReifenModellSauber & "|" & strKennzeichenSauber
        End If

        ' For an existing key its Datensatz number becomes the selected record. If the number
        ' can't be read, the flag is False, and neither a new record nor an update is written.
        If HatIrgendeinElementAttributMitWert(m_strDateiPfadAngeboteManuelle, "Table1", "Key", m_strKey) Then 'existiert schon
            Dim strDatensatz As String = GetDatensatzValue(m_strDateiPfadAngeboteManuelle, "Key", m_strKey, "Datensatz")

            If strDatensatz IsNot Nothing Then  'existiert schon

                m_intGewählterDatensatzKundenreifen = CType(strDatensatz, Integer)
                Call GetKundenDatenAusXML_ManuelleAngebote(strDatensatz)
                m_bolXmlKundenDatenAnpassen = True
            Else
                m_bolXmlKundenDatenAnpassen = False
            End If

        Else
            ' Hier muss eine neue ID her:
            intMaxID = GetMaxIdAusXML_ManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1") + 1
            ' New records take the highest existing ID plus one, so IDs 1 to 5 lead to 6.
            ' AngebotErstellen uses this number minus one as a row index into the reloaded table,
            ' so records must be numbered 1 to n in file order without gaps.
            m_intGewählterDatensatzKundenreifen = intMaxID
            ' hier haben wir das Element in der Variablen neuesDatensatz stehen ...
            Dim neuesDatensatz As XElement = New XElement("Table1",
                New XAttribute("Datensatz", intMaxID.ToString),     'immer an Position 0
                New XAttribute("Ersteller", Environment.UserName),  'immer an Position 1
                New XAttribute("Vom", DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss")),     'immer an Position 2
                New XAttribute("Angebote", g_bytAnzahlAngeboteProKunde),     'immer an Position 3
                New XAttribute("Key", m_strKey),
                New XElement("ID", intMaxID.ToString),
                New XElement("Anrede", cboAnrede.Text),
                New XElement("Titel", txtTitel.Text),
                New XElement("Vorname", txtVorname.Text),
                New XElement("Name", txtNachName.Text),
                New XElement("Firma", txtFirma.Text),
                New XElement("Mailadresse", txtMailAdresse.Text),
                New XElement("PLZ", txtPLZ.Text),
                New XElement("Ort", txtOrt.Text),
                New XElement("Straße", txtStrasse.Text),
                New XElement("Kennzeichen", txtKennzeichen.Text),
                New XElement("Marke", m_drAngebot1.Item("Fabrikat")),
                New XElement("Reifenmodell", m_drAngebot1.Item("Profil")),
                New XElement("Dimension", m_drAngebot1.Item("Dimension")),
                New XElement("Stück", cboAnzahlReifen.Text),
                New XElement("Seal", cboSucheSeal.Text),
                New XElement("Lagerort", "Kunde"),
                New XElement("Mangelbeschreibung", txtMängel.Text),
                New XElement("Größe", m_strMatchCode),
                New XElement("LdWert", m_intLastIndexWert.ToString),
                New XElement("kmh", m_intSpeedIndexKmh.ToString),
                New XElement("Angebot", Regex.Replace(txtKennzeichen.Text, "\s+", "_") & "_Reifen-Angebot_" & m_drAngebot1.Item("Saison").ToString & ".pdf"),
                New XElement("Nummer1", g_intReifenID_ManuellesAngebot1.ToString),
                New XElement("Fabrikat1", m_drAngebot1.Item("Fabrikat")),
                New XElement("Profil1", m_drAngebot1.Item("Profil")),
                New XElement("Dimension1", m_drAngebot1.Item("Dimension")),
                New XElement("Einzelpreis1", Convert.ToDouble(m_drAngebot1.Item("Netto")).ToString("F2")),
                New XElement("Anzahl1", cboAnzahlReifen.Text),
                New XElement("Gesamt1", m_dblGesamtPreisA1.ToString("F2")),
                New XElement("Montage1", m_dblMontagekostenA1.ToString("F2")),
                New XElement("Summe1", m_dblSummeA1.ToString("F2")),
                New XElement("MwSt1", m_dblMwStA1.ToString("F2")),
                New XElement("Endbetrag1", m_dblEndbetragA1.ToString("F2")),
                New XElement("Seal1", m_drAngebot1.Item("Seal")),
                New XElement("ServOff1", m_drAngebot1.Item("ServOff")),
                New XElement("Quelle1", m_drAngebot1.Item("Quelle")),
                New XElement("Link1", m_drAngebot1.Item("Link")),
                New XElement("Teilenummer1", m_drAngebot1.Item("Teilenummer")),
                New XElement("Nummer2", If(g_bytAnzahlAngeboteProKunde > 1, g_intReifenID_ManuellesAngebot2.ToString, "")),
                New XElement("Fabrikat2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Fabrikat"), "")),
                New XElement("Profil2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Profil"), "")),
                New XElement("Dimension2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Dimension"), "")),
                New XElement("Einzelpreis2", If(g_bytAnzahlAngeboteProKunde > 1, Convert.ToDouble(m_drAngebot2.Item("Netto")).ToString("F2"), "")),
                New XElement("Anzahl2", If(g_bytAnzahlAngeboteProKunde > 1, (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins).ToString(), "")),
                New XElement("Gesamt2", If(g_bytAnzahlAngeboteProKunde > 1, m_dblGesamtPreisA2.ToString("F2"), "")),
                New XElement("Montage2", If(g_bytAnzahlAngeboteProKunde > 1, m_dblMontagekostenA2.ToString("F2"), "")),
                New XElement("Summe2", If(g_bytAnzahlAngeboteProKunde > 1, m_dblSummeA2.ToString("F2"), "")),
                New XElement("MwSt2", If(g_bytAnzahlAngeboteProKunde > 1, m_dblMwStA2.ToString("F2"), "")),
                New XElement("Endbetrag2", If(g_bytAnzahlAngeboteProKunde > 1, m_dblEndbetragA2.ToString("F2"), "")),
                New XElement("Seal2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Seal"), "")),
                New XElement("ServOff2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("ServOff"), "")),
                New XElement("Quelle2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Quelle"), "")),
                New XElement("Link2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Link"), "")),
                New XElement("Teilenummer2", If(g_bytAnzahlAngeboteProKunde > 1, m_drAngebot2.Item("Teilenummer"), "")),
                New XElement("Nummer3", If(g_bytAnzahlAngeboteProKunde > 2, g_intReifenID_ManuellesAngebot3.ToString, "")),
                New XElement("Fabrikat3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Fabrikat"), "")),
                New XElement("Profil3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Profil"), "")),
                New XElement("Dimension3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Dimension"), "")),
                New XElement("Einzelpreis3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, Convert.ToDouble(m_drAngebot3.Item("Netto")).ToString("F2"), "")),
                New XElement("Anzahl3", If(g_bytAnzahlAngeboteProKunde > 2, (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins).ToString(), "")),
                New XElement("Gesamt3", If(g_bytAnzahlAngeboteProKunde > 2, m_dblGesamtPreisA3.ToString("F2"), "")),
                New XElement("Montage3", If(g_bytAnzahlAngeboteProKunde > 2, m_dblMontagekostenA2.ToString("F2"), "")),
                New XElement("Summe3", If(g_bytAnzahlAngeboteProKunde > 2, m_dblSummeA3.ToString("F2"), "")),
                New XElement("MwSt3", If(g_bytAnzahlAngeboteProKunde > 2, m_dblMwStA3.ToString("F2"), "")),
                New XElement("Endbetrag3", If(g_bytAnzahlAngeboteProKunde > 2, m_dblEndbetragA3.ToString("F2"), "")),
                New XElement("Seal3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Seal"), "")),
                New XElement("ServOff3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("ServOff"), "")),
                New XElement("Quelle3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Quelle"), "")),
                New XElement("Link3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Link"), "")),
                New XElement("Teilenummer3", If(g_bytAnzahlAngeboteProKunde > 2 AndAlso m_drAngebot3 IsNot Nothing, m_drAngebot3.Item("Teilenummer"), ""))
            )
            ' The record carries Datensatz, Ersteller (the Windows user), Vom, Angebote and Key as
            ' attributes, then the customer data and one block per offer. Blocks 2 and 3 hold
            ' empty strings when fewer offers are counted, and their quantity includes the
            ' plus-one. The PDF name replaces whitespace runs in the plate with "_". For example,
            ' "AB C 123" with season Winter gives "AB_C_123_Reifen-Angebot_Winter.pdf".
            doc.Root.Add(neuesDatensatz)

            ' The file is saved only in this branch. Existing records are changed through
            ' UpdateKnotenNachKeyManuelleAngebote, which takes the file path.
            doc.Save(m_strDateiPfadAngeboteManuelle)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the offer fields of the record for m_strKey. All nine descriptive fields of offers
    ''' 1 to 3 are first blanked and the six amount fields set to "0". The header fields are then
    ''' written, and each offer whose row has a non-empty Netto is filled in. It returns at once
    ''' while no key has been built yet, which is the case when an ändern button is used before the
    ''' first save.
    ''' </summary>
    Private Sub GetUpdateAngebote()
        If m_strKey Is Nothing Then Return

        ' Angebot and AngebotDB are parallel: each XML name prefix matches the tyre list column at
        ' the same index, for example Einzelpreis with Netto.
        Dim Angebot() As String = {"Fabrikat", "Profil", "Dimension", "Einzelpreis", "Seal", "ServOff", "Quelle", "Link", "Teilenummer"}
        Dim AngebotDB() As String = {"Fabrikat", "Profil", "Dimension", "Netto", "Seal", "ServOff", "Quelle", "Link", "Teilenummer"}
        Dim Gesamtpreis() As String = {"Anzahl", "Gesamt", "Montage", "Summe", "MwSt", "Endbetrag"}

        For k = 1 To 3
            For i = 0 To Angebot.GetLength(0) - 1
                UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, Angebot(i) & k.ToString, "", m_bolXmlKundenDatenAnpassen)
            Next

            For i = 0 To Gesamtpreis.Length - 1
                UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, Gesamtpreis(i) & k.ToString, CStr("0"), m_bolXmlKundenDatenAnpassen)
            Next
        Next

        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Marke", m_strMarke, m_bolXmlKundenDatenAnpassen)
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Reifenmodell", m_strProfil, m_bolXmlKundenDatenAnpassen)
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Dimension", m_strDimension, m_bolXmlKundenDatenAnpassen)
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Stück", cboAnzahlReifen.Text, m_bolXmlKundenDatenAnpassen)
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Seal", cboSucheSeal.Text, m_bolXmlKundenDatenAnpassen)

        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Größe", m_strMatchCode, m_bolXmlKundenDatenAnpassen)
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "LdWert", m_intLastIndexWert.ToString, m_bolXmlKundenDatenAnpassen)
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "kmh", m_intSpeedIndexKmh.ToString, m_bolXmlKundenDatenAnpassen)

        If m_drAngebot1.Item("Netto").ToString <> "" Then 'falls ein ReifenAngebot vorliegt:

            For i = 0 To Angebot.GetLength(0) - 1
                UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, Angebot(i) & "1", m_drAngebot1.Item(AngebotDB(i)).ToString, m_bolXmlKundenDatenAnpassen)
            Next

            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Nummer1", m_drAngebot1.Item("ID").ToString, m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Anzahl1", cboAnzahlReifen.Text, m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Gesamt1", m_dblGesamtPreisA1.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Montage1", m_dblMontagekostenA1.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Summe1", m_dblSummeA1.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "MwSt1", m_dblMwStA1.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Endbetrag1", m_dblEndbetragA1.ToString("F2"), m_bolXmlKundenDatenAnpassen)

        End If

        If m_drAngebot2 IsNot Nothing AndAlso m_drAngebot2.Item("Netto").ToString <> "" Then 'falls ein ReifenAngebot vorliegt:
            For i = 0 To Angebot.GetLength(0) - 1
                UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, Angebot(i) & "2", m_drAngebot2.Item(AngebotDB(i)).ToString, m_bolXmlKundenDatenAnpassen)
            Next

            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Nummer2", m_drAngebot2.Item("ID").ToString, m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Anzahl2", (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins).ToString, m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Gesamt2", m_dblGesamtPreisA2.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Montage2", m_dblMontagekostenA2.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Summe2", m_dblSummeA2.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "MwSt2", m_dblMwStA2.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Endbetrag2", m_dblEndbetragA2.ToString("F2"), m_bolXmlKundenDatenAnpassen)
        End If

        If m_drAngebot3 IsNot Nothing AndAlso m_drAngebot3.Item("Netto").ToString <> "" Then 'falls ein ReifenAngebot vorliegt:
            For i = 0 To Angebot.GetLength(0) - 1
                UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, Angebot(i) & "3", m_drAngebot3.Item(AngebotDB(i)).ToString, m_bolXmlKundenDatenAnpassen)
            Next

            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Nummer3", m_drAngebot3.Item("ID").ToString, m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Anzahl3", (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins).ToString, m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Gesamt3", m_dblGesamtPreisA3.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Montage3", m_dblMontagekostenA2.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Summe3", m_dblSummeA3.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "MwSt3", m_dblMwStA3.ToString("F2"), m_bolXmlKundenDatenAnpassen)
            UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Endbetrag3", m_dblEndbetragA3.ToString("F2"), m_bolXmlKundenDatenAnpassen)
        End If

        ' Ends by letting UpdateTimeUndKennungManuellesAngebot update the whole file once all
        ' field updates are done.
        UpdateTimeUndKennungManuellesAngebot(m_strDateiPfadAngeboteManuelle)
    End Sub

    ''' <summary>
    ''' The order matters. The record is written or found first, then updated if it already existed.
    ''' Only then is the file reloaded, so the row used for the PDF and HTML holds every write. The
    ''' output folder is Angebote, then the four-digit year, then "Manuell_" plus the two-digit
    ''' year.
    ''' </summary>
    Private Sub AngebotErstellen()
        Dim strHTMLInhalt, strDateiname As String

        ' das ist der InPfad
        m_strDateiPfadAngeboteManuelle = g_strPfadTool & g_strPfadUndDateiAngeboteManuelle

        ' hier speichern wir die Kundendaten ein die Saison usw. was in dem Set nicht abgedeckt wird
        Call SetXmlNeuesManuelleAngebote()
        If m_bolXmlKundenDatenAnpassen Then
            Call GetUpdateAngebote()
        End If

        ' Clear empties the rows but keeps the tables, so ReadXml doesn't append the file's
        ' records a second time.
        g_dsAngeboteKundenReifenManuell.Clear()


        g_dsAngeboteKundenReifenManuell.ReadXml(m_strDateiPfadAngeboteManuelle)
        ' Datensatz numbers start at 1 and rows at 0, hence the minus one.
        m_drKundenReifen_Angebot = g_dsAngeboteKundenReifenManuell.Tables(0).Rows(m_intGewählterDatensatzKundenreifen - 1)


        Dim strPfadDatei As String = g_strPfadTool & "\Angebote\" & Date.Now.ToString("yyyy") & "\Manuell_" & Date.Now.ToString("yy") & "\" & CStr(m_drKundenReifen_Angebot.Item("Angebot"))

        ' stellen das PDF-Dokument her
        Call GetPDF_Angebot(strPfadDatei, GetHTML_Angebot_For_PDF(m_drKundenReifen_Angebot, g_bytAnzahlAngeboteProKunde))


        strHTMLInhalt = SetHTML_Angebot(m_drKundenReifen_Angebot, g_bytAnzahlAngeboteProKunde)
        ' Replace changes every ".pdf" in the path, and WriteAllText replaces an existing file of
        ' the same name.
        strDateiname = strPfadDatei.Replace(".pdf", ".html")

        ' und wir speichern es pro Kunde als HTML-Datei
        File.WriteAllText(strDateiname, strHTMLInhalt)

    End Sub
    ''' <summary>
    ''' Saving writes the XML, PDF and HTML, then closes the dialog through FormSchliessen.
    ''' </summary>
    Private Sub cmdAngebotAnzeigen_Click(sender As Object, e As EventArgs) Handles cmdAngebotAnzeigen.Click
        Call AngebotErstellen()
        FormSchliessen()
    End Sub

    ''' <summary>
    ''' Loads the season rows for the counted offers and prices them. Offer 2 takes ID 2 when the
    ''' second array entry is above zero, and otherwise the row of ID 3, marking the offers as
    ''' doubled. Offer 3 is loaded only when the third entry is above zero and nothing was doubled.
    ''' For example, with three offers and entry 1 at 0, offer 2 shows the third tyre and offer 3 is
    ''' skipped. If an ID is not in the view, Find returns -1 and the row lookup throws.
    ''' </summary>
    Private Function GetManuelleAngeboteFürSaison() As Boolean
        Dim bolDoppelteAngebote As Boolean = False
        m_drAngebot3 = Nothing

        With m_dvFindeReifenDatensatzAusKomplex
            .Table = g_dsReifenListe_Saison.Tables(0)
            .Sort = "ID"
            If g_bytAnzahlAngeboteProKunde > 0 Then
                m_drAngebot1 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot1))
                GetBeträgeAngebot1(m_drAngebot1.Item("Netto"))
            End If

            If g_bytAnzahlAngeboteProKunde > 1 Then
                If g_arrReifenIDSaison(1) > 0 Then
                    m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot2))
                    GetBeträgeAngebot2(m_drAngebot2.Item("Netto"))
                Else
                    m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot3))
                    bolDoppelteAngebote = True
                    GetBeträgeAngebot2(m_drAngebot2.Item("Netto"))
                End If
            End If

            If g_bytAnzahlAngeboteProKunde > 2 Then
                If g_arrReifenIDSaison(2) > 0 And bolDoppelteAngebote = False Then  'kann nur groesser 0 sein, wenn Anbebot2 groesser 0 war 
                    m_drAngebot3 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot3))
                    GetBeträgeAngebot3(m_drAngebot3.Item("Netto"))
                End If
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Same selection rules as GetManuelleAngeboteFürSaison, applied to the all-season list and its
    ''' ID array.
    ''' </summary>
    Private Function GetManuelleAngeboteFürGanzjahr() As Boolean
        Dim bolDoppelteAngebote As Boolean = False
        m_drAngebot3 = Nothing

        With m_dvFindeReifenDatensatzAusGanzjahr
            .Table = g_dsReifenListe_Ganzjahr.Tables(0)
            .Sort = "ID"

            If g_bytAnzahlAngeboteProKunde > 0 Then
                m_drAngebot1 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot1))
                GetBeträgeAngebot1(m_drAngebot1.Item("Netto"))
            End If

            If g_bytAnzahlAngeboteProKunde > 1 Then
                If g_arrReifenIDGanzjahr(1) > 0 Then
                    m_drAngebot2 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot2))
                    GetBeträgeAngebot2(m_drAngebot2.Item("Netto"))
                Else
                    m_drAngebot2 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot3))
                    bolDoppelteAngebote = True
                    GetBeträgeAngebot2(m_drAngebot2.Item("Netto"))
                End If
            End If

            If g_bytAnzahlAngeboteProKunde > 2 Then
                If g_arrReifenIDGanzjahr(2) > 0 And bolDoppelteAngebote = False Then  'kann nur groesser 0 sein, wenn Anbebot2 groesser 0 war 
                    m_drAngebot3 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot3))
                    GetBeträgeAngebot3(m_drAngebot3.Item("Netto"))
                End If
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' The Netto object is converted to Double when passed, so a DBNull price throws. The fitting
    ''' cost depends on the quantity 1 to 4; any other count leaves the previous Montage and Summe
    ''' values. For example, 89.90 × 4 gives Gesamt 359.60 and Summe 359.60 plus the four-tyre cost.
    ''' With a Summe of 400.00 and a rate of 0.19, MwSt is 76.00 and Endbetrag 476.00.
    ''' </summary>
    Private Sub GetBeträgeAngebot1(dblEinzelbetrag As Double)

        m_dblGesamtPreisA1 = Math.Round((dblEinzelbetrag * Convert.ToInt16(cboAnzahlReifen.Text)), 2, MidpointRounding.AwayFromZero)

        Select Case Convert.ToInt16(cboAnzahlReifen.Text)
            Case 1
                m_dblMontagekostenA1 = g_dblMontageKostenNettoEinenReifen
                m_dblSummeA1 = (dblEinzelbetrag * Convert.ToInt16(cboAnzahlReifen.Text)) + g_dblMontageKostenNettoEinenReifen
            Case 2
                m_dblMontagekostenA1 = g_dblMontageKostenNettoZweiReifen
                m_dblSummeA1 = (dblEinzelbetrag * Convert.ToInt16(cboAnzahlReifen.Text)) + g_dblMontageKostenNettoZweiReifen
            Case 3
                m_dblMontagekostenA1 = g_dblMontageKostenNettoDreiReifen
                m_dblSummeA1 = (dblEinzelbetrag * Convert.ToInt16(cboAnzahlReifen.Text)) + g_dblMontageKostenNettoDreiReifen
            Case 4
                m_dblMontagekostenA1 = g_dblMontageKostenNettoVierReifen
                m_dblSummeA1 = (dblEinzelbetrag * Convert.ToInt16(cboAnzahlReifen.Text)) + g_dblMontageKostenNettoVierReifen
        End Select
        m_dblMontagekostenA1 = Math.Round(m_dblMontagekostenA1, 2, MidpointRounding.AwayFromZero)
        m_dblSummeA1 = Math.Round(m_dblSummeA1, 2, MidpointRounding.AwayFromZero)
        m_dblMwStA1 = Math.Round((m_dblSummeA1 * g_dblMwStSatz), 2, MidpointRounding.AwayFromZero)
        m_dblEndbetragA1 = m_dblSummeA1 + m_dblMwStA1

    End Sub
    ''' <summary>
    ''' Uses the customer's count plus the optional extra tyre, and picks the fitting cost by that
    ''' total. For example, 3 tyres with the option checked are priced as 4, including the four-tyre
    ''' fitting cost. Endbetrag is rounded once more after the addition.
    ''' </summary>
    Private Sub GetBeträgeAngebot2(dblEinzelbetrag As Double)

        m_dblGesamtPreisA2 = Math.Round((dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)), 2, MidpointRounding.AwayFromZero)

        Select Case CInt(m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)
            Case 1
                m_dblMontagekostenA2 = g_dblMontageKostenNettoEinenReifen
                m_dblSummeA2 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoEinenReifen
            Case 2
                m_dblMontagekostenA2 = g_dblMontageKostenNettoZweiReifen
                m_dblSummeA2 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoZweiReifen
            Case 3
                m_dblMontagekostenA2 = g_dblMontageKostenNettoDreiReifen
                m_dblSummeA2 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoDreiReifen
            Case 4
                m_dblMontagekostenA2 = g_dblMontageKostenNettoVierReifen
                m_dblSummeA2 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoVierReifen
        End Select
        m_dblMontagekostenA2 = Math.Round(m_dblMontagekostenA2, 2, MidpointRounding.AwayFromZero)
        m_dblSummeA2 = Math.Round(m_dblSummeA2, 2, MidpointRounding.AwayFromZero)

        m_dblMwStA2 = Math.Round((m_dblSummeA2 * g_dblMwStSatz), 2, MidpointRounding.AwayFromZero)
        m_dblEndbetragA2 = m_dblSummeA2 + m_dblMwStA2
        m_dblEndbetragA2 = Math.Round(m_dblEndbetragA2, 2, MidpointRounding.AwayFromZero)
    End Sub

    ''' <summary>
    ''' Same quantity rule as offer 2, with the fitting cost added straight into Summe rather than
    ''' kept in a separate field. For example, a unit price of 100.00 for 3+1 tyres gives Gesamt
    ''' 400.00 and Summe 400.00 plus the four-tyre cost.
    ''' </summary>
    Private Sub GetBeträgeAngebot3(dblEinzelbetrag As Double)

        m_dblGesamtPreisA3 = Math.Round((dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)), 2, MidpointRounding.AwayFromZero)

        Select Case CInt(m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)
            Case 1
                m_dblSummeA3 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoEinenReifen
            Case 2
                m_dblSummeA3 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoZweiReifen
            Case 3
                m_dblSummeA3 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoDreiReifen
            Case 4
                m_dblSummeA3 = (dblEinzelbetrag * (m_intAnzahlReifenDesKunden + g_intAnzahlReifenPlusEins)) + g_dblMontageKostenNettoVierReifen
        End Select
        m_dblSummeA3 = Math.Round(m_dblSummeA3, 2, MidpointRounding.AwayFromZero)

        m_dblMwStA3 = Math.Round((m_dblSummeA3 * g_dblMwStSatz), 2, MidpointRounding.AwayFromZero)

        m_dblEndbetragA3 = m_dblSummeA3 + m_dblMwStA3
        m_dblEndbetragA3 = Math.Round(m_dblEndbetragA3, 2, MidpointRounding.AwayFromZero)

    End Sub
    ''' <summary>
    ''' Called at the start of every save so amounts from an earlier selection can't reach the new
    ''' record.
    ''' </summary>
    Private Sub SetBeträgeAufNull()
        m_dblMontagekostenA1 = 0
        m_dblMontagekostenA2 = 0
        m_dblGesamtPreisA1 = 0
        m_dblGesamtPreisA2 = 0
        m_dblGesamtPreisA3 = 0

        m_dblSummeA1 = 0
        m_dblSummeA2 = 0
        m_dblSummeA3 = 0

        m_dblMwStA1 = 0
        m_dblMwStA2 = 0
        m_dblMwStA3 = 0

        m_dblEndbetragA1 = 0
        m_dblEndbetragA2 = 0
        m_dblEndbetragA3 = 0

    End Sub

    ''' <summary>
    ''' Plate edits re-check whether saving is allowed.
    ''' </summary>
    Private Sub txtKennzeichen_TextChanged(sender As Object, e As EventArgs) Handles txtKennzeichen.TextChanged
        Call SetSchalterAktiv()
    End Sub
    Private Sub txtMailAdresse_TextChanged(sender As Object, e As EventArgs) Handles txtMailAdresse.TextChanged
        Call SetSchalterAktiv()
    End Sub


    ''' <summary>
    ''' Any tyre type change resets the later steps, even while loading. Afterwards g_strSaison
    ''' holds the combo text ("Ganzjahr", "Sommer" or "Winter"), which then starts the record key.
    ''' Selecting the match code box raises its GotFocus handler, which resets the fields again
    ''' before the list is refiltered.
    ''' </summary>
    Private Sub CboReifenArt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboReifenArt.SelectedIndexChanged
        Call FelderZurücksetzen()
        g_strSaison = CboReifenArt.Text
        If m_bolAuswahlZulassen = False Then Return

        txtSucheMatchCode.Select()
        Call GetReifenSuche_DGV_Anzeigen()

    End Sub
    ''' <summary>
    ''' Datensatz number of the record being saved, set in SetXmlNeuesManuelleAngebote.
    ''' AngebotErstellen uses it to pick the reloaded row.
    ''' </summary>
    Dim m_intGewählterDatensatzKundenreifen As Integer

    ''' <summary>
    ''' Each customer field is written back when it loses focus, to the record found by m_strKey and
    ''' under the current update flag. These writes use the key and path from the last save step;
    ''' before that both are still Nothing.
    ''' </summary>
    Private Sub cboAnrede_LostFocus(sender As Object, e As EventArgs) Handles cboAnrede.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Anrede", cboAnrede.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    Private Sub txtTitel_LostFocus(sender As Object, e As EventArgs) Handles txtTitel.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Titel", txtTitel.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    Private Sub txtVorname_LostFocus(sender As Object, e As EventArgs) Handles txtVorname.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Vorname", txtVorname.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    ''' <summary>
    ''' The last name is stored in the element "Name".
    ''' </summary>
    Private Sub txtNachName_LostFocus(sender As Object, e As EventArgs) Handles txtNachName.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Name", txtNachName.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    Private Sub txtPLZ_LostFocus(sender As Object, e As EventArgs) Handles txtPLZ.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "PLZ", txtPLZ.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    Private Sub txtOrt_LostFocus(sender As Object, e As EventArgs) Handles txtOrt.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Ort", txtOrt.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    ''' <summary>
    ''' The street is stored in the element "Straße".
    ''' </summary>
    Private Sub txtStrasse_LostFocus(sender As Object, e As EventArgs) Handles txtStrasse.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Straße", txtStrasse.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    Private Sub txtFirma_LostFocus(sender As Object, e As EventArgs) Handles txtFirma.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Firma", txtFirma.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    ''' <summary>
    ''' The mail address is stored in the element "Mailadresse".
    ''' </summary>
    Private Sub txtMailAdresse_LostFocus(sender As Object, e As EventArgs) Handles txtMailAdresse.LostFocus
        ' hier speichern wieder die Kundendaten aktuell ein
        UpdateKnotenNachKeyManuelleAngebote(m_strDateiPfadAngeboteManuelle, "Table1", m_strKey, "Mailadresse", txtMailAdresse.Text, m_bolXmlKundenDatenAnpassen)
    End Sub
    ''' <summary>
    ''' True when the entered row's ID already sits in the second or third slot; Or evaluates both
    ''' comparisons.
    ''' </summary>
    Private Function GetAngebotsIDVorhanden() As Boolean
        Dim bolIDvorhanden As Boolean = False
        If TxtAngebot2.Text = m_strReifenID Or TxtAngebot3.Text = m_strReifenID Then
            bolIDvorhanden = True
        End If

        Return bolIDvorhanden


    End Function
    ''' <summary>
    ''' Making row 0 current raises RowEnter when that changes the current row, and with automatic
    ''' mode checked this rebuilds all offers. An empty grid is left alone, and any error is shown
    ''' in a message box.
    ''' </summary>
    Private Sub optAutomatisch_Click(sender As Object, e As EventArgs) Handles optAutomatisch.Click
#Disable Warning BC42016 ' Implizite Konvertierung von  "Integer?" in "Integer".
        Try
            Dim intRow As Integer = 0
            With DgvSucheProfil
                If intRow >= 0 AndAlso intRow < .Rows.Count Then
                    .CurrentCell = .Rows(intRow).Cells(0)  ' Focus auf Zelle setzen
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Fehler: " & ex.Message)
        End Try
#Enable Warning BC42016 ' Implizite Konvertierung von  "Integer?" in "Integer".

    End Sub
    ''' <summary>
    ''' Reloads and reprices the offers whose slot text box holds an ID, using the list chosen by
    ''' m_bolSaison. The slot text is converted with CType, so non-numeric text throws. The global
    ''' ID for that slot is overwritten with the typed value.
    ''' </summary>
    Private Sub GetNeuerDatensatzAusReifenListe()
        ' hier suchen wir die passenden Reifen
        If m_bolSaison Then
            With m_dvFindeReifenDatensatzAusKomplex
                .Table = g_dsReifenListe_Saison.Tables(0)
                .Sort = "ID"
                If TxtAngebot2.Text <> "" Then
                    g_intReifenID_ManuellesAngebot2 = CType(TxtAngebot2.Text, Integer)
                    m_drAngebot2 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot2))
                    GetBeträgeAngebot2(m_drAngebot2.Item("Netto"))
                End If

                If TxtAngebot3.Text <> "" Then
                    g_intReifenID_ManuellesAngebot3 = CType(TxtAngebot3.Text, Integer)
                    m_drAngebot3 = g_dsReifenListe_Saison.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot3))
                    GetBeträgeAngebot3(m_drAngebot3.Item("Netto"))
                End If
            End With
        Else
            With m_dvFindeReifenDatensatzAusGanzjahr
                .Table = g_dsReifenListe_Ganzjahr.Tables(0)
                .Sort = "ID"

                If TxtAngebot2.Text <> "" Then
                    g_intReifenID_ManuellesAngebot2 = CType(TxtAngebot2.Text, Integer)
                    m_drAngebot2 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot2))
                    GetBeträgeAngebot2(m_drAngebot2.Item("Netto"))
                End If

                If TxtAngebot3.Text <> "" Then
                    g_intReifenID_ManuellesAngebot3 = CType(TxtAngebot3.Text, Integer)
                    m_drAngebot3 = g_dsReifenListe_Ganzjahr.Tables(0).Rows(.Find(g_intReifenID_ManuellesAngebot3))
                    GetBeträgeAngebot3(m_drAngebot3.Item("Netto"))
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Takes the ID in slot 2 as offer 2: reprices it, rewrites the preview for slot 2 and, if a
    ''' record key exists, updates the stored offers. The button is enabled only after RowEnter has
    ''' put an ID into the slot.
    ''' </summary>
    Private Sub CmbAnzahlReifenAngebot2_Click(sender As Object, e As EventArgs) Handles CmbAnzahlReifenAngebot2.Click
        Call GetNeuerDatensatzAusReifenListe()
        SetAngebotsVorschauHTML_Manuell(m_bolSaison, 2, CType(TxtAngebot2.Text, Integer))
        WbAngebot.Navigate(g_strPfadTool & "\Angebote\Angebotsvorschau.html")
        Call GetUpdateAngebote()

    End Sub
    ''' <summary>
    ''' Same steps as the slot 2 button, for the ID in slot 3.
    ''' </summary>
    Private Sub CmbAnzahlReifenAngebot3_Click(sender As Object, e As EventArgs) Handles CmbAnzahlReifenAngebot3.Click
        Call GetNeuerDatensatzAusReifenListe()
        SetAngebotsVorschauHTML_Manuell(m_bolSaison, 3, CType(TxtAngebot3.Text, Integer))
        WbAngebot.Navigate(g_strPfadTool & "\Angebote\Angebotsvorschau.html")
        Call GetUpdateAngebote()

    End Sub

#Disable Warning BC42105 'Rückgabewert der Funktion kann nicht konvertiert werden.
    ''' <summary>
    ''' Has no m_bolAuswahlZulassen guard, so it also runs when a quantity change clears the box,
    ''' rebuilding cls_ReifenDesKunden and the preview.
    ''' </summary>
    Private Sub ChkAnzahlReifenPlusEins_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAnzahlReifenPlusEins.CheckedChanged
        Call GetKundenReifenDatenManuell()
        Call SetManuellesAngebotInForm()
    End Sub

    ''' <summary>
    ''' Fills the profile grid for the chosen dimension and seal. Binding it usually makes the first
    ''' row current, which goes through RowEnter.
    ''' </summary>
    Private Sub cmdErgebnisseAnzeigen_Click(sender As Object, e As EventArgs) Handles cmdAngeboteAnzeigen.Click
        Call ReifenProfileDGV_FavoritenAnzeigen()
    End Sub

    ''' <summary>
    ''' Choosing slot 3 clears slot 2 and disables its button, so only one manual slot holds an ID
    ''' at a time.
    ''' </summary>
    Private Sub OptAngebot3_CheckedChanged(sender As Object, e As EventArgs) Handles OptAngebot3.CheckedChanged
        TxtAngebot2.Text = ""
        CmbAnzahlReifenAngebot2.Enabled = False
    End Sub

    ''' <summary>
    ''' The mirror case: choosing slot 2 clears slot 3.
    ''' </summary>
    Private Sub OptAngebot2_CheckedChanged(sender As Object, e As EventArgs) Handles OptAngebot2.CheckedChanged
        TxtAngebot3.Text = ""
        CmbAnzahlReifenAngebot3.Enabled = False
    End Sub

    Private Sub optAutomatisch_CheckedChanged(sender As Object, e As EventArgs) Handles optAutomatisch.CheckedChanged
    End Sub

    ''' <summary>
    ''' Opens the customer master window. The button is visible only when the customer master CSV
    ''' exists.
    ''' </summary>
    Private Sub cmdKundeWählen_Click(sender As Object, e As EventArgs) Handles cmdKundeSuchen.Click
        frmKundenStamm.Show()
    End Sub
    ''' <summary>
    ''' Going back to the match code box discards the seal, quantity, offers and preview.
    ''' </summary>
    Private Sub txtSucheMatchCode_GotFocus(sender As Object, e As EventArgs) Handles txtSucheMatchCode.GotFocus
        Call FelderZurücksetzen()
    End Sub
#Enable Warning BC42105 'Rückgabewert der Funktion kann nicht konvertiert werden.
End Class
