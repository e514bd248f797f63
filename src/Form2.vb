''' <summary>
''' Gates access to Form1 behind a password kept in the current user's registry key, where value "b"
''' holds the password and value "m" marks that a default was seeded. Load seeds the default once.
''' Button1 or Enter checks TextBox2 against "b". Button2 reveals the controls that Button3 uses to
''' replace it. Closing this form ends the application.
''' </summary>
Public Class Form2

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Label1.Visible = True
        TextBox1.Visible = True
        Button3.Visible = True
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' TextBox2 must hold the current password before TextBox1 is saved as the new one; both
        ' outcomes then hide those controls and clear both boxes.
        If TextBox2.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\dorviza", "b", Nothing) Then

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\dorviza", "b", TextBox1.Text)
            MsgBox("تم تغيير كلمة السر")
        Else
            MsgBox("كلمة السر خاطئة")
        End If

        Label1.Visible = False
        TextBox1.Visible = False
        Button3.Visible = False
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    Private Sub Form2_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End

    End Sub

    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Testing "m" rather than "b" keeps a changed password from being reset to the default on
        ' later launches.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\dorviza", "m", Nothing) Is Nothing Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\dorviza", "b", "1234")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\dorviza", "m", "1")
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If TextBox2.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\dorviza", "b", Nothing) Then

            ' Hide, not Close, so FormClosed's End does not stop the application while Form1 is
            ' open.
            Me.Hide()
            Form1.Show()

        Else
            MsgBox("كلمة السر خاطئة")
            TextBox2.Text = ""
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Enter submits the password through Button1's check.
        If e.KeyChar = ControlChars.Cr Then
            Button1.PerformClick()
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
End Class
