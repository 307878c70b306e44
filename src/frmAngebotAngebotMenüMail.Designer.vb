<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotAngebotMenüMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotAngebotMenüMail))
        Me.gbAuswahl = New System.Windows.Forms.GroupBox()
        Me.gbAnzahlDerZuSendendenAngebote = New System.Windows.Forms.GroupBox()
        Me.lblSendenBisDatensätzt = New System.Windows.Forms.Label()
        Me.nudSendenBisDatensätzt = New System.Windows.Forms.NumericUpDown()
        Me.lblSendenVonDatensätzt = New System.Windows.Forms.Label()
        Me.nudSendenVonDatensätzt = New System.Windows.Forms.NumericUpDown()
        Me.optAngeboteOhneVorschau = New System.Windows.Forms.RadioButton()
        Me.optAngeboteMitVorschau = New System.Windows.Forms.RadioButton()
        Me.cmdAngeboteSenden = New System.Windows.Forms.Button()
        Me.gbAuswahl.SuspendLayout()
        Me.gbAnzahlDerZuSendendenAngebote.SuspendLayout()
        CType(Me.nudSendenBisDatensätzt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSendenVonDatensätzt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbAuswahl
        '
        Me.gbAuswahl.Controls.Add(Me.gbAnzahlDerZuSendendenAngebote)
        Me.gbAuswahl.Controls.Add(Me.optAngeboteOhneVorschau)
        Me.gbAuswahl.Controls.Add(Me.optAngeboteMitVorschau)
        Me.gbAuswahl.Location = New System.Drawing.Point(12, 12)
        Me.gbAuswahl.Name = "gbAuswahl"
        Me.gbAuswahl.Size = New System.Drawing.Size(395, 147)
        Me.gbAuswahl.TabIndex = 0
        Me.gbAuswahl.TabStop = False
        Me.gbAuswahl.Text = "Mail-Optionen"
        '
        'gbAnzahlDerZuSendendenAngebote
        '
        Me.gbAnzahlDerZuSendendenAngebote.Controls.Add(Me.lblSendenBisDatensätzt)
        Me.gbAnzahlDerZuSendendenAngebote.Controls.Add(Me.nudSendenBisDatensätzt)
        Me.gbAnzahlDerZuSendendenAngebote.Controls.Add(Me.lblSendenVonDatensätzt)
        Me.gbAnzahlDerZuSendendenAngebote.Controls.Add(Me.nudSendenVonDatensätzt)
        Me.gbAnzahlDerZuSendendenAngebote.Location = New System.Drawing.Point(11, 53)
        Me.gbAnzahlDerZuSendendenAngebote.Name = "gbAnzahlDerZuSendendenAngebote"
        Me.gbAnzahlDerZuSendendenAngebote.Size = New System.Drawing.Size(366, 70)
        Me.gbAnzahlDerZuSendendenAngebote.TabIndex = 125
        Me.gbAnzahlDerZuSendendenAngebote.TabStop = False
        Me.gbAnzahlDerZuSendendenAngebote.Text = "Bereich der zu sendenden Angebote"
        '
        'lblSendenBisDatensätzt
        '
        Me.lblSendenBisDatensätzt.AutoSize = True
        Me.lblSendenBisDatensätzt.Location = New System.Drawing.Point(195, 30)
        Me.lblSendenBisDatensätzt.Name = "lblSendenBisDatensätzt"
        Me.lblSendenBisDatensätzt.Size = New System.Drawing.Size(74, 13)
        Me.lblSendenBisDatensätzt.TabIndex = 126
        Me.lblSendenBisDatensätzt.Text = "bis Kunden-ID"
        '
        'nudSendenBisDatensätzt
        '
        Me.nudSendenBisDatensätzt.Location = New System.Drawing.Point(275, 28)
        Me.nudSendenBisDatensätzt.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudSendenBisDatensätzt.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudSendenBisDatensätzt.Name = "nudSendenBisDatensätzt"
        Me.nudSendenBisDatensätzt.Size = New System.Drawing.Size(63, 20)
        Me.nudSendenBisDatensätzt.TabIndex = 125
        Me.nudSendenBisDatensätzt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSendenBisDatensätzt.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblSendenVonDatensätzt
        '
        Me.lblSendenVonDatensätzt.AutoSize = True
        Me.lblSendenVonDatensätzt.Location = New System.Drawing.Point(29, 30)
        Me.lblSendenVonDatensätzt.Name = "lblSendenVonDatensätzt"
        Me.lblSendenVonDatensätzt.Size = New System.Drawing.Size(73, 13)
        Me.lblSendenVonDatensätzt.TabIndex = 124
        Me.lblSendenVonDatensätzt.Text = "ab Kunden-ID"
        '
        'nudSendenVonDatensätzt
        '
        Me.nudSendenVonDatensätzt.Location = New System.Drawing.Point(108, 28)
        Me.nudSendenVonDatensätzt.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudSendenVonDatensätzt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSendenVonDatensätzt.Name = "nudSendenVonDatensätzt"
        Me.nudSendenVonDatensätzt.Size = New System.Drawing.Size(63, 20)
        Me.nudSendenVonDatensätzt.TabIndex = 123
        Me.nudSendenVonDatensätzt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSendenVonDatensätzt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optAngeboteOhneVorschau
        '
        Me.optAngeboteOhneVorschau.AutoSize = True
        Me.optAngeboteOhneVorschau.Location = New System.Drawing.Point(190, 21)
        Me.optAngeboteOhneVorschau.Name = "optAngeboteOhneVorschau"
        Me.optAngeboteOhneVorschau.Size = New System.Drawing.Size(187, 17)
        Me.optAngeboteOhneVorschau.TabIndex = 1
        Me.optAngeboteOhneVorschau.Text = " ohne Vorschau Angebote senden"
        Me.optAngeboteOhneVorschau.UseVisualStyleBackColor = True
        '
        'optAngeboteMitVorschau
        '
        Me.optAngeboteMitVorschau.AutoSize = True
        Me.optAngeboteMitVorschau.Checked = True
        Me.optAngeboteMitVorschau.Location = New System.Drawing.Point(11, 21)
        Me.optAngeboteMitVorschau.Name = "optAngeboteMitVorschau"
        Me.optAngeboteMitVorschau.Size = New System.Drawing.Size(173, 17)
        Me.optAngeboteMitVorschau.TabIndex = 0
        Me.optAngeboteMitVorschau.TabStop = True
        Me.optAngeboteMitVorschau.Text = "mit Vorschau Angebote senden"
        Me.optAngeboteMitVorschau.UseVisualStyleBackColor = True
        '
        'cmdAngeboteSenden
        '
        Me.cmdAngeboteSenden.Location = New System.Drawing.Point(312, 168)
        Me.cmdAngeboteSenden.Name = "cmdAngeboteSenden"
        Me.cmdAngeboteSenden.Size = New System.Drawing.Size(95, 30)
        Me.cmdAngeboteSenden.TabIndex = 8
        Me.cmdAngeboteSenden.Text = "senden"
        Me.cmdAngeboteSenden.UseVisualStyleBackColor = True
        '
        'frmAngebotAngebotMenüMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 205)
        Me.Controls.Add(Me.cmdAngeboteSenden)
        Me.Controls.Add(Me.gbAuswahl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAngebotAngebotMenüMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Angebote per E-Mail versenden (Outlook)"
        Me.gbAuswahl.ResumeLayout(False)
        Me.gbAuswahl.PerformLayout()
        Me.gbAnzahlDerZuSendendenAngebote.ResumeLayout(False)
        Me.gbAnzahlDerZuSendendenAngebote.PerformLayout()
        CType(Me.nudSendenBisDatensätzt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSendenVonDatensätzt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbAuswahl As GroupBox
    Friend WithEvents optAngeboteOhneVorschau As RadioButton
    Friend WithEvents optAngeboteMitVorschau As RadioButton
    Friend WithEvents cmdAngeboteSenden As Button
    Friend WithEvents gbAnzahlDerZuSendendenAngebote As GroupBox
    Friend WithEvents lblSendenVonDatensätzt As Label
    Friend WithEvents nudSendenVonDatensätzt As NumericUpDown
    Friend WithEvents lblSendenBisDatensätzt As Label
    Friend WithEvents nudSendenBisDatensätzt As NumericUpDown
End Class
