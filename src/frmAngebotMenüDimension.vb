'-------------------------------------------------------
' FORMULAR: FRMANGEBOTMENÜDIMENSION
'-------------------------------------------------------


Imports System.Data.OleDb

''' <summary>
''' Modal-like dialog that locks the offers form while open, lets staff narrow the size list by a
''' numeric prefix, stores the clicked row's four values, and on confirmation rewrites the
''' customer's tyre row and regenerates the offers from it.
''' </summary>
Public Class frmAngebotMenüDimension

    '-----------------------------------
    ' MODULVARIABLEN
    '-----------------------------------
    Dim m_intKunden_ID As Integer
    Dim m_bolGanzjahr As Boolean
    Dim m_strDimension As String
    Dim m_strMatchCode As String
    Dim m_strSpeedIndexKmh As String
    Dim m_strLastIndexWert As String
    Dim m_dv As New DataView


    '-----------------------------------
    ' FORM
    '-----------------------------------
    Public Overloads Sub Show(ByVal strDimension As String, ByVal intKunden_ID As Integer, ByVal bolGanzjahr As Boolean)
        MyBase.Show()
        ' The offers form stays disabled until FormClosed re-enables it, so it cannot be edited
        ' while the customer row is being replaced.
        frmAngebote.Enabled = False
        m_bolGanzjahr = bolGanzjahr
        m_strDimension = strDimension
        ' The caller passes a one-based customer number, while the DataTable rows below are
        ' indexed from zero, so customer 3 becomes row 2.
        m_intKunden_ID = intKunden_ID - 1
        Me.Text = "Dimension ''" & m_strDimension & "'' ändern"

        ' All-season and seasonal tyres come from separate datasets; the same flag later decides
        ' which customer dataset and which rebuild routines are used.
        If bolGanzjahr Then
            m_dv = New DataView(g_dsGanzjahresreifen_ManuellesAngebot.Tables(0))
        Else
            m_dv = New DataView(g_dsSaison_ManuellesAngebot.Tables(0))
        End If
        ' Sorting here carries into ToTable, so the grid always lists sizes in Dimension order.
        m_dv.Sort = "Dimension"

        ' Assigning the text raises TextChanged, which fills the grid. Only the first seven
        ' characters are kept, matching the filter format shown in the group box, such as 2256017.
        txtSucheMatchCode.Text = Strings.Left(ExtractZiffernAusString(m_strDimension), 7)

    End Sub

    Private Sub frmAngebotMenüDimension_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmAngebote.Enabled = True
    End Sub

    '-----------------------------------
    ' SUCHFELD FÜR MATCHCODE
    '-----------------------------------

    Private Sub txtSucheMatchCode_TextChanged(sender As Object, e As EventArgs) Handles txtSucheMatchCode.TextChanged
        GetReifenSucheAnzeigen()
    End Sub

    Private Sub GetReifenSucheAnzeigen()
        Dim strFilter As String 'Bedingung für den gesetzten Filter

        ' With an empty box every row matches, so the full list is shown.
        If (txtSucheMatchCode.Text = "") Then 'Wenn Suchfeld leer ist, wird ein universeller Filter eingesetzt
            strFilter = "MatchCode LIKE '%'"
        Else '.. ansonsten Filterkriterium setzen
            ' Apostrophes are doubled so the text cannot end the filter string early; the trailing
            ' % makes this a prefix match, so 22560 matches 2256017 and 2256018.
            strFilter = "MatchCode LIKE '" & txtSucheMatchCode.Text.Replace("'", "''") & "%'"
        End If

        'Filter setzen
        m_dv.RowFilter = strFilter

        'Angebot-Datenquelle an DataGridView binden --> Grid-Befüllung
        With dgvReifenModelle
            'DataGridView mit Dataview befüllen
            .DataSource = m_dv.ToTable

            'Größe anpassen
            For i As Integer = 0 To .Columns.Count - 1
                ' Every column is first sized to its content so the first column's natural width
                ' can be read below.
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            'Alles außer der ersten Spalte verstecken
            For i As Integer = 0 To .Columns.Count - 1
                If i > 0 Then
                    ' Columns 1 to 3 stay bound but hidden; the cell-click handler reads the match
                    ' code, load index and speed index from them by position, so the source column
                    ' order must not change.
                    .Columns(i).Visible = False
                Else
                    ' The measured width is copied back after switching off auto-size, then the
                    ' final Fill lets the column take up the rest of the grid.
                    Dim intWidth As Integer = .Columns(i).Width
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Columns(i).Width = intWidth
                End If
            Next

            'Erste Spalte ausfüllen
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub

    Private Sub dgvGanzjahresReifen_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvReifenModelle.CellPainting
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Only odd rows (1, 3, 5, …) get the light blue band; selected cells keep the default
            ' selection colour.
            If (e.RowIndex And 1) = 1 Then 'nur jede zweite Zeile einfärben
                If (e.State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected Then
                    'do nothing
                Else
                    ' Hintergrund ohne die Markierung zeichnen
                    ' (Siehe http://msdn.microsoft.com/en-us/library/17z0a584%28VS.80%29.aspx)
                    Dim p As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background
                    ' Hintergrund hellblau zeichnen
                    e.Graphics.FillRectangle(Brushes.AliceBlue, e.CellBounds)
                    ' Rest zeichnen
                    e.Paint(e.CellBounds, p)
                    ' Marking the event handled stops the grid from painting its own background
                    ' over the blue fill.
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdDimensionÄndern_Click(sender As Object, e As EventArgs) Handles cmdDimensionÄndern.Click
        Dim DialogResult As DialogResult = MessageBox.Show("Sind Sie sicher, dass Sie die Dimension änder wollen?", "Sicherheitsabfrage", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = Windows.Forms.DialogResult.Yes Then
            Dim intAnzahl As Integer

            'Bestehendes Angebot löschen
            For intSeite As Integer = 1 To 3
                ' Offers on pages 1 to 3 are deleted before any rebuild, so old offers for the
                ' previous size do not remain next to the new ones.
                frmAngebote.AngebotLöschen(intSeite)
            Next

            ' The counter numbers the new offers and only advances when an offer was created, so
            ' IDs that yield nothing leave no gaps, for example IDs 12, 0, 15 give offers 1 and 2.
            intAnzahl = 1
            If m_bolGanzjahr = True Then
                With g_dsAngeboteKundenReifenFürGanzjahr
                    ' The selected values go into the customer's row first, because the lookup
                    ' that follows reads that row to find matching tyres.
                    .Tables(0).Rows(m_intKunden_ID)("Größe") = m_strMatchCode
                    .Tables(0).Rows(m_intKunden_ID)("LdWert") = m_strLastIndexWert
                    .Tables(0).Rows(m_intKunden_ID)("kmh") = m_strSpeedIndexKmh
                    .Tables(0).Rows(m_intKunden_ID)("Dimension") = m_strDimension
                End With

                If GetKundenReifenFürGanzjahr(m_intKunden_ID) = True Then
                    'Nur wenn mindestens ein Reifen im Verzeichnis gefunden wurde
                    If g_arrReifenIDGanzjahr(0) > 0 Then
                        For Each intReifenID As Integer In g_arrReifenIDGanzjahr
                            If intReifenID > 0 Then
                                If GetAngebotAusReifenDatenFürGanzjahr(m_intKunden_ID, intReifenID, intAnzahl) = True Then
                                    intAnzahl += 1
                                End If
                            End If
                        Next
                    End If
                End If

            Else
                With g_dsAngeboteKundenReifenFürSaison
                    .Tables(0).Rows(m_intKunden_ID)("Größe") = m_strMatchCode
                    .Tables(0).Rows(m_intKunden_ID)("LdWert") = m_strLastIndexWert
                    .Tables(0).Rows(m_intKunden_ID)("kmh") = m_strSpeedIndexKmh
                    .Tables(0).Rows(m_intKunden_ID)("Dimension") = m_strDimension
                End With

                If GetKundenReifenFürSaison(m_intKunden_ID) = True Then
                    If g_arrReifenIDSaison(0) > 0 Then
                        For Each intReifenID In g_arrReifenIDSaison
                            If intReifenID > 0 Then
                                If GetAngebotAusReifenDatenFürSaison(m_intKunden_ID, intReifenID, intAnzahl) = True Then
                                    intAnzahl += 1
                                End If
                            End If
                        Next
                    End If
                End If
            End If

            ' Saving happens only after both deletion and rebuild, and the offers list is then
            ' filtered again to show the result.
            frmAngebote.ÄnderungenSpeichern()
            frmAngebote.GetFilterAngebote()
        Else

        End If
        ' The dialog closes whether or not the change was confirmed.
        Me.Close()
    End Sub

    Private Sub txtNeueDimension_TextChanged(sender As Object, e As EventArgs)
        Dim strFilter As String 'Bedingung für den gesetzten Filter
        strFilter = "Dimension LIKE '%'"
        ' The filter is a prefix match on the stored dimension.
        strFilter = "Dimension LIKE '" & m_strDimension & "%'"


        'Filter setzen

        'Filterung beim Ersetzen der Kundendaten
        m_dv.RowFilter = strFilter 'Filterung für die normale Suche
    End Sub

    Private Sub dgvReifenModelle_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvReifenModelle.CellContentClick
        If e.RowIndex >= 0 Then
            With dgvReifenModelle
                ' Grid cells are assigned straight to the string fields; cells 1 to 3 are the
                ' hidden columns described above.
                m_strDimension = .Rows(e.RowIndex).Cells(0).Value
                m_strMatchCode = .Rows(e.RowIndex).Cells(1).Value
                m_strLastIndexWert = .Rows(e.RowIndex).Cells(2).Value
                m_strSpeedIndexKmh = .Rows(e.RowIndex).Cells(3).Value
            End With

            ' The change button stays disabled until a row is clicked, so the click handler always
            ' has values from a chosen row.
            cmdDimensionÄndern.Enabled = True
            With lblNeueDimension
                .Text = m_strDimension
                ' Green replaces the designer's orange-red "?" to show that a size has been
                ' picked.
                .ForeColor = Color.ForestGreen
            End With
        End If
    End Sub
End Class
