' Stand-in for Adobe Acrobat (not on this machine) and for the printer it prints to.
' "Acrobat.exe file.pdf" shows the PDF: the stand-in notes it in Ablage\Geöffnet.txt.
' "Acrobat.exe /N /T file.pdf" prints it silently: the PDF lands in Ablage\Drucker.
' Ablage lies in the working folder, which the program hands on (its own folder).
Imports System.IO

Module Acrobat

    Function Main(args As String()) As Integer
        Dim ablage As String = Directory.CreateDirectory(Path.Combine(Environment.CurrentDirectory, "Ablage")).FullName
        If args.Length = 3 AndAlso args(0).ToUpper() = "/N" AndAlso args(1).ToUpper() = "/T" Then
            Dim strPdf As String = Datei(args(2))
            Dim drucker As String = Directory.CreateDirectory(Path.Combine(ablage, "Drucker")).FullName
            File.Copy(strPdf, Path.Combine(drucker, Path.GetFileName(strPdf)), True)
        ElseIf args.Length = 1 Then
            Dim strPdf As String = Datei(args(0))
            If Not File.Exists(strPdf) Then Throw New FileNotFoundException("PDF nicht gefunden.", strPdf)
            File.AppendAllText(Path.Combine(ablage, "Geöffnet.txt"), "Acrobat" & vbTab & strPdf & vbLf)
        Else
            Console.Error.WriteLine("Aufruf: Acrobat.exe datei.pdf | Acrobat.exe /N /T datei.pdf")
            Return 1
        End If
        Return 0
    End Function

    ''' <summary>A Windows path with backslashes as the file it names here.</summary>
    Private Function Datei(strPfad As String) As String
        Return Path.GetFullPath(strPfad.Replace("\"c, "/"c))
    End Function

End Module
