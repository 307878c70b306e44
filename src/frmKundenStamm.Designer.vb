<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKundenStamm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKundenStamm))
        Me.dgvKunden = New System.Windows.Forms.DataGridView()
        Me.gbxKundendaten = New System.Windows.Forms.GroupBox()
        Me.txtSucheVorname = New System.Windows.Forms.TextBox()
        Me.lblVorname = New System.Windows.Forms.Label()
        Me.txtSucheKennzeichen = New System.Windows.Forms.TextBox()
        Me.lblSucheKennzeichen = New System.Windows.Forms.Label()
        Me.txtSucheName = New System.Windows.Forms.TextBox()
        Me.lblSucheName = New System.Windows.Forms.Label()
        Me.cmdFiltern = New System.Windows.Forms.Button()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.txtFahrgestellNummer = New System.Windows.Forms.TextBox()
        Me.lblFahrgestellNummer = New System.Windows.Forms.Label()
        Me.lblStrasse = New System.Windows.Forms.Label()
        Me.txtSucheStrasse = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.txtSucheOrt = New System.Windows.Forms.TextBox()
        Me.lblPLZ = New System.Windows.Forms.Label()
        Me.txtSuchePLZ = New System.Windows.Forms.TextBox()
        CType(Me.dgvKunden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxKundendaten.SuspendLayout()
        Me.gbFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvKunden
        '
        Me.dgvKunden.AllowUserToAddRows = False
        Me.dgvKunden.AllowUserToDeleteRows = False
        Me.dgvKunden.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKunden.Location = New System.Drawing.Point(13, 19)
        Me.dgvKunden.MultiSelect = False
        Me.dgvKunden.Name = "dgvKunden"
        Me.dgvKunden.ReadOnly = True
        Me.dgvKunden.RowHeadersVisible = False
        Me.dgvKunden.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKunden.Size = New System.Drawing.Size(1463, 352)
        Me.dgvKunden.TabIndex = 2
        '
        'gbxKundendaten
        '
        Me.gbxKundendaten.Controls.Add(Me.dgvKunden)
        Me.gbxKundendaten.Location = New System.Drawing.Point(18, 98)
        Me.gbxKundendaten.Name = "gbxKundendaten"
        Me.gbxKundendaten.Size = New System.Drawing.Size(1494, 387)
        Me.gbxKundendaten.TabIndex = 3
        Me.gbxKundendaten.TabStop = False
        Me.gbxKundendaten.Text = "0 Datensätze"
        '
        'txtSucheVorname
        '
        Me.txtSucheVorname.Location = New System.Drawing.Point(78, 27)
        Me.txtSucheVorname.Name = "txtSucheVorname"
        Me.txtSucheVorname.Size = New System.Drawing.Size(80, 20)
        Me.txtSucheVorname.TabIndex = 1
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(23, 30)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(49, 13)
        Me.lblVorname.TabIndex = 48
        Me.lblVorname.Text = "Vorname"
        '
        'txtSucheKennzeichen
        '
        Me.txtSucheKennzeichen.Location = New System.Drawing.Point(944, 27)
        Me.txtSucheKennzeichen.Name = "txtSucheKennzeichen"
        Me.txtSucheKennzeichen.Size = New System.Drawing.Size(105, 20)
        Me.txtSucheKennzeichen.TabIndex = 6
        '
        'lblSucheKennzeichen
        '
        Me.lblSucheKennzeichen.AutoSize = True
        Me.lblSucheKennzeichen.Location = New System.Drawing.Point(869, 31)
        Me.lblSucheKennzeichen.Name = "lblSucheKennzeichen"
        Me.lblSucheKennzeichen.Size = New System.Drawing.Size(69, 13)
        Me.lblSucheKennzeichen.TabIndex = 46
        Me.lblSucheKennzeichen.Text = "Kennzeichen"
        '
        'txtSucheName
        '
        Me.txtSucheName.Location = New System.Drawing.Point(209, 27)
        Me.txtSucheName.Name = "txtSucheName"
        Me.txtSucheName.Size = New System.Drawing.Size(107, 20)
        Me.txtSucheName.TabIndex = 2
        '
        'lblSucheName
        '
        Me.lblSucheName.AutoSize = True
        Me.lblSucheName.Location = New System.Drawing.Point(168, 30)
        Me.lblSucheName.Name = "lblSucheName"
        Me.lblSucheName.Size = New System.Drawing.Size(35, 13)
        Me.lblSucheName.TabIndex = 41
        Me.lblSucheName.Text = "Name"
        '
        'cmdFiltern
        '
        Me.cmdFiltern.Location = New System.Drawing.Point(1372, 19)
        Me.cmdFiltern.Name = "cmdFiltern"
        Me.cmdFiltern.Size = New System.Drawing.Size(104, 33)
        Me.cmdFiltern.TabIndex = 8
        Me.cmdFiltern.Text = "Suche starten"
        Me.cmdFiltern.UseVisualStyleBackColor = True
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.txtFahrgestellNummer)
        Me.gbFilter.Controls.Add(Me.lblFahrgestellNummer)
        Me.gbFilter.Controls.Add(Me.lblStrasse)
        Me.gbFilter.Controls.Add(Me.txtSucheStrasse)
        Me.gbFilter.Controls.Add(Me.lblOrt)
        Me.gbFilter.Controls.Add(Me.txtSucheOrt)
        Me.gbFilter.Controls.Add(Me.lblPLZ)
        Me.gbFilter.Controls.Add(Me.txtSuchePLZ)
        Me.gbFilter.Controls.Add(Me.txtSucheVorname)
        Me.gbFilter.Controls.Add(Me.cmdFiltern)
        Me.gbFilter.Controls.Add(Me.lblSucheName)
        Me.gbFilter.Controls.Add(Me.lblVorname)
        Me.gbFilter.Controls.Add(Me.txtSucheName)
        Me.gbFilter.Controls.Add(Me.txtSucheKennzeichen)
        Me.gbFilter.Controls.Add(Me.lblSucheKennzeichen)
        Me.gbFilter.Location = New System.Drawing.Point(18, 12)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(1494, 71)
        Me.gbFilter.TabIndex = 52
        Me.gbFilter.TabStop = False
        Me.gbFilter.Text = "Filtern nach:"
        '
        'txtFahrgestellNummer
        '
        Me.txtFahrgestellNummer.Location = New System.Drawing.Point(1145, 27)
        Me.txtFahrgestellNummer.Name = "txtFahrgestellNummer"
        Me.txtFahrgestellNummer.Size = New System.Drawing.Size(205, 20)
        Me.txtFahrgestellNummer.TabIndex = 7
        '
        'lblFahrgestellNummer
        '
        Me.lblFahrgestellNummer.AutoSize = True
        Me.lblFahrgestellNummer.Location = New System.Drawing.Point(1070, 31)
        Me.lblFahrgestellNummer.Name = "lblFahrgestellNummer"
        Me.lblFahrgestellNummer.Size = New System.Drawing.Size(75, 13)
        Me.lblFahrgestellNummer.TabIndex = 56
        Me.lblFahrgestellNummer.Text = "Fahrgestell-Nr."
        '
        'lblStrasse
        '
        Me.lblStrasse.AutoSize = True
        Me.lblStrasse.Location = New System.Drawing.Point(613, 30)
        Me.lblStrasse.Name = "lblStrasse"
        Me.lblStrasse.Size = New System.Drawing.Size(38, 13)
        Me.lblStrasse.TabIndex = 54
        Me.lblStrasse.Text = "Straße"
        '
        'txtSucheStrasse
        '
        Me.txtSucheStrasse.Location = New System.Drawing.Point(657, 27)
        Me.txtSucheStrasse.Name = "txtSucheStrasse"
        Me.txtSucheStrasse.Size = New System.Drawing.Size(202, 20)
        Me.txtSucheStrasse.TabIndex = 5
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = True
        Me.lblOrt.Location = New System.Drawing.Point(435, 30)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(21, 13)
        Me.lblOrt.TabIndex = 52
        Me.lblOrt.Text = "Ort"
        '
        'txtSucheOrt
        '
        Me.txtSucheOrt.Location = New System.Drawing.Point(462, 27)
        Me.txtSucheOrt.Name = "txtSucheOrt"
        Me.txtSucheOrt.Size = New System.Drawing.Size(141, 20)
        Me.txtSucheOrt.TabIndex = 4
        '
        'lblPLZ
        '
        Me.lblPLZ.AutoSize = True
        Me.lblPLZ.Location = New System.Drawing.Point(329, 30)
        Me.lblPLZ.Name = "lblPLZ"
        Me.lblPLZ.Size = New System.Drawing.Size(27, 13)
        Me.lblPLZ.TabIndex = 50
        Me.lblPLZ.Text = "PLZ"
        '
        'txtSuchePLZ
        '
        Me.txtSuchePLZ.Location = New System.Drawing.Point(362, 27)
        Me.txtSuchePLZ.Name = "txtSuchePLZ"
        Me.txtSuchePLZ.Size = New System.Drawing.Size(59, 20)
        Me.txtSuchePLZ.TabIndex = 3
        '
        'frmKundenStamm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1524, 496)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.gbxKundendaten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKundenStamm"
        Me.Text = "Kunde suchen"
        CType(Me.dgvKunden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxKundendaten.ResumeLayout(False)
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvKunden As DataGridView
    Friend WithEvents gbxKundendaten As GroupBox
    Friend WithEvents txtSucheVorname As TextBox
    Friend WithEvents lblVorname As Label
    Friend WithEvents txtSucheKennzeichen As TextBox
    Friend WithEvents lblSucheKennzeichen As Label
    Friend WithEvents txtSucheName As TextBox
    Friend WithEvents lblSucheName As Label
    Friend WithEvents cmdFiltern As Button
    Friend WithEvents gbFilter As GroupBox
    Friend WithEvents lblStrasse As Label
    Friend WithEvents txtSucheStrasse As TextBox
    Friend WithEvents lblOrt As Label
    Friend WithEvents txtSucheOrt As TextBox
    Friend WithEvents lblPLZ As Label
    Friend WithEvents txtSuchePLZ As TextBox
    Friend WithEvents txtFahrgestellNummer As TextBox
    Friend WithEvents lblFahrgestellNummer As Label
End Class
