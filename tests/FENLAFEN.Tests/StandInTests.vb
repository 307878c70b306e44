''' <summary>Jobs that end in Outlook, Acrobat, the printer or the desktop's launcher (stand-ins in stubs/).</summary>
<Collection("Programm")>
Public Class StandInTests

    ''' <summary>
    ''' Runs the action and returns the contents of the files it added to the given folder of the
    ''' program; files that were there beforehand are left out, and a missing folder counts as empty
    ''' before the action.
    ''' </summary>
    Private Function NeueDateien(strOrdner As String, aktion As Action) As String()
        Dim ordner As String = Programm.Datei(strOrdner)
        Dim vorher = If(Directory.Exists(ordner), Directory.GetFiles(ordner), {})
        aktion()
        Return Directory.GetFiles(ordner).Except(vorher).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    <Fact>
    Public Sub Feedback_aus_FrmStart_und_frmMain_zeigt_die_Mail_an()
        Programm.Starten()
        ' Both clicks go into one job on the program's thread, so both drafts exist when
        ' NeueDateien compares the folder.
        Dim mails = NeueDateien("Ablage\Outlook\Entwürfe", Sub() Oberflaeche.Ausführen(Sub()
                                                                                           FENLAFEN.My.MyProject.Forms.FrmStart.smiInfoFeedback.PerformClick()
                                                                                           FENLAFEN.My.MyProject.Forms.frmMain.smiInfoFeedback.PerformClick()
                                                                                       End Sub))
        Assert.Equal(2, mails.Length)
        Assert.Single(mails, Function(m) m.Contains("To: feedback@support.example") AndAlso m.Contains("Subject: Feedback FENLAFEN"))
        Assert.Single(mails, Function(m) m.Contains("To: feedback@fenlafen.example"))
    End Sub

End Class
