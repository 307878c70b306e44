<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonfHersteller
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKonfHersteller))
        Me.dgvHerstellerFavoriten = New System.Windows.Forms.DataGridView()
        Me.dgvHerstellerListe = New System.Windows.Forms.DataGridView()
        Me.gbFavoriten = New System.Windows.Forms.GroupBox()
        Me.lblPriorität = New System.Windows.Forms.Label()
        Me.cboPriorität = New System.Windows.Forms.ComboBox()
        Me.txtHerstellerEntfernen = New System.Windows.Forms.TextBox()
        Me.cmdHerstellerEnfernen = New System.Windows.Forms.Button()
        Me.cmdHerstellerHinzufügen = New System.Windows.Forms.Button()
        Me.txtHerstellerHinzufügen = New System.Windows.Forms.TextBox()
        Me.gbHinweisFavoriten = New System.Windows.Forms.GroupBox()
        Me.lblHerstellerFavoriten = New System.Windows.Forms.Label()
        CType(Me.dgvHerstellerFavoriten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHerstellerListe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFavoriten.SuspendLayout()
        Me.gbHinweisFavoriten.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvHerstellerFavoriten
        '
        Me.dgvHerstellerFavoriten.AllowUserToAddRows = False
        Me.dgvHerstellerFavoriten.AllowUserToDeleteRows = False
        Me.dgvHerstellerFavoriten.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHerstellerFavoriten.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvHerstellerFavoriten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHerstellerFavoriten.Location = New System.Drawing.Point(315, 19)
        Me.dgvHerstellerFavoriten.Name = "dgvHerstellerFavoriten"
        Me.dgvHerstellerFavoriten.ReadOnly = True
        Me.dgvHerstellerFavoriten.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvHerstellerFavoriten.RowHeadersVisible = False
        Me.dgvHerstellerFavoriten.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvHerstellerFavoriten.Size = New System.Drawing.Size(181, 263)
        Me.dgvHerstellerFavoriten.TabIndex = 10
        '
        'dgvHerstellerListe
        '
        Me.dgvHerstellerListe.AllowUserToAddRows = False
        Me.dgvHerstellerListe.AllowUserToDeleteRows = False
        Me.dgvHerstellerListe.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHerstellerListe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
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
        'gbFavoriten
        '
        Me.gbFavoriten.Controls.Add(Me.lblPriorität)
        Me.gbFavoriten.Controls.Add(Me.cboPriorität)
        Me.gbFavoriten.Controls.Add(Me.txtHerstellerEntfernen)
        Me.gbFavoriten.Controls.Add(Me.cmdHerstellerEnfernen)
        Me.gbFavoriten.Controls.Add(Me.cmdHerstellerHinzufügen)
        Me.gbFavoriten.Controls.Add(Me.txtHerstellerHinzufügen)
        Me.gbFavoriten.Controls.Add(Me.dgvHerstellerListe)
        Me.gbFavoriten.Controls.Add(Me.dgvHerstellerFavoriten)
        Me.gbFavoriten.Location = New System.Drawing.Point(12, 12)
        Me.gbFavoriten.Name = "gbFavoriten"
        Me.gbFavoriten.Size = New System.Drawing.Size(514, 299)
        Me.gbFavoriten.TabIndex = 12
        Me.gbFavoriten.TabStop = False
        '
        'lblPriorität
        '
        Me.lblPriorität.AutoSize = True
        Me.lblPriorität.Location = New System.Drawing.Point(201, 55)
        Me.lblPriorität.Name = "lblPriorität"
        Me.lblPriorität.Size = New System.Drawing.Size(42, 13)
        Me.lblPriorität.TabIndex = 48
        Me.lblPriorität.Text = "Priorität"
        '
        'cboPriorität
        '
        Me.cboPriorität.FormattingEnabled = True
        Me.cboPriorität.Location = New System.Drawing.Point(249, 52)
        Me.cboPriorität.Name = "cboPriorität"
        Me.cboPriorität.Size = New System.Drawing.Size(60, 21)
        Me.cboPriorität.TabIndex = 16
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
        Me.cmdHerstellerHinzufügen.Location = New System.Drawing.Point(161, 79)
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
        'gbHinweisFavoriten
        '
        Me.gbHinweisFavoriten.Controls.Add(Me.lblHerstellerFavoriten)
        Me.gbHinweisFavoriten.Location = New System.Drawing.Point(12, 317)
        Me.gbHinweisFavoriten.Name = "gbHinweisFavoriten"
        Me.gbHinweisFavoriten.Size = New System.Drawing.Size(514, 57)
        Me.gbHinweisFavoriten.TabIndex = 13
        Me.gbHinweisFavoriten.TabStop = False
        Me.gbHinweisFavoriten.Text = "Hinweis"
        '
        'lblHerstellerFavoriten
        '
        Me.lblHerstellerFavoriten.AutoSize = True
        Me.lblHerstellerFavoriten.Location = New System.Drawing.Point(16, 19)
        Me.lblHerstellerFavoriten.Name = "lblHerstellerFavoriten"
        Me.lblHerstellerFavoriten.Size = New System.Drawing.Size(400, 26)
        Me.lblHerstellerFavoriten.TabIndex = 0
        Me.lblHerstellerFavoriten.Text = "Hier haben Sie die Möglichkeit Hersteller als Favoriten festzulegen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Di" &
    "ese werden bei der Suche des entsprechenden Reifens Berücksichtigung finden."
        '
        'frmKonfHersteller
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 385)
        Me.Controls.Add(Me.gbHinweisFavoriten)
        Me.Controls.Add(Me.gbFavoriten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKonfHersteller"
        Me.Text = "Hersteller-Favoriten auswählen / Priorität festlegen"
        CType(Me.dgvHerstellerFavoriten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHerstellerListe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFavoriten.ResumeLayout(False)
        Me.gbFavoriten.PerformLayout()
        Me.gbHinweisFavoriten.ResumeLayout(False)
        Me.gbHinweisFavoriten.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvHerstellerFavoriten As DataGridView
    Friend WithEvents dgvHerstellerListe As DataGridView
    Friend WithEvents gbFavoriten As GroupBox
    Friend WithEvents cmdHerstellerHinzufügen As Button
    Friend WithEvents cmdHerstellerEnfernen As Button
    Friend WithEvents txtHerstellerHinzufügen As TextBox
    Friend WithEvents txtHerstellerEntfernen As TextBox
    Friend WithEvents gbHinweisFavoriten As GroupBox
    Friend WithEvents lblHerstellerFavoriten As Label
    Friend WithEvents cboPriorität As ComboBox
    Friend WithEvents lblPriorität As Label
End Class
