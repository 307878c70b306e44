<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotMenüFelgenWechsel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotMenüFelgenWechsel))
        Me.dgvGanzjahresReifen = New System.Windows.Forms.DataGridView()
        Me.gbFelgenwechel = New System.Windows.Forms.GroupBox()
        Me.lblNeueReifengröße = New System.Windows.Forms.Label()
        Me.gbKunde = New System.Windows.Forms.GroupBox()
        Me.cmdAngebotErstellen = New System.Windows.Forms.Button()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.txtSucheMatchCode = New System.Windows.Forms.TextBox()
        Me.lblSucheMatchCode = New System.Windows.Forms.Label()
        CType(Me.dgvGanzjahresReifen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFelgenwechel.SuspendLayout()
        Me.gbKunde.SuspendLayout()
        Me.gbFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvGanzjahresReifen
        '
        Me.dgvGanzjahresReifen.AllowUserToAddRows = False
        Me.dgvGanzjahresReifen.AllowUserToDeleteRows = False
        Me.dgvGanzjahresReifen.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvGanzjahresReifen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGanzjahresReifen.Location = New System.Drawing.Point(15, 22)
        Me.dgvGanzjahresReifen.MultiSelect = False
        Me.dgvGanzjahresReifen.Name = "dgvGanzjahresReifen"
        Me.dgvGanzjahresReifen.ReadOnly = True
        Me.dgvGanzjahresReifen.RowHeadersVisible = False
        Me.dgvGanzjahresReifen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvGanzjahresReifen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGanzjahresReifen.Size = New System.Drawing.Size(159, 154)
        Me.dgvGanzjahresReifen.TabIndex = 1
        '
        'gbFelgenwechel
        '
        Me.gbFelgenwechel.Controls.Add(Me.dgvGanzjahresReifen)
        Me.gbFelgenwechel.Location = New System.Drawing.Point(12, 12)
        Me.gbFelgenwechel.Name = "gbFelgenwechel"
        Me.gbFelgenwechel.Size = New System.Drawing.Size(190, 192)
        Me.gbFelgenwechel.TabIndex = 4
        Me.gbFelgenwechel.TabStop = False
        Me.gbFelgenwechel.Text = "Bitte die Dimension wählen!"
        '
        'lblNeueReifengröße
        '
        Me.lblNeueReifengröße.AutoSize = True
        Me.lblNeueReifengröße.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNeueReifengröße.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblNeueReifengröße.Location = New System.Drawing.Point(9, 28)
        Me.lblNeueReifengröße.Name = "lblNeueReifengröße"
        Me.lblNeueReifengröße.Size = New System.Drawing.Size(159, 18)
        Me.lblNeueReifengröße.TabIndex = 6
        Me.lblNeueReifengröße.Text = "Neue Reifengröße..."
        '
        'gbKunde
        '
        Me.gbKunde.Controls.Add(Me.lblNeueReifengröße)
        Me.gbKunde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbKunde.ForeColor = System.Drawing.Color.OrangeRed
        Me.gbKunde.Location = New System.Drawing.Point(221, 86)
        Me.gbKunde.Name = "gbKunde"
        Me.gbKunde.Size = New System.Drawing.Size(354, 67)
        Me.gbKunde.TabIndex = 7
        Me.gbKunde.TabStop = False
        Me.gbKunde.Text = "Für das Fahrzeug mit dem amtlichen Kennzeichen"
        '
        'cmdAngebotErstellen
        '
        Me.cmdAngebotErstellen.Enabled = False
        Me.cmdAngebotErstellen.Location = New System.Drawing.Point(221, 174)
        Me.cmdAngebotErstellen.Name = "cmdAngebotErstellen"
        Me.cmdAngebotErstellen.Size = New System.Drawing.Size(354, 30)
        Me.cmdAngebotErstellen.TabIndex = 2
        Me.cmdAngebotErstellen.Text = "Angebote erstellen"
        Me.cmdAngebotErstellen.UseVisualStyleBackColor = True
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.txtSucheMatchCode)
        Me.gbFilter.Controls.Add(Me.lblSucheMatchCode)
        Me.gbFilter.Location = New System.Drawing.Point(221, 12)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(354, 56)
        Me.gbFilter.TabIndex = 20
        Me.gbFilter.TabStop = False
        Me.gbFilter.Text = "Filter für Reifendimension (Breite, Höhe, Größe: z.B. 2256017)"
        '
        'txtSucheMatchCode
        '
        Me.txtSucheMatchCode.Location = New System.Drawing.Point(77, 22)
        Me.txtSucheMatchCode.Name = "txtSucheMatchCode"
        Me.txtSucheMatchCode.Size = New System.Drawing.Size(60, 20)
        Me.txtSucheMatchCode.TabIndex = 0
        '
        'lblSucheMatchCode
        '
        Me.lblSucheMatchCode.AutoSize = True
        Me.lblSucheMatchCode.Location = New System.Drawing.Point(10, 25)
        Me.lblSucheMatchCode.Name = "lblSucheMatchCode"
        Me.lblSucheMatchCode.Size = New System.Drawing.Size(61, 13)
        Me.lblSucheMatchCode.TabIndex = 29
        Me.lblSucheMatchCode.Text = "Matchcode"
        '
        'frmAngebotMenüFelgenWechsel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 221)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.cmdAngebotErstellen)
        Me.Controls.Add(Me.gbKunde)
        Me.Controls.Add(Me.gbFelgenwechel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAngebotMenüFelgenWechsel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Felgen wechsel"
        CType(Me.dgvGanzjahresReifen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFelgenwechel.ResumeLayout(False)
        Me.gbKunde.ResumeLayout(False)
        Me.gbKunde.PerformLayout()
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvGanzjahresReifen As DataGridView
    Friend WithEvents gbFelgenwechel As GroupBox
    Friend WithEvents lblNeueReifengröße As Label
    Friend WithEvents gbKunde As GroupBox
    Friend WithEvents cmdAngebotErstellen As Button
    Friend WithEvents gbFilter As GroupBox
    Friend WithEvents txtSucheMatchCode As TextBox
    Friend WithEvents lblSucheMatchCode As Label
End Class
