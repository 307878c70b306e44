<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaxUmsatz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaxUmsatz))
        Me.gbAngebot1 = New System.Windows.Forms.GroupBox()
        Me.lblAngebot1 = New System.Windows.Forms.Label()
        Me.gbAngebot3 = New System.Windows.Forms.GroupBox()
        Me.lblAngebot3 = New System.Windows.Forms.Label()
        Me.gbAngebot2 = New System.Windows.Forms.GroupBox()
        Me.lblAngebot2 = New System.Windows.Forms.Label()
        Me.gbAngebot1.SuspendLayout()
        Me.gbAngebot3.SuspendLayout()
        Me.gbAngebot2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAngebot1
        '
        Me.gbAngebot1.BackColor = System.Drawing.Color.White
        Me.gbAngebot1.Controls.Add(Me.lblAngebot1)
        Me.gbAngebot1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.gbAngebot1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAngebot1.Location = New System.Drawing.Point(12, 12)
        Me.gbAngebot1.Name = "gbAngebot1"
        Me.gbAngebot1.Size = New System.Drawing.Size(232, 54)
        Me.gbAngebot1.TabIndex = 43
        Me.gbAngebot1.TabStop = False
        Me.gbAngebot1.Text = "Summe erstes Angebot"
        '
        'lblAngebot1
        '
        Me.lblAngebot1.AutoSize = True
        Me.lblAngebot1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngebot1.Location = New System.Drawing.Point(12, 23)
        Me.lblAngebot1.Name = "lblAngebot1"
        Me.lblAngebot1.Size = New System.Drawing.Size(21, 20)
        Me.lblAngebot1.TabIndex = 52
        Me.lblAngebot1.Text = "..."
        '
        'gbAngebot3
        '
        Me.gbAngebot3.BackColor = System.Drawing.Color.White
        Me.gbAngebot3.Controls.Add(Me.lblAngebot3)
        Me.gbAngebot3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.gbAngebot3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAngebot3.Location = New System.Drawing.Point(12, 132)
        Me.gbAngebot3.Name = "gbAngebot3"
        Me.gbAngebot3.Size = New System.Drawing.Size(232, 54)
        Me.gbAngebot3.TabIndex = 44
        Me.gbAngebot3.TabStop = False
        Me.gbAngebot3.Text = "Summe drittes Angebot"
        '
        'lblAngebot3
        '
        Me.lblAngebot3.AutoSize = True
        Me.lblAngebot3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngebot3.Location = New System.Drawing.Point(12, 23)
        Me.lblAngebot3.Name = "lblAngebot3"
        Me.lblAngebot3.Size = New System.Drawing.Size(21, 20)
        Me.lblAngebot3.TabIndex = 52
        Me.lblAngebot3.Text = "..."
        '
        'gbAngebot2
        '
        Me.gbAngebot2.BackColor = System.Drawing.Color.White
        Me.gbAngebot2.Controls.Add(Me.lblAngebot2)
        Me.gbAngebot2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.gbAngebot2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAngebot2.Location = New System.Drawing.Point(12, 72)
        Me.gbAngebot2.Name = "gbAngebot2"
        Me.gbAngebot2.Size = New System.Drawing.Size(232, 54)
        Me.gbAngebot2.TabIndex = 45
        Me.gbAngebot2.TabStop = False
        Me.gbAngebot2.Text = "Summe zweites Angebot"
        '
        'lblAngebot2
        '
        Me.lblAngebot2.AutoSize = True
        Me.lblAngebot2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngebot2.Location = New System.Drawing.Point(12, 23)
        Me.lblAngebot2.Name = "lblAngebot2"
        Me.lblAngebot2.Size = New System.Drawing.Size(21, 20)
        Me.lblAngebot2.TabIndex = 52
        Me.lblAngebot2.Text = "..."
        '
        'frmMaxUmsatz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(262, 201)
        Me.Controls.Add(Me.gbAngebot2)
        Me.Controls.Add(Me.gbAngebot3)
        Me.Controls.Add(Me.gbAngebot1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaxUmsatz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "erzielbarer Umsatz"
        Me.gbAngebot1.ResumeLayout(False)
        Me.gbAngebot1.PerformLayout()
        Me.gbAngebot3.ResumeLayout(False)
        Me.gbAngebot3.PerformLayout()
        Me.gbAngebot2.ResumeLayout(False)
        Me.gbAngebot2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbAngebot1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAngebot1 As System.Windows.Forms.Label
    Friend WithEvents gbAngebot3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAngebot3 As System.Windows.Forms.Label
    Friend WithEvents gbAngebot2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAngebot2 As System.Windows.Forms.Label
End Class
