<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Answers the modal dialogs that a click opens on the test's own thread. Each tick the open
' message box or input box gets the next answer: the text to type into an input box, or the
' button to click in a message box ("OK" once the answers run out). Texts holds what each showed.
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private WithEvents ticker As New Timer With {.Interval = 100}

    Public Sub New(ParamArray answers As String())
        Me.answers = New Queue(Of String)(answers)
        ticker.Start()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs) Handles ticker.Tick
        Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
        If dialog Is Nothing Then Return
        Dim reply = If(answers.Count > 0, answers.Dequeue(), "OK")
        Dim box = dialog.Controls.OfType(Of TextBox).FirstOrDefault()
        If box Is Nothing Then
            Texts.Add(CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
        Else
            Texts.Add(dialog.Controls.OfType(Of Label).First().Text)
            box.Text = reply
            reply = "OK"
        End If
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = reply).PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub
End Class

Public Module Links
    ' A LinkLabel has no PerformClick: raise its LinkClicked as a click on its first link does.
    Public Sub ClickLink(link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub
End Module
