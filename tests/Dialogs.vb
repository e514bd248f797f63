Imports System.Reflection

''' <summary>
''' Answers the modal dialogs the program opens and keeps their text: a message box with Yes and No
''' takes the next queued DialogResult, an input box the next queued String, a plain message box is
''' acknowledged, a print preview (its pages built before it shows) is closed, its page images kept.
''' A WinForms Timer fires inside the modal loop, so it finds the open dialog there.
''' </summary>
Public Module Dialogs
    Public ReadOnly Texts As New List(Of String)
    Public ReadOnly Previews As New List(Of Image)
    Private ReadOnly Replies As New Queue(Of Object)
    Private WithEvents Ticker As Timer
    Private ReadOnly Answered As New HashSet(Of Form)

    Public Sub Expect(ParamArray answers As Object())
        Texts.Clear()
        Previews.Clear()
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

    ' Each dialog is answered once, after the tick: an answer may paint (and print) and open another dialog.
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Answered.RemoveWhere(Function(f) Not f.Visible)
        Dim open As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal AndAlso Not Answered.Contains(f)).ToArray()
        For Each form As Form In open
            Answered.Add(form)
            form.BeginInvoke(New MethodInvoker(Sub() Answer(form)))
        Next
    End Sub

    Private Sub Answer(ByVal form As Form)
        Try
            Reply(form)
        Finally
            Answered.Remove(form)
        End Try
    End Sub

    Private Sub Reply(ByVal form As Form)
        If form.GetType().Name = "PrintPreviewDialog" Then
            Texts.Add("preview")
            Previews.AddRange(Controls(form).OfType(Of PictureBox)().Select(Function(p) p.Image))
            form.Close()
            Return
        End If
        Dim box As TextBox = Controls(form).OfType(Of TextBox)().FirstOrDefault()
        Texts.Add(String.Join(" | ", form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(form))).Concat(Controls(form).OfType(Of Label)().Select(Function(l) l.Text)).Where(Function(t) t <> "")))
        If Controls(form).OfType(Of ComboBox)().Any() Then
            ' The printer dialog that PrintDocument1_BeginPrint opens: OK goes on to print.
            form.DialogResult = DialogResult.OK
        ElseIf box IsNot Nothing Then
            box.Text = If(Replies.Count > 0, CStr(Replies.Dequeue()), "")
            form.DialogResult = DialogResult.OK
        ElseIf Controls(form).OfType(Of Button)().Count() = 2 Then
            form.DialogResult = If(Replies.Count > 0, CType(Replies.Dequeue(), DialogResult), DialogResult.No)
        Else
            form.DialogResult = DialogResult.OK
        End If
    End Sub
End Module
