<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReifen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReifen))
        Me.gbxReifen = New System.Windows.Forms.GroupBox()
        Me.dgvReifen = New System.Windows.Forms.DataGridView()
        Me.gbxFilterReifen = New System.Windows.Forms.GroupBox()
        Me.optGanzjahr = New System.Windows.Forms.RadioButton()
        Me.optSaison = New System.Windows.Forms.RadioButton()
        Me.cmdMatchCodeÜbergeben = New System.Windows.Forms.Button()
        Me.txtMatchCode = New System.Windows.Forms.TextBox()
        Me.lblMatchCode = New System.Windows.Forms.Label()
        Me.txtKennzeichen = New System.Windows.Forms.TextBox()
        Me.lblKennzeichen = New System.Windows.Forms.Label()
        Me.lblDatenquelle = New System.Windows.Forms.Label()
        Me.cboDatenquelle = New System.Windows.Forms.ComboBox()
        Me.lblLastIndex = New System.Windows.Forms.Label()
        Me.cboLastIndex = New System.Windows.Forms.ComboBox()
        Me.lblSpeedIndex = New System.Windows.Forms.Label()
        Me.cboSpeedIndex = New System.Windows.Forms.ComboBox()
        Me.cmdZurücksetzen = New System.Windows.Forms.Button()
        Me.cmdStartReifenSuche = New System.Windows.Forms.Button()
        Me.lblProfil = New System.Windows.Forms.Label()
        Me.cboProfil = New System.Windows.Forms.ComboBox()
        Me.lblFabrikat = New System.Windows.Forms.Label()
        Me.cboFabrikat = New System.Windows.Forms.ComboBox()
        Me.gbxReifen.SuspendLayout()
        CType(Me.dgvReifen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFilterReifen.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxReifen
        '
        Me.gbxReifen.Controls.Add(Me.dgvReifen)
        Me.gbxReifen.Location = New System.Drawing.Point(12, 137)
        Me.gbxReifen.Name = "gbxReifen"
        Me.gbxReifen.Size = New System.Drawing.Size(1327, 524)
        Me.gbxReifen.TabIndex = 4
        Me.gbxReifen.TabStop = False
        Me.gbxReifen.Text = "0 Datensätze"
        '
        'dgvReifen
        '
        Me.dgvReifen.AllowUserToAddRows = False
        Me.dgvReifen.AllowUserToDeleteRows = False
        Me.dgvReifen.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvReifen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReifen.Location = New System.Drawing.Point(14, 22)
        Me.dgvReifen.MultiSelect = False
        Me.dgvReifen.Name = "dgvReifen"
        Me.dgvReifen.ReadOnly = True
        Me.dgvReifen.RowHeadersVisible = False
        Me.dgvReifen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReifen.Size = New System.Drawing.Size(1295, 487)
        Me.dgvReifen.TabIndex = 2
        '
        'gbxFilterReifen
        '
        Me.gbxFilterReifen.Controls.Add(Me.optGanzjahr)
        Me.gbxFilterReifen.Controls.Add(Me.optSaison)
        Me.gbxFilterReifen.Controls.Add(Me.cmdMatchCodeÜbergeben)
        Me.gbxFilterReifen.Controls.Add(Me.txtMatchCode)
        Me.gbxFilterReifen.Controls.Add(Me.lblMatchCode)
        Me.gbxFilterReifen.Controls.Add(Me.txtKennzeichen)
        Me.gbxFilterReifen.Controls.Add(Me.lblKennzeichen)
        Me.gbxFilterReifen.Controls.Add(Me.lblDatenquelle)
        Me.gbxFilterReifen.Controls.Add(Me.cboDatenquelle)
        Me.gbxFilterReifen.Controls.Add(Me.lblLastIndex)
        Me.gbxFilterReifen.Controls.Add(Me.cboLastIndex)
        Me.gbxFilterReifen.Controls.Add(Me.lblSpeedIndex)
        Me.gbxFilterReifen.Controls.Add(Me.cboSpeedIndex)
        Me.gbxFilterReifen.Controls.Add(Me.cmdZurücksetzen)
        Me.gbxFilterReifen.Controls.Add(Me.cmdStartReifenSuche)
        Me.gbxFilterReifen.Controls.Add(Me.lblProfil)
        Me.gbxFilterReifen.Controls.Add(Me.cboProfil)
        Me.gbxFilterReifen.Controls.Add(Me.lblFabrikat)
        Me.gbxFilterReifen.Controls.Add(Me.cboFabrikat)
        Me.gbxFilterReifen.Location = New System.Drawing.Point(12, 23)
        Me.gbxFilterReifen.Name = "gbxFilterReifen"
        Me.gbxFilterReifen.Size = New System.Drawing.Size(1327, 95)
        Me.gbxFilterReifen.TabIndex = 7
        Me.gbxFilterReifen.TabStop = False
        Me.gbxFilterReifen.Text = "Filtern nach:"
        '
        'optGanzjahr
        '
        Me.optGanzjahr.AutoSize = True
        Me.optGanzjahr.Location = New System.Drawing.Point(1055, 64)
        Me.optGanzjahr.Name = "optGanzjahr"
        Me.optGanzjahr.Size = New System.Drawing.Size(112, 17)
        Me.optGanzjahr.TabIndex = 34
        Me.optGanzjahr.Text = "Ganzjahres-Reifen"
        Me.optGanzjahr.UseVisualStyleBackColor = True
        '
        'optSaison
        '
        Me.optSaison.AutoSize = True
        Me.optSaison.Checked = True
        Me.optSaison.Location = New System.Drawing.Point(1055, 31)
        Me.optSaison.Name = "optSaison"
        Me.optSaison.Size = New System.Drawing.Size(57, 17)
        Me.optSaison.TabIndex = 33
        Me.optSaison.TabStop = True
        Me.optSaison.Text = "Saison"
        Me.optSaison.UseVisualStyleBackColor = True
        '
        'cmdMatchCodeÜbergeben
        '
        Me.cmdMatchCodeÜbergeben.Location = New System.Drawing.Point(321, 21)
        Me.cmdMatchCodeÜbergeben.Name = "cmdMatchCodeÜbergeben"
        Me.cmdMatchCodeÜbergeben.Size = New System.Drawing.Size(173, 30)
        Me.cmdMatchCodeÜbergeben.TabIndex = 23
        Me.cmdMatchCodeÜbergeben.Text = "Match-Code des Kundenreifen"
        Me.cmdMatchCodeÜbergeben.UseVisualStyleBackColor = True
        '
        'txtMatchCode
        '
        Me.txtMatchCode.Location = New System.Drawing.Point(389, 60)
        Me.txtMatchCode.Name = "txtMatchCode"
        Me.txtMatchCode.Size = New System.Drawing.Size(105, 20)
        Me.txtMatchCode.TabIndex = 22
        '
        'lblMatchCode
        '
        Me.lblMatchCode.AutoSize = True
        Me.lblMatchCode.Location = New System.Drawing.Point(318, 63)
        Me.lblMatchCode.Name = "lblMatchCode"
        Me.lblMatchCode.Size = New System.Drawing.Size(65, 13)
        Me.lblMatchCode.TabIndex = 21
        Me.lblMatchCode.Text = "Match-Code"
        '
        'txtKennzeichen
        '
        Me.txtKennzeichen.Location = New System.Drawing.Point(826, 60)
        Me.txtKennzeichen.Name = "txtKennzeichen"
        Me.txtKennzeichen.Size = New System.Drawing.Size(201, 20)
        Me.txtKennzeichen.TabIndex = 8
        '
        'lblKennzeichen
        '
        Me.lblKennzeichen.AutoSize = True
        Me.lblKennzeichen.Location = New System.Drawing.Point(697, 63)
        Me.lblKennzeichen.Name = "lblKennzeichen"
        Me.lblKennzeichen.Size = New System.Drawing.Size(123, 13)
        Me.lblKennzeichen.TabIndex = 19
        Me.lblKennzeichen.Text = "Kennzeichen/Dimension"
        '
        'lblDatenquelle
        '
        Me.lblDatenquelle.AutoSize = True
        Me.lblDatenquelle.Location = New System.Drawing.Point(755, 30)
        Me.lblDatenquelle.Name = "lblDatenquelle"
        Me.lblDatenquelle.Size = New System.Drawing.Size(64, 13)
        Me.lblDatenquelle.TabIndex = 17
        Me.lblDatenquelle.Text = "Datenquelle"
        '
        'cboDatenquelle
        '
        Me.cboDatenquelle.FormattingEnabled = True
        Me.cboDatenquelle.Location = New System.Drawing.Point(826, 27)
        Me.cboDatenquelle.Name = "cboDatenquelle"
        Me.cboDatenquelle.Size = New System.Drawing.Size(129, 21)
        Me.cboDatenquelle.TabIndex = 7
        '
        'lblLastIndex
        '
        Me.lblLastIndex.AutoSize = True
        Me.lblLastIndex.Location = New System.Drawing.Point(526, 63)
        Me.lblLastIndex.Name = "lblLastIndex"
        Me.lblLastIndex.Size = New System.Drawing.Size(56, 13)
        Me.lblLastIndex.TabIndex = 15
        Me.lblLastIndex.Text = "Last-Index"
        '
        'cboLastIndex
        '
        Me.cboLastIndex.FormattingEnabled = True
        Me.cboLastIndex.Location = New System.Drawing.Point(585, 60)
        Me.cboLastIndex.Name = "cboLastIndex"
        Me.cboLastIndex.Size = New System.Drawing.Size(86, 21)
        Me.cboLastIndex.TabIndex = 6
        '
        'lblSpeedIndex
        '
        Me.lblSpeedIndex.AutoSize = True
        Me.lblSpeedIndex.Location = New System.Drawing.Point(515, 30)
        Me.lblSpeedIndex.Name = "lblSpeedIndex"
        Me.lblSpeedIndex.Size = New System.Drawing.Size(67, 13)
        Me.lblSpeedIndex.TabIndex = 13
        Me.lblSpeedIndex.Text = "Speed-Index"
        '
        'cboSpeedIndex
        '
        Me.cboSpeedIndex.FormattingEnabled = True
        Me.cboSpeedIndex.Location = New System.Drawing.Point(585, 27)
        Me.cboSpeedIndex.Name = "cboSpeedIndex"
        Me.cboSpeedIndex.Size = New System.Drawing.Size(62, 21)
        Me.cboSpeedIndex.TabIndex = 5
        '
        'cmdZurücksetzen
        '
        Me.cmdZurücksetzen.Location = New System.Drawing.Point(1193, 54)
        Me.cmdZurücksetzen.Name = "cmdZurücksetzen"
        Me.cmdZurücksetzen.Size = New System.Drawing.Size(116, 30)
        Me.cmdZurücksetzen.TabIndex = 10
        Me.cmdZurücksetzen.Text = "Zurücksetzen"
        Me.cmdZurücksetzen.UseVisualStyleBackColor = True
        '
        'cmdStartReifenSuche
        '
        Me.cmdStartReifenSuche.Location = New System.Drawing.Point(1193, 18)
        Me.cmdStartReifenSuche.Name = "cmdStartReifenSuche"
        Me.cmdStartReifenSuche.Size = New System.Drawing.Size(116, 30)
        Me.cmdStartReifenSuche.TabIndex = 9
        Me.cmdStartReifenSuche.Text = "Suche starten"
        Me.cmdStartReifenSuche.UseVisualStyleBackColor = True
        '
        'lblProfil
        '
        Me.lblProfil.AutoSize = True
        Me.lblProfil.Location = New System.Drawing.Point(30, 63)
        Me.lblProfil.Name = "lblProfil"
        Me.lblProfil.Size = New System.Drawing.Size(30, 13)
        Me.lblProfil.TabIndex = 3
        Me.lblProfil.Text = "Profil"
        '
        'cboProfil
        '
        Me.cboProfil.FormattingEnabled = True
        Me.cboProfil.Location = New System.Drawing.Point(66, 60)
        Me.cboProfil.Name = "cboProfil"
        Me.cboProfil.Size = New System.Drawing.Size(216, 21)
        Me.cboProfil.TabIndex = 1
        '
        'lblFabrikat
        '
        Me.lblFabrikat.AutoSize = True
        Me.lblFabrikat.Location = New System.Drawing.Point(15, 30)
        Me.lblFabrikat.Name = "lblFabrikat"
        Me.lblFabrikat.Size = New System.Drawing.Size(45, 13)
        Me.lblFabrikat.TabIndex = 1
        Me.lblFabrikat.Text = "Fabrikat"
        '
        'cboFabrikat
        '
        Me.cboFabrikat.FormattingEnabled = True
        Me.cboFabrikat.Location = New System.Drawing.Point(66, 27)
        Me.cboFabrikat.Name = "cboFabrikat"
        Me.cboFabrikat.Size = New System.Drawing.Size(180, 21)
        Me.cboFabrikat.TabIndex = 0
        '
        'frmReifen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1351, 683)
        Me.Controls.Add(Me.gbxFilterReifen)
        Me.Controls.Add(Me.gbxReifen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReifen"
        Me.Text = "Reifen-Liste"
        Me.gbxReifen.ResumeLayout(False)
        CType(Me.dgvReifen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFilterReifen.ResumeLayout(False)
        Me.gbxFilterReifen.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxReifen As GroupBox
    Friend WithEvents dgvReifen As DataGridView
    Friend WithEvents gbxFilterReifen As GroupBox
    Friend WithEvents lblFabrikat As Label
    Friend WithEvents cboFabrikat As ComboBox
    Friend WithEvents lblProfil As Label
    Friend WithEvents cboProfil As ComboBox
    Friend WithEvents cmdStartReifenSuche As Button
    Friend WithEvents cmdZurücksetzen As Button
    Friend WithEvents lblLastIndex As Label
    Friend WithEvents cboLastIndex As ComboBox
    Friend WithEvents txtKennzeichen As TextBox
    Friend WithEvents lblKennzeichen As Label
    Friend WithEvents lblDatenquelle As Label
    Friend WithEvents cboDatenquelle As ComboBox
    Friend WithEvents txtMatchCode As TextBox
    Friend WithEvents lblMatchCode As Label
    Friend WithEvents lblSpeedIndex As Label
    Friend WithEvents cboSpeedIndex As ComboBox
    Friend WithEvents cmdMatchCodeÜbergeben As Button
    Friend WithEvents optGanzjahr As RadioButton
    Friend WithEvents optSaison As RadioButton
End Class
