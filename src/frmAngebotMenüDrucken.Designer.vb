<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotMenüDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotMenüDrucken))
        Me.gbAuswahl = New System.Windows.Forms.GroupBox()
        Me.optOhneMailAdresse = New System.Windows.Forms.RadioButton()
        Me.optAlleAngebote = New System.Windows.Forms.RadioButton()
        Me.cmdAngebotDrucken = New System.Windows.Forms.Button()
        Me.gbAuswahl.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAuswahl
        '
        Me.gbAuswahl.Controls.Add(Me.optOhneMailAdresse)
        Me.gbAuswahl.Controls.Add(Me.optAlleAngebote)
        Me.gbAuswahl.Location = New System.Drawing.Point(12, 12)
        Me.gbAuswahl.Name = "gbAuswahl"
        Me.gbAuswahl.Size = New System.Drawing.Size(418, 53)
        Me.gbAuswahl.TabIndex = 0
        Me.gbAuswahl.TabStop = False
        Me.gbAuswahl.Text = "Druckoptionen"
        '
        'optOhneMailAdresse
        '
        Me.optOhneMailAdresse.AutoSize = True
        Me.optOhneMailAdresse.Checked = True
        Me.optOhneMailAdresse.Location = New System.Drawing.Point(108, 21)
        Me.optOhneMailAdresse.Name = "optOhneMailAdresse"
        Me.optOhneMailAdresse.Size = New System.Drawing.Size(240, 17)
        Me.optOhneMailAdresse.TabIndex = 1
        Me.optOhneMailAdresse.TabStop = True
        Me.optOhneMailAdresse.Text = "Alle Angebote außer Kunden mit Mail-Adresse"
        Me.optOhneMailAdresse.UseVisualStyleBackColor = True
        '
        'optAlleAngebote
        '
        Me.optAlleAngebote.AutoSize = True
        Me.optAlleAngebote.Location = New System.Drawing.Point(11, 21)
        Me.optAlleAngebote.Name = "optAlleAngebote"
        Me.optAlleAngebote.Size = New System.Drawing.Size(91, 17)
        Me.optAlleAngebote.TabIndex = 0
        Me.optAlleAngebote.Text = "Alle Angebote"
        Me.optAlleAngebote.UseVisualStyleBackColor = True
        '
        'cmdAngebotDrucken
        '
        Me.cmdAngebotDrucken.Location = New System.Drawing.Point(252, 80)
        Me.cmdAngebotDrucken.Name = "cmdAngebotDrucken"
        Me.cmdAngebotDrucken.Size = New System.Drawing.Size(178, 30)
        Me.cmdAngebotDrucken.TabIndex = 7
        Me.cmdAngebotDrucken.Text = "drucken (Standarddrucker)"
        Me.cmdAngebotDrucken.UseVisualStyleBackColor = True
        '
        'frmAngebotMenüDrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 127)
        Me.Controls.Add(Me.cmdAngebotDrucken)
        Me.Controls.Add(Me.gbAuswahl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAngebotMenüDrucken"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Angebote drucken (PDF)"
        Me.gbAuswahl.ResumeLayout(False)
        Me.gbAuswahl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbAuswahl As GroupBox
    Friend WithEvents cmdAngebotDrucken As Button
    Friend WithEvents optOhneMailAdresse As RadioButton
    Friend WithEvents optAlleAngebote As RadioButton
End Class
