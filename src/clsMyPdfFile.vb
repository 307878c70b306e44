Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Diagnostics

''' <summary>
''' A one-page document with a fixed heading and a greeting built from FirstName and LastName. Print
''' raises BeginPrint, PrintPage and EndPrint, which are handled below. HasMorePages is never set,
''' so exactly one page is produced.
''' </summary>
Public Class clsMyPdfFile
    Inherits PrintDocument

    Public Property FirstName As String
    Public Property LastName As String

    Private ReadOnly LogoFont As Font
    Private ReadOnly BodyFont As Font

    Public Sub New(firstName As String, lastName As String)
        MyBase.New()

        Me.FirstName = firstName
        Me.LastName = lastName
        ' The fonts are created once per instance and reused on every page.
        Me.LogoFont = New Font("Segoe UI", 18, FontStyle.Bold)
        Me.BodyFont = New Font("Segoe UI", 12)

        ' Standard-Drucker festlegen
        SetDefaultPrinter()

    End Sub

    Private Sub SetDefaultPrinter()

        ' The printer is chosen by name, so it must be installed under exactly that name for
        ' printing to work.
        Me.PrinterSettings.PrinterName = "Microsoft Print To PDF"

    End Sub

    Private Sub MyPdfFile_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles Me.BeginPrint
        Debug.WriteLine("Started printing")

    End Sub

    Private Sub MyPdfFile_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Me.PrintPage

        Debug.WriteLine("PrintPage")

        ' Positions are in hundredths of an inch, so the greeting at 250 sits two inches below the
        ' heading at 50.
        DrawHeader(e.Graphics)
        DrawBody(e.Graphics)
        DrawFooter(e.Graphics)

    End Sub

    Private Sub DrawHeader(ByVal g As Graphics)

        g.DrawString("My Company", Me.LogoFont, Brushes.Black, New Point(50, 50))

    End Sub

    Private Sub DrawBody(ByVal g As Graphics)

        g.DrawString($"Hello, {FirstName} {LastName}", Me.BodyFont, Brushes.Black, New Point(50, 250))

    End Sub

    ''' <summary>
    ''' Draws nothing, so the page has no footer.
    ''' </summary>
    Private Sub DrawFooter(ByVal g As Graphics)

    End Sub

    Private Sub MyPdfFile_EndPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles Me.EndPrint
        Debug.WriteLine("Ended printing")

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Me.LogoFont.Dispose()
            Me.BodyFont.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
