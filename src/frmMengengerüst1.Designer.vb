<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMengengerüst1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMengengerüst1))
        Me.dgvMengenGerüst = New System.Windows.Forms.DataGridView()
        Me.gbxMengenGerüst = New System.Windows.Forms.GroupBox()
        Me.cmdExportToCSV = New System.Windows.Forms.Button()
        CType(Me.dgvMengenGerüst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxMengenGerüst.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvMengenGerüst
        '
        Me.dgvMengenGerüst.AllowUserToAddRows = False
        Me.dgvMengenGerüst.AllowUserToDeleteRows = False
        Me.dgvMengenGerüst.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvMengenGerüst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMengenGerüst.Location = New System.Drawing.Point(11, 22)
        Me.dgvMengenGerüst.MultiSelect = False
        Me.dgvMengenGerüst.Name = "dgvMengenGerüst"
        Me.dgvMengenGerüst.ReadOnly = True
        Me.dgvMengenGerüst.RowHeadersVisible = False
        Me.dgvMengenGerüst.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMengenGerüst.Size = New System.Drawing.Size(339, 462)
        Me.dgvMengenGerüst.TabIndex = 2
        '
        'gbxMengenGerüst
        '
        Me.gbxMengenGerüst.Controls.Add(Me.dgvMengenGerüst)
        Me.gbxMengenGerüst.Location = New System.Drawing.Point(12, 12)
        Me.gbxMengenGerüst.Name = "gbxMengenGerüst"
        Me.gbxMengenGerüst.Size = New System.Drawing.Size(362, 503)
        Me.gbxMengenGerüst.TabIndex = 5
        Me.gbxMengenGerüst.TabStop = False
        Me.gbxMengenGerüst.Text = "0 Datensätze"
        '
        'cmdExportToCSV
        '
        Me.cmdExportToCSV.Location = New System.Drawing.Point(219, 529)
        Me.cmdExportToCSV.Name = "cmdExportToCSV"
        Me.cmdExportToCSV.Size = New System.Drawing.Size(155, 30)
        Me.cmdExportToCSV.TabIndex = 24
        Me.cmdExportToCSV.Text = "Daten als CSV exportieren"
        Me.cmdExportToCSV.UseVisualStyleBackColor = True
        '
        'frmMengengerüst1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 571)
        Me.Controls.Add(Me.gbxMengenGerüst)
        Me.Controls.Add(Me.cmdExportToCSV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMengengerüst1"
        Me.Text = "Mengengerüst nach Marke und Dimensionen"
        CType(Me.dgvMengenGerüst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxMengenGerüst.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMengenGerüst As System.Windows.Forms.DataGridView
    Friend WithEvents gbxMengenGerüst As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExportToCSV As System.Windows.Forms.Button
End Class
