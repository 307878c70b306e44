''' <summary>Jobs that end in Outlook, Acrobat, the printer or the desktop's launcher (stand-ins in stubs/).</summary>
<Collection("Programm")>
Public Class StandInTests

    Private Function NeueDateien(strOrdner As String, aktion As Action) As String()
        Dim ordner As String = Programm.Datei(strOrdner)
        Dim vorher = If(Directory.Exists(ordner), Directory.GetFiles(ordner), {})
        aktion()
        Return Directory.GetFiles(ordner).Except(vorher).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>The HTML body of a mail file, which the mail client writes in base64.</summary>
    Friend Shared Function MailText(strMail As String) As String
        Dim teil = Text.RegularExpressions.Regex.Match(strMail, "content-type: text/html; charset=utf-8\r\ncontent-transfer-encoding: base64\r\n\r\n([^-]*?)\r\n\r\n", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(teil.Groups(1).Value.Replace(vbCrLf, "")))
    End Function

    <Fact>
    Public Sub Feedback_aus_FrmStart_und_frmMain_zeigt_die_Mail_an()
        Programm.Starten()
        Dim mails = NeueDateien("Ablage\Outlook\Entwürfe", Sub() Oberflaeche.Ausführen(Sub()
                                                                                           FENLAFEN.My.MyProject.Forms.FrmStart.smiInfoFeedback.PerformClick()
                                                                                           FENLAFEN.My.MyProject.Forms.frmMain.smiInfoFeedback.PerformClick()
                                                                                       End Sub))
        Assert.Equal(2, mails.Length)
        Assert.Single(mails, Function(m) m.Contains("To: feedback@support.example") AndAlso m.Contains("Subject: Feedback FENLAFEN"))
        Assert.Single(mails, Function(m) m.Contains("To: feedback@fenlafen.example"))
    End Sub

    <Fact>
    Public Sub Mail_mit_Anhang_wird_gesendet()
        Programm.Vorbereiten()
        Dim strPdf As String = Programm.Datei("Angebote\Mailtest.pdf")
        File.WriteAllText(strPdf, "%PDF-Test")
        File.WriteAllText(strPdf.Replace(".pdf", ".html"), "<p>Angebot</p>")
        Dim mails = NeueDateien("Ablage\Outlook\Gesendet", Sub() Oberflaeche.Ausführen(Sub() EmailMitOutlookVersenden("kunde@beispiel.example", "Ihr Angebot", "Guten Tag" & vbCrLf & "Herr Maier", True, g_strPfadTool & "\Angebote\Mailtest.pdf")))
        Dim mail As String = Assert.Single(mails)
        Assert.Contains("To: kunde@beispiel.example", mail)
        Assert.Contains("Subject: Ihr Angebot", mail)
        Assert.Equal("Guten Tag<br>Herr Maier", MailText(mail))
        Assert.Contains("filename=Mailtest.pdf", mail)
        Assert.Contains("filename=Mailtest.html", mail)
    End Sub

    <Fact>
    Public Sub PDF_wird_gedruckt_und_angezeigt()
        Programm.Vorbereiten()
        Assert.EndsWith("Acrobat.exe", g_strAcrobatExe)
        Dim strPdf As String = g_strPfadTool & "\Angebote\Drucktest.pdf"
        GetPDF_Angebot(strPdf.Replace(".pdf", ".html"), "<p>Drucktest</p>")
        Dim bolGedruckt As Boolean
        Oberflaeche.Ausführen(Sub() bolGedruckt = PdfDrucken(strPdf))
        Assert.True(bolGedruckt)
        Assert.Equal(File.ReadAllBytes(Programm.Datei("Angebote\Drucktest.pdf")), File.ReadAllBytes(Programm.Datei("Ablage\Drucker\Drucktest.pdf")))

        Dim intVorher As Integer = Programm.Geöffnet(0).Length
        Oberflaeche.Ausführen(Sub() PdfMitAcrobatAnzeigen(strPdf))
        Assert.Equal("Acrobat" & vbTab & Programm.Datei("Angebote\Drucktest.pdf"), Programm.Geöffnet(intVorher + 1).Last())
    End Sub

End Class
