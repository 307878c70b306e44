''' <summary>
''' Holds the replacement thresholds the user picks. The caller reads them after the dialog closes
''' with DialogResult.OK.
''' </summary>
Public Class frmProfilDOT

    ''' <summary>
    ''' Set by cmdÜbernehmen_Click through Integer.TryParse, so it is only meaningful when the
    ''' dialog returned OK.
    ''' </summary>
    Public Property intReifenalter As Integer
    Public Property dblMindesProfilTiefe As Double

    Private Sub frmProfilDOT_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Hides the title-bar close box so the normal way out is the button, which closes only
        ' after both values parse.
        Me.ControlBox = False

        LadeCbo()

    End Sub

    Private Sub LadeCbo()

        Dim strArrReifenalter() As String = {"6", "7", "8"}
        ' These values are formatted with the current culture, so Double.TryParse reads them back
        ' with the same decimal separator.
        Dim StrArrProfilTiefe() As String = {3.0, 3.5, 4.0, 4.5, 5.0, 5.5, 6.0}.Select(Function(d) d.ToString("0.0")).ToArray()

        With cboReifenalter
            .Items.AddRange(strArrReifenalter)
            .SelectedIndex = 0
        End With

        With cboMindesProfilTiefe
            .Items.AddRange(StrArrProfilTiefe)
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub cmdÜbernehmen_Click(sender As Object, e As EventArgs) Handles cmdÜbernehmen.Click

        ' Text is read instead of SelectedItem, so a value typed into the editable combo box is
        ' accepted too.
        Dim bolReifenalter As Boolean = Integer.TryParse(cboReifenalter.Text, intReifenalter)
        Dim bolMindesProfilTiefe As Boolean = Double.TryParse(cboMindesProfilTiefe.Text, dblMindesProfilTiefe)

        ' If either value fails to parse, the dialog simply stays open and shows no message.
        If bolReifenalter And bolMindesProfilTiefe Then

            Me.DialogResult = DialogResult.OK
            Me.Close()

        Else

            Exit Sub

        End If

    End Sub
End Class
