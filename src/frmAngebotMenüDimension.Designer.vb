<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotMenüDimension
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotMenüDimension))
        Me.cmdDimensionÄndern = New System.Windows.Forms.Button()
        Me.lblSucheMatchCode = New System.Windows.Forms.Label()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.txtSucheMatchCode = New System.Windows.Forms.TextBox()
        Me.gbDimension = New System.Windows.Forms.GroupBox()
        Me.dgvReifenModelle = New System.Windows.Forms.DataGridView()
        Me.lblNeueDimension = New System.Windows.Forms.Label()
        Me.gbNeueDimension = New System.Windows.Forms.GroupBox()
        Me.gbFilter.SuspendLayout()
        Me.gbDimension.SuspendLayout()
        CType(Me.dgvReifenModelle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbNeueDimension.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDimensionÄndern
        '
        Me.cmdDimensionÄndern.Enabled = False
        Me.cmdDimensionÄndern.Location = New System.Drawing.Point(197, 20)
        Me.cmdDimensionÄndern.Name = "cmdDimensionÄndern"
        Me.cmdDimensionÄndern.Size = New System.Drawing.Size(104, 26)
        Me.cmdDimensionÄndern.TabIndex = 33
        Me.cmdDimensionÄndern.Text = "Dimension ändern"
        Me.cmdDimensionÄndern.UseVisualStyleBackColor = True
        '
        'lblSucheMatchCode
        '
        Me.lblSucheMatchCode.AutoSize = True
        Me.lblSucheMatchCode.Location = New System.Drawing.Point(12, 25)
        Me.lblSucheMatchCode.Name = "lblSucheMatchCode"
        Me.lblSucheMatchCode.Size = New System.Drawing.Size(93, 13)
        Me.lblSucheMatchCode.TabIndex = 29
        Me.lblSucheMatchCode.Text = "Neuer Matchcode"
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.txtSucheMatchCode)
        Me.gbFilter.Controls.Add(Me.lblSucheMatchCode)
        Me.gbFilter.Location = New System.Drawing.Point(12, 12)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(313, 56)
        Me.gbFilter.TabIndex = 22
        Me.gbFilter.TabStop = False
        Me.gbFilter.Text = "Filter für Reifendimension (Breite, Höhe, Größe: z.B. 2256017)"
        '
        'txtSucheMatchCode
        '
        Me.txtSucheMatchCode.Location = New System.Drawing.Point(114, 22)
        Me.txtSucheMatchCode.Name = "txtSucheMatchCode"
        Me.txtSucheMatchCode.Size = New System.Drawing.Size(60, 20)
        Me.txtSucheMatchCode.TabIndex = 0
        '
        'gbDimension
        '
        Me.gbDimension.Controls.Add(Me.dgvReifenModelle)
        Me.gbDimension.Location = New System.Drawing.Point(12, 78)
        Me.gbDimension.Name = "gbDimension"
        Me.gbDimension.Size = New System.Drawing.Size(228, 192)
        Me.gbDimension.TabIndex = 21
        Me.gbDimension.TabStop = False
        Me.gbDimension.Text = "Bitte die neue Dimension wählen!"
        '
        'dgvReifenModelle
        '
        Me.dgvReifenModelle.AllowUserToAddRows = False
        Me.dgvReifenModelle.AllowUserToDeleteRows = False
        Me.dgvReifenModelle.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvReifenModelle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReifenModelle.Location = New System.Drawing.Point(15, 22)
        Me.dgvReifenModelle.MultiSelect = False
        Me.dgvReifenModelle.Name = "dgvReifenModelle"
        Me.dgvReifenModelle.ReadOnly = True
        Me.dgvReifenModelle.RowHeadersVisible = False
        Me.dgvReifenModelle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvReifenModelle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReifenModelle.Size = New System.Drawing.Size(197, 154)
        Me.dgvReifenModelle.TabIndex = 1
        '
        'lblNeueDimension
        '
        Me.lblNeueDimension.AutoSize = True
        Me.lblNeueDimension.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNeueDimension.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblNeueDimension.Location = New System.Drawing.Point(12, 25)
        Me.lblNeueDimension.Name = "lblNeueDimension"
        Me.lblNeueDimension.Size = New System.Drawing.Size(16, 16)
        Me.lblNeueDimension.TabIndex = 6
        Me.lblNeueDimension.Text = "?"
        '
        'gbNeueDimension
        '
        Me.gbNeueDimension.Controls.Add(Me.lblNeueDimension)
        Me.gbNeueDimension.Controls.Add(Me.cmdDimensionÄndern)
        Me.gbNeueDimension.Location = New System.Drawing.Point(12, 280)
        Me.gbNeueDimension.Name = "gbNeueDimension"
        Me.gbNeueDimension.Size = New System.Drawing.Size(313, 60)
        Me.gbNeueDimension.TabIndex = 34
        Me.gbNeueDimension.TabStop = False
        Me.gbNeueDimension.Text = "Neue Dimension"
        '
        'frmAngebotMenüDimension
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(338, 354)
        Me.Controls.Add(Me.gbNeueDimension)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.gbDimension)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAngebotMenüDimension"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dimension des Kunden-Reifen ändern"
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        Me.gbDimension.ResumeLayout(False)
        CType(Me.dgvReifenModelle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbNeueDimension.ResumeLayout(False)
        Me.gbNeueDimension.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdDimensionÄndern As System.Windows.Forms.Button
    Friend WithEvents lblSucheMatchCode As System.Windows.Forms.Label
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents txtSucheMatchCode As System.Windows.Forms.TextBox
    Friend WithEvents gbDimension As System.Windows.Forms.GroupBox
    Friend WithEvents dgvReifenModelle As System.Windows.Forms.DataGridView
    Friend WithEvents lblNeueDimension As System.Windows.Forms.Label
    Friend WithEvents gbNeueDimension As System.Windows.Forms.GroupBox
End Class
