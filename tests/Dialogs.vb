Imports System.Reflection

''' <summary>
''' Answers the modal dialogs the program opens and keeps their text: a message box with Yes and No
''' takes the next queued DialogResult, an input box the next queued String, a plain message box is
''' acknowledged, a print preview is closed once it has rendered. A WinForms Timer fires inside the
''' modal loop, so it finds the open dialog there.
''' </summary>
Public Module Dialogs
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Replies As New Queue(Of Object)
    Private WithEvents Ticker As Timer
    Private previewTicks As Integer

    Public Sub Expect(ParamArray answers As Object())
        Texts.Clear()
        Replies.Clear()
        For Each answer As Object In answers
            Replies.Enqueue(answer)
        Next
        If Ticker Is Nothing Then
            Ticker = New Timer With {.Interval = 40}
            Ticker.Start()
        End If
    End Sub

    Public Function Controls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If form.Visible AndAlso form.Modal Then Answer(form)
        Next
    End Sub

    Private Sub Answer(ByVal form As Form)
        If TypeOf form Is PrintPreviewDialog Then
            previewTicks += 1
            If previewTicks < 15 Then Return
            previewTicks = 0
            Texts.Add("preview")
            form.Close()
            Return
        End If
        Dim box As TextBox = Controls(form).OfType(Of TextBox)().FirstOrDefault()
        Texts.Add(String.Join(" | ", form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(form))).Concat(Controls(form).OfType(Of Label)().Select(Function(l) l.Text)).Where(Function(t) t <> "")))
        If box IsNot Nothing Then
            box.Text = If(Replies.Count > 0, CStr(Replies.Dequeue()), "")
            form.DialogResult = DialogResult.OK
        ElseIf Controls(form).OfType(Of Button)().Count() = 2 Then
            form.DialogResult = If(Replies.Count > 0, CType(Replies.Dequeue(), DialogResult), DialogResult.No)
        Else
            form.DialogResult = DialogResult.OK
        End If
    End Sub
End Module
