' Answers the program's message boxes and modal dialogs for the tests, as a person would: each
' expected window is named by a part of its title and answered in the order given. A modal window
' that no test expects is closed with Cancel and fails the test.
Module Dialogs
    Private ReadOnly expected As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly answered As New List(Of Form)
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly unexpected As New List(Of String)
    Private WithEvents ticker As New Timer With {.Interval = 50}

    Public Sub Answer(ByVal title As String, ByVal result As DialogResult)
        Answer(title, Sub(f) f.DialogResult = result)
    End Sub

    Public Sub Answer(ByVal title As String, ByVal act As Action(Of Form))
        expected.Add(New KeyValuePair(Of String, Action(Of Form))(title, act))
        ticker.Enabled = True
    End Sub

    ' The title and text of the windows answered so far, one string each.
    Public Function Shown() As String
        Return String.Join(vbLf, Seen)
    End Function

    Public Sub Reset()
        expected.Clear() : Seen.Clear() : unexpected.Clear()
        ticker.Enabled = True
    End Sub

    Public Sub CheckNoneLeft()
        If unexpected.Count > 0 Then Throw New Exception("unexpected window: " & String.Join(" / ", unexpected))
        If expected.Count > 0 Then Throw New Exception("window not shown: " & expected(0).Key)
    End Sub

    ' Pumps the message loop until the condition holds; fails after the timeout.
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 10)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New Exception("timed out waiting for " & what)
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' The text of a dialog's controls, for the tests to read what it showed.
    Private Function Texts(ByVal c As Control) As String
        Return String.Join(" ", c.Controls.Cast(Of Control)().Select(Function(x) x.Text & " " & Texts(x)))
    End Function

    ' A closed dialog may be shown again (a default instance) before the next tick: forget it at once.
    Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
        If DirectCast(sender, Form).Visible Then Return
        answered.Remove(DirectCast(sender, Form))
        RemoveHandler DirectCast(sender, Form).VisibleChanged, AddressOf Hidden
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        answered.RemoveAll(Function(f) f.IsDisposed OrElse Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Not f.Modal OrElse answered.Contains(f) Then Continue For
            answered.Add(f)
            AddHandler f.VisibleChanged, AddressOf Hidden
            Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim line As String = f.Text & ": " & If(text Is Nothing, Texts(f), CStr(text.GetValue(f)))
            Dim i As Integer = expected.FindIndex(Function(x) f.Text.Contains(x.Key))
            If i < 0 Then
                unexpected.Add(line)
                f.DialogResult = DialogResult.Cancel
            Else
                Seen.Add(line)
                Dim act As Action(Of Form) = expected(i).Value
                expected.RemoveAt(i)
                ' Run after this tick, so that a dialog the action opens is answered too.
                f.BeginInvoke(act, f)
            End If
        Next
    End Sub
End Module
