Imports System
Imports System.IO
Imports System.Xml

''' <summary>
''' Lets the user move manufacturer names from a shared global list into a separate exclusion table
''' and back, and saves the exclusion table as XML after each change. Loading builds a one-column
''' keyed table, binds both grids and loads any saved file into that table. Clicking a cell in
''' either grid stores its text in m_strHerstellerBadListe, and Action then enables only the
''' matching button. That button adds or removes the stored name and rewrites the file. Both buttons
''' read the same stored name, so the grid clicked most recently decides which list changes.
''' </summary>
Public Class frmBadList

    Private m_strModulName As String = "frmKonfBadList"
    Private strPfadUndDatei As String = modVar.g_strPfadTool & "\Konfig\KonfigBadListe.xml"
    Private m_strHerstellerBadListe As String
    Private m_dtHerstellerBadListe As New DataTable
    Private m_DSetHerstellerBadListe As New DataSet
    ''' <summary>
    ''' This FileInfo is built from strPfadUndDatei while the fields are initialized, so
    ''' strPfadUndDatei must stay declared above it.
    ''' </summary>
    Private _Datafile As New FileInfo(strPfadUndDatei)
    Private Sub frmBadList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The keyed table is created before SetDataGridView calls ReadXml, so the saved rows
            ' load into a table that already has its schema.
            SetDatenTabellen()
            ' WriteXml uses DataSetName as the root element name of the saved file.
            m_DSetHerstellerBadListe.DataSetName = "Reifenhersteller"
            SetDataGridView()
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub

#Region "Button Hinzufügen"
    Private Sub dgvHerstellerListe_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHerstellerListe.CellClick
        Try
            With dgvHerstellerListe
                If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                    ' Each grid has a single column, so the clicked cell holds the manufacturer
                    ' name.
                    m_strHerstellerBadListe = CStr(.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    Action(True)
                End If
            End With
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "cmdHerstellerHinzufügen_Click"
    Private Sub cmdHerstellerHinzufügen_Click(sender As Object, e As EventArgs) Handles cmdHerstellerHinzufügen.Click
        Try
            ' Hersteller is the primary key, so adding a name that is already listed throws. The
            ' catch below reports that case as a duplicate.
            m_dtHerstellerBadListe.Rows.Add(m_strHerstellerBadListe)
            With dgvHerstellerBadListe
                .DataSource = m_dtHerstellerBadListe
            End With
        Catch ex As Exception
            MessageBox.Show("Der Herstelle ''" & m_strHerstellerBadListe & "'' ist schon in dieser Liste vorhanden.", "Herstelle vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' This block also runs after a rejected duplicate, so the button is reset and the file is
        ' rewritten in both cases.
        Try
            cmdHerstellerHinzufügen.Enabled = False
            txtHerstellerHinzufügen.Text = "<< Hersteller wählen!"
            HerstellerBadListeInXML_Speichern()
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "Button Entfernen"
    Private Sub dgvHerstellerBadListe_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHerstellerBadListe.CellClick
        Try
            With dgvHerstellerBadListe
                If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                    m_strHerstellerBadListe = CStr(.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    Action(False)
                End If
            End With
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "cmdHerstellerLöschen_Click"
    Private Sub cmdHerstellerLöschen_Click(sender As Object, e As EventArgs) Handles cmdHerstellerEnfernen.Click
        Try
            With m_dtHerstellerBadListe
                ' Find searches by the primary-key value, which is the name stored by the last
                ' click in the exclusion grid.
                .Rows.Remove(.Rows.Find(m_strHerstellerBadListe))
            End With
            dgvHerstellerBadListe.DataSource = m_dtHerstellerBadListe
            cmdHerstellerEnfernen.Enabled = False
            txtHerstellerEntfernen.Text = "Hersteller wählen! >>"
            HerstellerBadListeInXML_Speichern()
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "Sub SetDatenTabelle"
    Private Sub SetDatenTabellen()
        Dim dColumns(1) As DataColumn
        Try
            m_dtHerstellerBadListe = m_DSetHerstellerBadListe.Tables.Add("Bad")
            With m_dtHerstellerBadListe
                dColumns(0) = .Columns.Add("Hersteller", GetType(String))
                ' Making Hersteller the key enforces unique names and lets Rows.Find look rows up
                ' by name.
                .PrimaryKey = dColumns
            End With
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "DataGridView"
    Private Sub SetDataGridView()
        Try
            With dgvHerstellerListe
                .Rows.Clear()
                .DataSource = g_dtHerstellerListe
                .Columns(0).Width = 130
            End With
            With dgvHerstellerBadListe
                .Rows.Clear()
                ' With no saved file, the grid shows the new empty table. Otherwise the saved rows
                ' are loaded and the file is written straight back from the dataset.
                If Not _Datafile.Exists Then
                    .DataSource = m_dtHerstellerBadListe
                Else
                    m_DSetHerstellerBadListe.ReadXml(strPfadUndDatei)
                    .DataSource = m_DSetHerstellerBadListe.Tables(0)
                    HerstellerBadListeInXML_Speichern()
                End If
                .Columns(0).Width = 140
            End With
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "SetTextInXMLDatei"
    Private Sub HerstellerBadListeInXML_Speichern()
        Try
            m_DSetHerstellerBadListe.WriteXml(strPfadUndDatei)
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
#Region "Action"
    ''' <summary>
    ''' True prepares an add and False prepares a removal. Each branch clears the opposite text box
    ''' and disables the opposite button, so only one action is pending at a time.
    ''' </summary>
    Private Sub Action(ByVal bolHinzufügen As Boolean)
        Try
            If bolHinzufügen Then
                txtHerstellerEntfernen.Text = "Hersteller wählen! >>"
                txtHerstellerHinzufügen.Text = m_strHerstellerBadListe
                cmdHerstellerEnfernen.Enabled = False
                cmdHerstellerHinzufügen.Enabled = True
                dgvHerstellerListe.Select()
            Else
                txtHerstellerEntfernen.Text = m_strHerstellerBadListe
                txtHerstellerHinzufügen.Text = "<< Hersteller wählen!"
                cmdHerstellerEnfernen.Enabled = True
                cmdHerstellerHinzufügen.Enabled = False
                dgvHerstellerBadListe.Select()
            End If
        Catch ex As Exception
            GetFehlermeldung(m_strModulName, ex.ToString)
        End Try
    End Sub
#End Region
End Class
