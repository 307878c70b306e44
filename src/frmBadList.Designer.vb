<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBadList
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBadList))
        Me.gbHinweisFavoriten = New System.Windows.Forms.GroupBox()
        Me.lblHerstellerFavoriten = New System.Windows.Forms.Label()
        Me.gbFavoriten = New System.Windows.Forms.GroupBox()
        Me.txtHerstellerEntfernen = New System.Windows.Forms.TextBox()
        Me.cmdHerstellerEnfernen = New System.Windows.Forms.Button()
        Me.cmdHerstellerHinzufügen = New System.Windows.Forms.Button()
        Me.txtHerstellerHinzufügen = New System.Windows.Forms.TextBox()
        Me.dgvHerstellerListe = New System.Windows.Forms.DataGridView()
        Me.dgvHerstellerBadListe = New System.Windows.Forms.DataGridView()
        Me.gbHinweisFavoriten.SuspendLayout()
        Me.gbFavoriten.SuspendLayout()
        CType(Me.dgvHerstellerListe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHerstellerBadListe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbHinweisFavoriten
        '
        Me.gbHinweisFavoriten.Controls.Add(Me.lblHerstellerFavoriten)
        Me.gbHinweisFavoriten.Location = New System.Drawing.Point(12, 317)
        Me.gbHinweisFavoriten.Name = "gbHinweisFavoriten"
        Me.gbHinweisFavoriten.Size = New System.Drawing.Size(473, 57)
        Me.gbHinweisFavoriten.TabIndex = 15
        Me.gbHinweisFavoriten.TabStop = False
        Me.gbHinweisFavoriten.Text = "Hinweis"
        '
        'lblHerstellerFavoriten
        '
        Me.lblHerstellerFavoriten.AutoSize = True
        Me.lblHerstellerFavoriten.Location = New System.Drawing.Point(16, 19)
        Me.lblHerstellerFavoriten.Name = "lblHerstellerFavoriten"
        Me.lblHerstellerFavoriten.Size = New System.Drawing.Size(405, 26)
        Me.lblHerstellerFavoriten.TabIndex = 0
        Me.lblHerstellerFavoriten.Text = "Hier haben Sie die Möglichkeit Hersteller auszuschließen. " & Global.Microsoft.VisualBasic.ChrW(10) & "Diese werden dann bei der Suche des entsprechenden" & _
    " Reifens nicht berücksichtigt."
        '
        'gbFavoriten
        '
        Me.gbFavoriten.Controls.Add(Me.txtHerstellerEntfernen)
        Me.gbFavoriten.Controls.Add(Me.cmdHerstellerEnfernen)
        Me.gbFavoriten.Controls.Add(Me.cmdHerstellerHinzufügen)
        Me.gbFavoriten.Controls.Add(Me.txtHerstellerHinzufügen)
        Me.gbFavoriten.Controls.Add(Me.dgvHerstellerListe)
        Me.gbFavoriten.Controls.Add(Me.dgvHerstellerBadListe)
        Me.gbFavoriten.Location = New System.Drawing.Point(12, 12)
        Me.gbFavoriten.Name = "gbFavoriten"
        Me.gbFavoriten.Size = New System.Drawing.Size(473, 299)
        Me.gbFavoriten.TabIndex = 14
        Me.gbFavoriten.TabStop = False
        '
        'txtHerstellerEntfernen
        '
        Me.txtHerstellerEntfernen.Location = New System.Drawing.Point(161, 226)
        Me.txtHerstellerEntfernen.Name = "txtHerstellerEntfernen"
        Me.txtHerstellerEntfernen.ReadOnly = True
        Me.txtHerstellerEntfernen.Size = New System.Drawing.Size(148, 20)
        Me.txtHerstellerEntfernen.TabIndex = 15
        Me.txtHerstellerEntfernen.TabStop = False
        Me.txtHerstellerEntfernen.Text = "Hersteller wählen! >>"
        Me.txtHerstellerEntfernen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdHerstellerEnfernen
        '
        Me.cmdHerstellerEnfernen.AccessibleDescription = ""
        Me.cmdHerstellerEnfernen.Enabled = False
        Me.cmdHerstellerEnfernen.Location = New System.Drawing.Point(161, 252)
        Me.cmdHerstellerEnfernen.Name = "cmdHerstellerEnfernen"
        Me.cmdHerstellerEnfernen.Size = New System.Drawing.Size(148, 30)
        Me.cmdHerstellerEnfernen.TabIndex = 13
        Me.cmdHerstellerEnfernen.Tag = ""
        Me.cmdHerstellerEnfernen.Text = "<< Enfernen"
        Me.cmdHerstellerEnfernen.UseVisualStyleBackColor = True
        '
        'cmdHerstellerHinzufügen
        '
        Me.cmdHerstellerHinzufügen.AccessibleDescription = ""
        Me.cmdHerstellerHinzufügen.Enabled = False
        Me.cmdHerstellerHinzufügen.Location = New System.Drawing.Point(161, 45)
        Me.cmdHerstellerHinzufügen.Name = "cmdHerstellerHinzufügen"
        Me.cmdHerstellerHinzufügen.Size = New System.Drawing.Size(148, 30)
        Me.cmdHerstellerHinzufügen.TabIndex = 12
        Me.cmdHerstellerHinzufügen.Tag = ""
        Me.cmdHerstellerHinzufügen.Text = "Hinzufügen >>"
        Me.cmdHerstellerHinzufügen.UseVisualStyleBackColor = True
        '
        'txtHerstellerHinzufügen
        '
        Me.txtHerstellerHinzufügen.Location = New System.Drawing.Point(161, 19)
        Me.txtHerstellerHinzufügen.Name = "txtHerstellerHinzufügen"
        Me.txtHerstellerHinzufügen.ReadOnly = True
        Me.txtHerstellerHinzufügen.Size = New System.Drawing.Size(148, 20)
        Me.txtHerstellerHinzufügen.TabIndex = 14
        Me.txtHerstellerHinzufügen.TabStop = False
        Me.txtHerstellerHinzufügen.Text = "<< Hersteller wählen!"
        Me.txtHerstellerHinzufügen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dgvHerstellerListe
        '
        Me.dgvHerstellerListe.AllowUserToAddRows = False
        Me.dgvHerstellerListe.AllowUserToDeleteRows = False
        Me.dgvHerstellerListe.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHerstellerListe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvHerstellerListe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHerstellerListe.Location = New System.Drawing.Point(15, 19)
        Me.dgvHerstellerListe.MultiSelect = False
        Me.dgvHerstellerListe.Name = "dgvHerstellerListe"
        Me.dgvHerstellerListe.ReadOnly = True
        Me.dgvHerstellerListe.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvHerstellerListe.RowHeadersVisible = False
        Me.dgvHerstellerListe.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvHerstellerListe.Size = New System.Drawing.Size(140, 263)
        Me.dgvHerstellerListe.TabIndex = 11
        '
        'dgvHerstellerBadListe
        '
        Me.dgvHerstellerBadListe.AllowUserToAddRows = False
        Me.dgvHerstellerBadListe.AllowUserToDeleteRows = False
        Me.dgvHerstellerBadListe.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHerstellerBadListe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvHerstellerBadListe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHerstellerBadListe.Location = New System.Drawing.Point(315, 19)
        Me.dgvHerstellerBadListe.Name = "dgvHerstellerBadListe"
        Me.dgvHerstellerBadListe.ReadOnly = True
        Me.dgvHerstellerBadListe.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvHerstellerBadListe.RowHeadersVisible = False
        Me.dgvHerstellerBadListe.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvHerstellerBadListe.Size = New System.Drawing.Size(140, 263)
        Me.dgvHerstellerBadListe.TabIndex = 10
        '
        'frmBadList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 375)
        Me.Controls.Add(Me.gbHinweisFavoriten)
        Me.Controls.Add(Me.gbFavoriten)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBadList"
        Me.Text = "Reifenmarken ausschließen"
        Me.gbHinweisFavoriten.ResumeLayout(False)
        Me.gbHinweisFavoriten.PerformLayout()
        Me.gbFavoriten.ResumeLayout(False)
        Me.gbFavoriten.PerformLayout()
        CType(Me.dgvHerstellerListe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHerstellerBadListe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbHinweisFavoriten As GroupBox
    Friend WithEvents lblHerstellerFavoriten As Label
    Friend WithEvents gbFavoriten As GroupBox
    Friend WithEvents txtHerstellerEntfernen As TextBox
    Friend WithEvents cmdHerstellerEnfernen As Button
    Friend WithEvents cmdHerstellerHinzufügen As Button
    Friend WithEvents txtHerstellerHinzufügen As TextBox
    Friend WithEvents dgvHerstellerListe As DataGridView
    Friend WithEvents dgvHerstellerBadListe As DataGridView
End Class
