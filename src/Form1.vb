' Loads the main form's lookup lists and student grid from an OLE DB database, then asks an update
' server whether to show a notice panel. The grade combo feeds the class query, and both feed the
' student query, so these three fills must run in this order. Every query opens a fresh adapter on
' one shared connection string. Closing the form ends the whole application.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring the controls WithEvents is what lets handler methods attach to their events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog

    ''' <summary>
    ''' End stops the entire process at once, so any other open forms or running work end with this
    ''' form.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End

    End Sub
    ' حمل الفومة
    Private Sub Form1_Load(sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        version = "1.1.2" ' اصدار البرنامج

        ' Setting the application culture changes how the current thread formats and parses dates
        ' and numbers, using the calendar and separators of Saudi Arabian Arabic.
        System.Windows.Forms.Application.CurrentCulture = System.Globalization.CultureInfo.GetCultureInfo("ar-SA")
        cdatabas()

        ' The connection is never opened explicitly, because Fill opens a closed connection and
        ' closes it again after each query.
        Dim conn As New OleDbConnection(conns)
        Dim comd As New OleDbDataAdapter("SELECT Case FROM Cases;", conn)

        Dim ds As New DataSet
        comd.Fill(ds)
        ComboBox3.DataSource = ds.Tables(0)
        ComboBox3.DisplayMember = "Case"


        '--اضافة المراحل
        comd = New OleDbDataAdapter("SELECT DISTINCT Grade FROM classtabel ;", conn)

        ds = New DataSet()
        comd.Fill(ds)
        ' Binding the table selects its first row, so ComboBox1.Text holds the first grade by the
        ' time the class query below reads it.
        ComboBox1.DataSource = ds.Tables(0)
        ComboBox1.DisplayMember = "Grade"


        '--اضافة  الفصول
        comd = New OleDbDataAdapter("SELECT iClass FROM classtabel WHERE Grade =?;", conn)
        ' OLE DB parameters are positional, so each "?" takes values in the order they are added.
        ' If there are no grades, the text is empty and no classes match.
        comd.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
        ds = New DataSet()
        comd.Fill(ds)
        ComboBox2.DataSource = ds.Tables(0)

        ComboBox2.DisplayMember = "iClass"

        ' _____________student_________________

        comd = New OleDbDataAdapter("SELECT student.id AS [رقم الهوية], student.sname AS [اسم الطالب], student.Mobile AS [جوال ولي الأمر] FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", conn)
        ' The grade is added before the class to match the order of the two "?" markers in the
        ' WHERE clause.
        comd.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
        comd.SelectCommand.Parameters.AddWithValue("?", ComboBox2.Text)
        ds = New DataSet()
        comd.Fill(ds)
        ' The grid shows only students whose grade and class match the first values loaded into
        ' the two combos.
        studentDataGridView.DataSource = ds.Tables(0)
        studentDataGridView.AutoResizeColumns()
        studentDataGridView.Columns(0).ReadOnly = False
        ' The student name and guardian mobile columns are locked, so those values cannot be
        ' edited in the grid.
        studentDataGridView.Columns(1).ReadOnly = True
        studentDataGridView.Columns(2).ReadOnly = True
        studentDataGridView.Columns(3).ReadOnly = False

        conn.Close()
        ' Without an answer from the update server the notice panel stays hidden.
        Try
            Dim request As HttpWebRequest = HttpWebRequest.Create(My.Settings.UpdateServer & "desktop.php")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim postData As String = "type=2"
            ' ContentLength equals the character count here because the body is written as ASCII,
            ' which uses one byte per character.
            request.ContentLength = postData.Length
            Dim myWriter As New StreamWriter(request.GetRequestStream(), Encoding.ASCII)
            myWriter.Write(postData)
            myWriter.Close()
            Dim strResponse As String = " "
            Dim objSR As New StreamReader(request.GetResponse().GetResponseStream())
            strResponse = objSR.ReadToEnd()
            objSR.Close()
            ' A single space marks "no reply". Any other body shows the panel, including an empty
            ' one.
            If strResponse <> " " Then
                Panel1.Visible = True
            End If
        Catch ex As WebException
        End Try
    End Sub

End Class
