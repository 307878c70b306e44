<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMengengerüst2
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMengengerüst2))
        Me.gbxMengenGerüst = New System.Windows.Forms.GroupBox()
        Me.dgvMengenGerüst = New System.Windows.Forms.DataGridView()
        Me.cmdExportToCSV = New System.Windows.Forms.Button()
        Me.gbxMengenGerüst.SuspendLayout()
        CType(Me.dgvMengenGerüst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxMengenGerüst
        '
        Me.gbxMengenGerüst.Controls.Add(Me.dgvMengenGerüst)
        Me.gbxMengenGerüst.Location = New System.Drawing.Point(18, 12)
        Me.gbxMengenGerüst.Name = "gbxMengenGerüst"
        Me.gbxMengenGerüst.Size = New System.Drawing.Size(280, 503)
        Me.gbxMengenGerüst.TabIndex = 25
        Me.gbxMengenGerüst.TabStop = False
        Me.gbxMengenGerüst.Text = "0 Datensätze"
        '
        'dgvMengenGerüst
        '
        Me.dgvMengenGerüst.AllowUserToAddRows = False
        Me.dgvMengenGerüst.AllowUserToDeleteRows = False
        Me.dgvMengenGerüst.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvMengenGerüst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMengenGerüst.Location = New System.Drawing.Point(13, 22)
        Me.dgvMengenGerüst.MultiSelect = False
        Me.dgvMengenGerüst.Name = "dgvMengenGerüst"
        Me.dgvMengenGerüst.ReadOnly = True
        Me.dgvMengenGerüst.RowHeadersVisible = False
        Me.dgvMengenGerüst.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMengenGerüst.Size = New System.Drawing.Size(251, 462)
        Me.dgvMengenGerüst.TabIndex = 2
        '
        'cmdExportToCSV
        '
        Me.cmdExportToCSV.Location = New System.Drawing.Point(143, 529)
        Me.cmdExportToCSV.Name = "cmdExportToCSV"
        Me.cmdExportToCSV.Size = New System.Drawing.Size(155, 30)
        Me.cmdExportToCSV.TabIndex = 26
        Me.cmdExportToCSV.Text = "Daten als CSV exportieren"
        Me.cmdExportToCSV.UseVisualStyleBackColor = True
        '
        'frmMengengerüst2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 571)
        Me.Controls.Add(Me.gbxMengenGerüst)
        Me.Controls.Add(Me.cmdExportToCSV)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMengengerüst2"
        Me.Text = "Mengengerüst nach Dimensionen"
        Me.gbxMengenGerüst.ResumeLayout(False)
        CType(Me.dgvMengenGerüst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbxMengenGerüst As GroupBox
    Friend WithEvents dgvMengenGerüst As DataGridView
    Friend WithEvents cmdExportToCSV As Button
End Class
