<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfilDOT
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
        Me.gpParameter = New System.Windows.Forms.GroupBox()
        Me.cboReifenalter = New System.Windows.Forms.ComboBox()
        Me.lblReifenalter = New System.Windows.Forms.Label()
        Me.lblMindesProfilTiefe = New System.Windows.Forms.Label()
        Me.cboMindesProfilTiefe = New System.Windows.Forms.ComboBox()
        Me.cmdÜbernehmen = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gpParameter.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpParameter
        '
        Me.gpParameter.Controls.Add(Me.Label2)
        Me.gpParameter.Controls.Add(Me.Label1)
        Me.gpParameter.Controls.Add(Me.cboReifenalter)
        Me.gpParameter.Controls.Add(Me.lblReifenalter)
        Me.gpParameter.Controls.Add(Me.lblMindesProfilTiefe)
        Me.gpParameter.Controls.Add(Me.cboMindesProfilTiefe)
        Me.gpParameter.Location = New System.Drawing.Point(12, 12)
        Me.gpParameter.Name = "gpParameter"
        Me.gpParameter.Size = New System.Drawing.Size(415, 94)
        Me.gpParameter.TabIndex = 1
        Me.gpParameter.TabStop = False
        Me.gpParameter.Text = "Bitte legen Sie die Parameter für die zu ersetzenden Kundenreifen fest!"
        '
        'cboReifenalter
        '
        Me.cboReifenalter.FormattingEnabled = True
        Me.cboReifenalter.Location = New System.Drawing.Point(326, 31)
        Me.cboReifenalter.Name = "cboReifenalter"
        Me.cboReifenalter.Size = New System.Drawing.Size(44, 21)
        Me.cboReifenalter.TabIndex = 2
        '
        'lblReifenalter
        '
        Me.lblReifenalter.AutoSize = True
        Me.lblReifenalter.Location = New System.Drawing.Point(105, 34)
        Me.lblReifenalter.Name = "lblReifenalter"
        Me.lblReifenalter.Size = New System.Drawing.Size(215, 13)
        Me.lblReifenalter.TabIndex = 45
        Me.lblReifenalter.Text = "Wie alt sollen die Kundereifen maximal sein?"
        '
        'lblMindesProfilTiefe
        '
        Me.lblMindesProfilTiefe.AutoSize = True
        Me.lblMindesProfilTiefe.Location = New System.Drawing.Point(22, 64)
        Me.lblMindesProfilTiefe.Name = "lblMindesProfilTiefe"
        Me.lblMindesProfilTiefe.Size = New System.Drawing.Size(298, 13)
        Me.lblMindesProfilTiefe.TabIndex = 41
        Me.lblMindesProfilTiefe.Text = "Welche Profiltiefe sollen die Kundenreifen mindestens haben?"
        '
        'cboMindesProfilTiefe
        '
        Me.cboMindesProfilTiefe.FormattingEnabled = True
        Me.cboMindesProfilTiefe.Location = New System.Drawing.Point(326, 61)
        Me.cboMindesProfilTiefe.Name = "cboMindesProfilTiefe"
        Me.cboMindesProfilTiefe.Size = New System.Drawing.Size(44, 21)
        Me.cboMindesProfilTiefe.TabIndex = 1
        '
        'cmdÜbernehmen
        '
        Me.cmdÜbernehmen.Location = New System.Drawing.Point(294, 119)
        Me.cmdÜbernehmen.Name = "cmdÜbernehmen"
        Me.cmdÜbernehmen.Size = New System.Drawing.Size(133, 31)
        Me.cmdÜbernehmen.TabIndex = 53
        Me.cmdÜbernehmen.Text = "Parameter übernehmen"
        Me.cmdÜbernehmen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(376, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Jahre"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(376, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "mm"
        '
        'frmProfilDOT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 159)
        Me.Controls.Add(Me.cmdÜbernehmen)
        Me.Controls.Add(Me.gpParameter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProfilDOT"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameter für den Reifenersatz"
        Me.gpParameter.ResumeLayout(False)
        Me.gpParameter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpParameter As System.Windows.Forms.GroupBox
    Friend WithEvents cboReifenalter As System.Windows.Forms.ComboBox
    Friend WithEvents lblReifenalter As System.Windows.Forms.Label
    Friend WithEvents lblMindesProfilTiefe As System.Windows.Forms.Label
    Friend WithEvents cboMindesProfilTiefe As System.Windows.Forms.ComboBox
    Friend WithEvents cmdÜbernehmen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
