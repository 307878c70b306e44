' Stand-in for Microsoft Outlook (not on this machine): CreateObject("Outlook.Application") finds
' this class by its ProgId. A displayed mail is saved as a draft, a sent mail in the sent folder,
' each as an .eml file with recipient, subject, HTML body and the attached files, under
' Ablage\Outlook in the working folder. Only the members that FENLAFEN calls.
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Namespace Outlook

    <ProgId("Outlook.Application")>
    Public Class Application

        ''' <summary>0 (olMailItem) is the only kind that FENLAFEN creates.</summary>
        Public Function CreateItem(itemType As Integer) As MailItem
            If itemType <> 0 Then Throw New ArgumentException("Nur E-Mails (olMailItem = 0) werden unterstützt.")
            Return New MailItem()
        End Function

    End Class

    Public Class MailItem
        Public Property [To] As String = ""
        Public Property Subject As String = ""
        Public Property HTMLBody As String = ""
        Public ReadOnly Property Attachments As New Attachments()
        Private ReadOnly m_strName As String = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".eml"

        ''' <summary>Shows the mail: its current state is kept as a draft.</summary>
        Public Sub Display()
            Speichern("Entwürfe")
        End Sub

        Public Sub Send()
            Speichern("Gesendet")
            File.Delete(Path.Combine(Ordner("Entwürfe"), m_strName))
        End Sub

        Private Shared Function Ordner(strName As String) As String
            Return Directory.CreateDirectory(Path.Combine(Environment.CurrentDirectory, "Ablage", "Outlook", strName)).FullName
        End Function

        Private Sub Speichern(strOrdner As String)
            Using mail As New MailMessage() With {.From = New MailAddress(Environment.UserName & "@localhost"), .Subject = Subject, .Body = HTMLBody, .IsBodyHtml = True, .BodyEncoding = New System.Text.UTF8Encoding(False)}
                For Each strAn As String In [To].Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                    mail.To.Add(strAn.Trim())
                Next
                If mail.To.Count = 0 Then mail.To.Add(mail.From)
                ' read into memory: the program rewrites the offer files while the mail is open
                For Each strDatei As String In Attachments.Dateien
                    mail.Attachments.Add(New Attachment(New MemoryStream(File.ReadAllBytes(strDatei)), Path.GetFileName(strDatei)))
                Next
                ' The client writes the mail as an .eml file into a folder of its own, which is then
                ' moved under the item's name.
                Dim strTemp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
                Using client As New SmtpClient() With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = strTemp}
                    client.Send(mail)
                End Using
                Dim strZiel As String = Path.Combine(Ordner(strOrdner), m_strName)
                File.Delete(strZiel)
                File.Move(Directory.GetFiles(strTemp)(0), strZiel)
                Directory.Delete(strTemp)
            End Using
        End Sub
    End Class

    Public Class Attachments
        Friend ReadOnly Dateien As New List(Of String)

        ''' <summary>Like Outlook, a missing file is refused.</summary>
        Public Sub Add(strDatei As String)
            If Not File.Exists(strDatei) Then Throw New FileNotFoundException("Anlage nicht gefunden.", strDatei)
            Dateien.Add(strDatei)
        End Sub
    End Class

End Namespace
