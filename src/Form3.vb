' A contact form: clicking the button checks that the first two text boxes are filled, posts all
' three as a URL-encoded form to desktop_api.php under the configured portal address, and shows
' either the server's reply or the web error. Closing the form shows Form1 again.
Imports System
Imports System.Text
Imports System.Net
Imports System.IO


Public Class Form3

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If TextBox1.Text = "" Then
            MsgBox("من فضلك اكتب اسمك")
            Exit Sub
        End If

        If TextBox2.Text = "" Then
            MsgBox("من فضلك اكتب طريقة التواصل")
            Exit Sub
        End If

        Dim PostData As String
        Dim Request As HttpWebRequest
        Dim Reader As StreamReader
        Dim Writer As StreamWriter
        Dim ResponseData As String

        Try
            Request = DirectCast(WebRequest.Create(My.Settings.Portal & "desktop_api.php"), HttpWebRequest)

            Request.Method = "POST"
            Request.ContentType = "application/x-www-form-urlencoded"

            PostData = "type=Contact" &
                        "&sname=" & Uri.EscapeDataString(TextBox1.Text) &
                        "&Contact=" & Uri.EscapeDataString(TextBox2.Text) &
                        "&message=" & Uri.EscapeDataString(TextBox3.Text)

            ' Character count equals byte count here because EscapeDataString leaves only ASCII
            ' characters; one Arabic letter, for example, becomes six percent-escaped characters.
            Request.ContentLength = PostData.Length

            Writer = New StreamWriter(Request.GetRequestStream(), System.Text.Encoding.ASCII)

            Writer.Write(PostData)

            ' Closing the writer ends the request body, which must happen before GetResponse is
            ' called.
            Writer.Close()

            Reader = New StreamReader(Request.GetResponse().GetResponseStream())

            ResponseData = Reader.ReadToEnd()

            Reader.Close()
        Catch ex As WebException
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            Exit Sub
        End If

        MsgBox(ResponseData)

    End Sub

    Private Sub Form3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Brings back the default instance of Form1 whenever this form closes.
        Form1.Show()
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
