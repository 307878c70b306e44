' Stand-in for the desktop's launchers (not on this machine): the scripts xdg-open and explorer
' (on PATH) call it with their own name. It notes in Ablage\Geöffnet.txt of the working folder what
' it was asked to open, a Windows path as the file it names here, and returns at once.
Imports System.IO
Imports System.Text.RegularExpressions

Module Schreibtisch

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Aufruf: Schreibtisch.exe xdg-open|explorer ziel")
            Return 1
        End If
        ' explorer takes options before the path: "/e,/select,C:\Ordner\Datei"
        Dim teile As Match = Regex.Match(String.Join(" ", args.Skip(1)), "^((?:/\w+,)*)(.*)$")
        Dim ziel As String = teile.Groups(2).Value
        If Not ziel.Contains("://") Then ziel = Datei(ziel)
        Dim ablage As String = Directory.CreateDirectory(Path.Combine(Environment.CurrentDirectory, "Ablage")).FullName
        File.AppendAllText(Path.Combine(ablage, "Geöffnet.txt"), args(0) & vbTab & teile.Groups(1).Value & ziel & vbLf)
        Return 0
    End Function

    ''' <summary>
    ''' The file or folder a Windows path names. Mono hands on the arguments of a program through a
    ''' shell parser that drops unquoted backslashes ("C:\a\b" arrives as "C:ab"), so a path that
    ''' doesn't exist is looked up by its names in the folders that do.
    ''' </summary>
    Private Function Datei(strPfad As String) As String
        strPfad = strPfad.Replace("\"c, "/"c)
        If File.Exists(strPfad) OrElse Directory.Exists(strPfad) Then Return Path.GetFullPath(strPfad)
        Dim intSchnitt As Integer = strPfad.LastIndexOf("/"c)
        If intSchnitt < 0 Then Return strPfad
        Dim strOrdner As String = If(intSchnitt = 0, "/", strPfad.Substring(0, intSchnitt))
        Return If(Suchen(strOrdner, strPfad.Substring(intSchnitt + 1)), strPfad)
    End Function

    Private Function Suchen(strOrdner As String, strRest As String) As String
        If strRest = "" Then Return strOrdner
        If Not Directory.Exists(strOrdner) Then Return Nothing
        For Each strEintrag As String In Directory.GetFileSystemEntries(strOrdner)
            Dim strName As String = Path.GetFileName(strEintrag)
            If strRest.StartsWith(strName, StringComparison.OrdinalIgnoreCase) Then
                Dim strGefunden As String = If(strRest.Length = strName.Length, strEintrag, Suchen(strEintrag, strRest.Substring(strName.Length)))
                If strGefunden IsNot Nothing Then Return strGefunden
            End If
        Next
        Return Nothing
    End Function

End Module
