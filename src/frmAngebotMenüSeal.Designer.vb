<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAngebotMenüSeal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAngebotMenüSeal))
        Me.cmdSealÄndern = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdSealÄndern
        '
        Me.cmdSealÄndern.Location = New System.Drawing.Point(12, 12)
        Me.cmdSealÄndern.Name = "cmdSealÄndern"
        Me.cmdSealÄndern.Size = New System.Drawing.Size(268, 55)
        Me.cmdSealÄndern.TabIndex = 8
        Me.cmdSealÄndern.Text = "Seal-Reifen von ... auf ... ändern"
        Me.cmdSealÄndern.UseVisualStyleBackColor = True
        '
        'frmSealMenü
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(298, 80)
        Me.Controls.Add(Me.cmdSealÄndern)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSealMenü"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seal-Reifen ändern"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdSealÄndern As Button
End Class
