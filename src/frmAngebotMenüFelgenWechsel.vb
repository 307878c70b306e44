''' <summary>
''' Lets staff choose a new tyre dimension for one customer vehicle and rebuild that customer's
''' all-season offers from it. The caller's Show supplies the plate text, the button caption and the
''' customer number. Shown then builds a sorted view over g_dsGanzjahresreifen_ManuellesAngebot and
''' disables frmAngebote until this form closes. Typing in the matchcode box filters the grid by
''' prefix, and clicking a row stores its four values and enables the button. Confirming writes
''' those values into the customer's row, deletes offers 1 to 3, builds new offers from
''' g_arrReifenIDGanzjahr, then saves and refilters through frmAngebote.
''' </summary>
Public Class frmAngebotMenüFelgenWechsel
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' These four values are filled only by a row click, and the button starts disabled, so they
    ''' are set before the click handler writes them.
    ''' </summary>
    Private m_strMatchCode As String
    Private m_strLastIndex As String
    Private m_strSpeedIndexKmh As String
    Private m_strNeueReifengröße As String
    Private m_intKunden_ID As Integer

    'Sortieren nach MatchCode
    Private m_dvGanzjahresreifen_ManuellesAngebot As New DataView()

    Public Overloads Sub Show(ByVal strKennzeichen As String, ByVal strSchalterBeschriftung As String, ByVal intKunden_ID As Integer)
        MyBase.Show()
        gbKunde.Text = "Für das Fahrzeug mit dem amtlichen Kennzeichen: " & strKennzeichen
        cmdAngebotErstellen.Text = strSchalterBeschriftung
        ' The number minus one is used as the row index into g_dsAngeboteKundenReifenFürGanzjahr,
        ' so customer 5 maps to row 4.
        m_intKunden_ID = intKunden_ID - 1
        txtSucheMatchCode.Focus()

    End Sub

    Private Sub frmFelgenWechsel_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        frmAngebote.Enabled = True
    End Sub

    Private Sub frmFelgenWechsel_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The view is rebuilt from table 0 each time the form is shown, so it reflects the shared
        ' data set at that moment.
        m_dvGanzjahresreifen_ManuellesAngebot = New DataView(g_dsGanzjahresreifen_ManuellesAngebot.Tables(0))
        m_dvGanzjahresreifen_ManuellesAngebot.Sort = "MatchCode, LdWert, kmh"

        Call GetReifenSucheAnzeigen()
        frmAngebote.Enabled = False

    End Sub

    Private Sub GetReifenSucheAnzeigen()
        'Sortieren nach MatchCode
        Dim strSuche As String

        ' An empty box matches every non-null MatchCode. Otherwise it is a prefix match, so
        ' "22560" finds "2256017", and a quote is doubled so it cannot break the filter
        ' expression.
        If txtSucheMatchCode.Text = "" Then
            strSuche = "MatchCode LIKE '%'"
        Else
            strSuche = "MatchCode LIKE '" & txtSucheMatchCode.Text.Replace("'", "''") & "%'"
        End If

        m_dvGanzjahresreifen_ManuellesAngebot.RowFilter = strSuche


        With dgvGanzjahresReifen
            ' ToTable copies the filtered, sorted rows, so grid row indexes refer to this copy.
            .DataSource = m_dvGanzjahresreifen_ManuellesAngebot.ToTable

            Dim c1 As Integer
            For c1 = 0 To .Columns.Count - 1
                .Columns(c1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            Dim c12 As Integer
            ' Only column 0 stays visible. The others stay readable for the row click.
            For c12 = 0 To .Columns.Count - 1
                If c12 > 0 Then
                    .Columns(c12).Visible = False
                Else
                    Dim w As Integer = .Columns(c12).Width
                    .Columns(c12).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Columns(c12).Width = w
                End If
            Next
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub
    Private Sub dgvGanzjahresReifen_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvGanzjahresReifen.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        End If

        ' Even rows and selected rows keep the default look. Odd rows get an AliceBlue background,
        ' and everything but the background is painted over it, so Handled stops the default
        ' drawing.
        If e.RowIndex Mod 2 = 0 Then
            Return
        End If

        If e.State.HasFlag(DataGridViewElementStates.Selected) Then
            Return
        End If

        Dim parts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background

        e.Graphics.FillRectangle(Brushes.AliceBlue, e.CellBounds)
        e.Paint(e.CellBounds, parts)
        e.Handled = True
    End Sub

    Private Sub SetWerteInMailingGanzjahr()
        ' The quantity is always 4.
        g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKunden_ID).Item("Stück") = 4
        g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKunden_ID).Item("Größe") = m_strMatchCode
        g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKunden_ID).Item("LdWert") = m_strLastIndex
        g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKunden_ID).Item("kmh") = m_strSpeedIndexKmh
        g_dsAngeboteKundenReifenFürGanzjahr.Tables(0).Rows(m_intKunden_ID).Item("Dimension") = m_strNeueReifengröße
    End Sub

    Private Sub cmdAngebotErstellen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAngebotErstellen.Click
        Dim VtgVorhanden As DialogResult

        VtgVorhanden = MessageBox.Show("Haben Sie das richtige Fahrzeug und den richtigen Reifen gewählt?", "Auswahl korrekt?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Select Case VtgVorhanden

            Case DialogResult.Yes

                '#######################################################################################
                '### Angebote vorher Löschen
                Dim iBolIndex As Integer
                ' The three existing offers are removed first, so only the newly built ones
                ' remain.
                For iBolIndex = 1 To 3
                    frmAngebote.AngebotLöschen(iBolIndex)
                Next


                ' Offer rows are numbered from 1, and the counter advances only on success, so
                ' failed tyres leave no gaps.
                Dim iRowAngebot As Integer = 1
                SetWerteInMailingGanzjahr()
                If GetKundenReifenFürGanzjahr(m_intKunden_ID) = True Then
                    ' If the first ID is not positive, no offer is built. Later non-positive IDs
                    ' are skipped one by one.
                    If g_arrReifenIDGanzjahr(0) > 0 Then
                        For Each iReifenID As Integer In g_arrReifenIDGanzjahr
                            If iReifenID > 0 Then
                                If GetAngebotAusReifenDatenFürGanzjahr(m_intKunden_ID, iReifenID, iRowAngebot) = True Then
                                    iRowAngebot += 1
                                End If
                            End If
                        Next
                    End If

                End If

                frmAngebote.ÄnderungenSpeichern()
                frmAngebote.GetFilterAngebote()

            Case DialogResult.No
                ' Nichts mehr tun

                MessageBox.Show("Die Angebote werden nicht erstellt.", "Abbruch", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select

        ' The form closes on both answers, and FormClosed re-enables frmAngebote.
        Me.Close()


    End Sub


    Private Sub txtSucheMatchCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSucheMatchCode.TextChanged
        Call GetReifenSucheAnzeigen()

    End Sub


    Private Sub dgvGanzjahresReifen_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvGanzjahresReifen.CellContentClick
        If e.RowIndex >= 0 Then
            ' The cell order must match the source table: 0 is the dimension, 1 the matchcode, 2
            ' the load index and 3 the speed.
            m_strNeueReifengröße = CType(dgvGanzjahresReifen.Rows(e.RowIndex).Cells(0).Value, String)
            m_strMatchCode = CType(dgvGanzjahresReifen.Rows(e.RowIndex).Cells(1).Value, String)
            m_strLastIndex = CType(dgvGanzjahresReifen.Rows(e.RowIndex).Cells(2).Value, String)
            m_strSpeedIndexKmh = CType(dgvGanzjahresReifen.Rows(e.RowIndex).Cells(3).Value, String)

            cmdAngebotErstellen.Enabled = True
            lblNeueReifengröße.Text = "Neue Reifengröße: " & m_strNeueReifengröße
            lblNeueReifengröße.ForeColor = Color.ForestGreen
            cmdAngebotErstellen.BackColor = Color.LightGreen
        End If
    End Sub
End Class
