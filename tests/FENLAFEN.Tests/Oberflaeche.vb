Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's code on one thread of its own (the default form instances of My.Forms
''' belong to a thread) and answers the message boxes and input boxes that the jobs open, as a user
''' would.
''' </summary>
Friend Module Oberflaeche
    Private ReadOnly m_Aufträge As New BlockingCollection(Of Action)
    Private m_Thread As Thread
    ''' <summary>Answers for the next Yes/No boxes, in order; with none left the first button is pressed.</summary>
    Public ReadOnly Antworten As New Queue(Of String)
    ''' <summary>Text typed into the next input boxes, in order; with none left the proposal stays.</summary>
    Public ReadOnly Eingaben As New Queue(Of String)
    ''' <summary>Files to choose in the next open-file dialogs, in order; with none left the dialog is cancelled.</summary>
    Public ReadOnly Dateien As New Queue(Of String)
    ''' <summary>What a user does in a form of the program that a job opens as a dialog, by its type name.</summary>
    Public ReadOnly Formulare As New Dictionary(Of String, Action(Of Form))
    ''' <summary>The text of every message box the jobs showed.</summary>
    Public ReadOnly Meldungen As New List(Of String)

    Public Sub Ausführen(aktion As Action)
        If m_Thread Is Nothing Then
            m_Thread = New Thread(AddressOf Schleife) With {.IsBackground = True}
            m_Thread.SetApartmentState(ApartmentState.STA)
            m_Thread.Start()
        End If
        Dim fehler As Exception = Nothing
        Using fertig As New ManualResetEventSlim()
            m_Aufträge.Add(Sub()
                               Try
                                   aktion()
                                   ' X11 answers a shown window later: pump until its Shown event has come
                                   Dim ende As Date = Now.AddMilliseconds(200)
                                   Do
                                       Application.DoEvents()
                                       Thread.Sleep(5)
                                   Loop While Now < ende
                               Catch ex As Exception
                                   fehler = ex
                               End Try
                               fertig.Set()
                           End Sub)
            If Not fertig.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("Die Oberfläche antwortet nicht.")
        End Using
        If fehler IsNot Nothing Then Throw New Exception(fehler.ToString(), fehler)
    End Sub

    Private Sub Schleife()
        Dim uhr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler uhr.Tick, AddressOf DialogeBeantworten
        uhr.Start()
        For Each auftrag In m_Aufträge.GetConsumingEnumerable()
            auftrag()
        Next
    End Sub

    Private Sub DialogeBeantworten(sender As Object, e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim knöpfe = form.Controls.OfType(Of Button).ToList()
            If form.GetType().Name = "MessageBoxForm" Then
                Meldungen.Add(form.Text & ": " & CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)))
                Dim antwort As String = If(knöpfe.Count > 1 AndAlso Antworten.Count > 0, Antworten.Dequeue(), knöpfe(0).Text)
                knöpfe.First(Function(k) k.Text = antwort).PerformClick()
            ElseIf form.GetType().Name = "DialogForm" Then
                If Dateien.Count > 0 Then
                    form.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Dateien.Dequeue()
                    knöpfe.First(Function(k) k.Text = "Open").PerformClick()
                Else
                    knöpfe.First(Function(k) k.Text = "Cancel").PerformClick()
                End If
            ElseIf Formulare.ContainsKey(form.GetType().Name) AndAlso form.Visible Then
                Formulare(form.GetType().Name)(form)
            ElseIf form.GetType() Is GetType(Form) AndAlso knöpfe.Any(Function(k) k.Text = "OK") Then
                If Eingaben.Count > 0 Then form.Controls.OfType(Of TextBox).First().Text = Eingaben.Dequeue()
                knöpfe.First(Function(k) k.Text = "OK").PerformClick()
            End If
        Next
    End Sub

    ''' <summary>A click on a control, also on one that lies on a tab page not shown.</summary>
    Public Sub Klicken(steuerelement As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(steuerelement, {EventArgs.Empty})
    End Sub

    ''' <summary>Runs a private handler or routine of a form as its event would.</summary>
    Public Sub Aufrufen(ziel As Object, methode As String, ParamArray argumente() As Object)
        ziel.GetType().GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(ziel, argumente)
    End Sub
End Module
