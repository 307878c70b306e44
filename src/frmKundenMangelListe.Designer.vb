<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKundenMangelListe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKundenMangelListe))
        Me.dgvKunden = New System.Windows.Forms.DataGridView()
        Me.gbxKundendaten = New System.Windows.Forms.GroupBox()
        CType(Me.dgvKunden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxKundendaten.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvKunden
        '
        Me.dgvKunden.AllowUserToAddRows = False
        Me.dgvKunden.AllowUserToDeleteRows = False
        Me.dgvKunden.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKunden.Location = New System.Drawing.Point(6, 19)
        Me.dgvKunden.MultiSelect = False
        Me.dgvKunden.Name = "dgvKunden"
        Me.dgvKunden.ReadOnly = True
        Me.dgvKunden.RowHeadersVisible = False
        Me.dgvKunden.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKunden.Size = New System.Drawing.Size(1248, 602)
        Me.dgvKunden.TabIndex = 2
        '
        'gbxKundendaten
        '
        Me.gbxKundendaten.Controls.Add(Me.dgvKunden)
        Me.gbxKundendaten.Location = New System.Drawing.Point(12, 12)
        Me.gbxKundendaten.Name = "gbxKundendaten"
        Me.gbxKundendaten.Size = New System.Drawing.Size(1260, 637)
        Me.gbxKundendaten.TabIndex = 3
        Me.gbxKundendaten.TabStop = False
        Me.gbxKundendaten.Text = "0 Datensätze"
        '
        'frmKunden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 661)
        Me.Controls.Add(Me.gbxKundendaten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKunden"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mangel-Liste der Kunden-Reifen"
        CType(Me.dgvKunden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxKundendaten.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvKunden As DataGridView
    Friend WithEvents gbxKundendaten As GroupBox
End Class
