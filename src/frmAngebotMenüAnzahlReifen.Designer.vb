<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotMenüAnzahlReifen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotMenüAnzahlReifen))
        Me.gbAktuelleAnzahlReifen = New System.Windows.Forms.GroupBox()
        Me.cmdStückzahlReifenÄndern = New System.Windows.Forms.Button()
        Me.lblSucheStückZahlReifen = New System.Windows.Forms.Label()
        Me.cboSucheStückZahlReifen = New System.Windows.Forms.ComboBox()
        Me.gbAktuelleAnzahlReifen.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAktuelleAnzahlReifen
        '
        Me.gbAktuelleAnzahlReifen.Controls.Add(Me.cmdStückzahlReifenÄndern)
        Me.gbAktuelleAnzahlReifen.Controls.Add(Me.lblSucheStückZahlReifen)
        Me.gbAktuelleAnzahlReifen.Controls.Add(Me.cboSucheStückZahlReifen)
        Me.gbAktuelleAnzahlReifen.Location = New System.Drawing.Point(12, 12)
        Me.gbAktuelleAnzahlReifen.Name = "gbAktuelleAnzahlReifen"
        Me.gbAktuelleAnzahlReifen.Size = New System.Drawing.Size(291, 112)
        Me.gbAktuelleAnzahlReifen.TabIndex = 0
        Me.gbAktuelleAnzahlReifen.TabStop = False
        Me.gbAktuelleAnzahlReifen.Text = "Reifenanzahl aktuell:"
        '
        'cmdStückzahlReifenÄndern
        '
        Me.cmdStückzahlReifenÄndern.Location = New System.Drawing.Point(108, 64)
        Me.cmdStückzahlReifenÄndern.Name = "cmdStückzahlReifenÄndern"
        Me.cmdStückzahlReifenÄndern.Size = New System.Drawing.Size(170, 36)
        Me.cmdStückzahlReifenÄndern.TabIndex = 33
        Me.cmdStückzahlReifenÄndern.Text = "Stückzahl Reifen auf ... ändern"
        Me.cmdStückzahlReifenÄndern.UseVisualStyleBackColor = True
        '
        'lblSucheStückZahlReifen
        '
        Me.lblSucheStückZahlReifen.AutoSize = True
        Me.lblSucheStückZahlReifen.Location = New System.Drawing.Point(17, 29)
        Me.lblSucheStückZahlReifen.Name = "lblSucheStückZahlReifen"
        Me.lblSucheStückZahlReifen.Size = New System.Drawing.Size(125, 13)
        Me.lblSucheStückZahlReifen.TabIndex = 32
        Me.lblSucheStückZahlReifen.Text = "Stückzahl Reifen wählen"
        '
        'cboSucheStückZahlReifen
        '
        Me.cboSucheStückZahlReifen.FormattingEnabled = True
        Me.cboSucheStückZahlReifen.Location = New System.Drawing.Point(146, 26)
        Me.cboSucheStückZahlReifen.Name = "cboSucheStückZahlReifen"
        Me.cboSucheStückZahlReifen.Size = New System.Drawing.Size(44, 21)
        Me.cboSucheStückZahlReifen.TabIndex = 31
        '
        'frmAngebotMenüAnzahlReifen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(315, 138)
        Me.Controls.Add(Me.gbAktuelleAnzahlReifen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAngebotMenüAnzahlReifen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anzahl der Reifen für das erste Angebot ändern"
        Me.gbAktuelleAnzahlReifen.ResumeLayout(False)
        Me.gbAktuelleAnzahlReifen.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbAktuelleAnzahlReifen As System.Windows.Forms.GroupBox
    Friend WithEvents lblSucheStückZahlReifen As System.Windows.Forms.Label
    Friend WithEvents cboSucheStückZahlReifen As System.Windows.Forms.ComboBox
    Friend WithEvents cmdStückzahlReifenÄndern As System.Windows.Forms.Button
End Class
