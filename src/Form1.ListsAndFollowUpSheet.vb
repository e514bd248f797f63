' Handlers on the main form that fill grids and combo boxes from an OLE DB database, check for a
' newer program version over HTTP, and prepare a class list for printing. Every query opens its
' own connection from the shared conns string and binds its result to a grid or combo box. OLE DB
' parameters are positional, so the order of AddWithValue calls must match the order of the ?
' marks. The print handler resets currentPage and reportnumber and fills the public page and
' school fields just before it shows PrintPreviewDialog1.
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public genderSuffix As String
    Public currentPage As Integer
    ''' <summary>
    ''' Five entries (indices 0 to 4), one per printed page; each holds how many names that page
    ''' carries.
    ''' </summary>
    Public Records(4) As Integer
    ''' <summary>
    ''' Per-page name lists, parallel to Records, with each name followed by a line feed.
    ''' </summary>
    Public Students(4) As String
    Public School As String
    ''' <summary>
    ''' Index of the final page, not a count: 0 when every name fits on one page.
    ''' </summary>
    Public lastPage As Integer
    Public reportnumber As Integer

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to these controls.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Private WithEvents txtNumbers As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents student_casesDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Reloads the student grid with id, name and guardian mobile for the grade in ComboBox1 and
    ''' the class in ComboBox2.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim cmn2 As OleDbConnection = New OleDbConnection(conns)
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT student.id AS [رقم الهوية], student.sname AS [اسم الطالب], student.Mobile AS [جوال ولي الأمر] FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", cmn2)
        ' First ? is Grade and second is class, so these two calls must stay in this order.
        da2.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
        da2.SelectCommand.Parameters.AddWithValue("?", ComboBox2.Text)
        Dim ds2 As DataSet = New DataSet()
        da2.Fill(ds2)
        studentDataGridView.DataSource = ds2.Tables(0)
        studentDataGridView.AutoResizeColumns()
        ' Fill opens and closes a closed connection itself, so this Close only confirms it is
        ' shut.
        cmn2.Close()
    End Sub

    Private Sub Button19_Click_1(sender As Object, e As EventArgs) Handles Button19.Click
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Posts type=1 to the configured site and compares the reply with the running version to
    ''' decide whether to offer a download.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Try
            Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(
              My.Settings.ProgramSite & "dorviza_desktop.php")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim postData As String = "type=1"
            ' ContentLength counts bytes; with ASCII encoding each character of postData is one
            ' byte, so the string length matches.
            request.ContentLength = postData.Length
            Dim writer As New System.IO.StreamWriter(request.GetRequestStream(),
                System.Text.Encoding.ASCII)
            writer.Write(postData)
            writer.Close()
            ' Get response  
            Dim respStr As String = " "
            ' Network failures surface as exceptions from GetRequestStream or GetResponse, and their
            ' message is shown.
            Dim respReader As System.IO.StreamReader = New System.IO.StreamReader(request.GetResponse().GetResponseStream())
            respStr = respReader.ReadToEnd()
            respReader.Close()
            ' Only "v" & version exactly counts as current; any other reply, including extra
            ' whitespace or an error page, offers the download.
            If respStr = "v" & version Then
                MsgBox("لا يوجد تحديثات جديدة حاليا ", MsgBoxStyle.OkOnly, Nothing)
            Else
                ' The browser opens only when the user answers Yes; No leaves everything
                ' unchanged.
                If MessageBox.Show("يتوفر الآن اصدار حديث للبرنامج . هل تود تنزيل الاصدار الجديد؟", "تحذير ", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Process.Start("http://dorviza.example/Download")
                End If
            End If
        Catch ex As System.Net.WebException
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every case into ComboBox7, with TextBox1 bound to the same table so it follows the
    ''' selected case.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs)
        Dim cmn2 As OleDbConnection = New OleDbConnection(conns)
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT def , Case, messages FROM Cases;", cmn2)
        Dim ds2 As DataSet = New DataSet()
        da2.Fill(ds2)
        ComboBox7.DataSource = ds2.Tables(0)
        ComboBox7.DisplayMember = "Case"
        ' Adding a second binding for a property that is already bound throws, so old bindings are
        ' cleared before rebinding.
        TextBox1.DataBindings.Clear()
        ' Because ComboBox7 and TextBox1 share one DataTable, they share a position: selecting a
        ' case moves Tag to its def and Text to its messages.
        TextBox1.DataBindings.Add("tag", ds2.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox1.DataBindings.Add("Text", ds2.Tables(0), "messages", True, DataSourceUpdateMode.OnPropertyChanged)
        cmn2.Close()
    End Sub

    Private Sub TabControl2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl2.SelectedIndexChanged
        ' Only the second tab (index 1) loads data; selecting any other tab does nothing here.
        Select Case TabControl2.SelectedIndex
            Case 1
                Dim cmn As OleDbConnection = New OleDbConnection(conns)
                Dim da As OleDbDataAdapter = New OleDbDataAdapter("SELECT Case FROM Cases;", cmn)
                Dim ds As DataSet = New DataSet()
                da.Fill(ds)
                ComboBox9.DataSource = ds.Tables(0)
                ComboBox9.DisplayMember = "Case"
                ' Eight columns are selected; the ReadOnly lines below lock indices 0 to 7, one
                ' per column.
                Dim Sql As String = "SELECT student_Cases.id AS [رقم الهوية], student_Cases.sname AS [اسم الطالب], student_Cases.Grade AS الصف, student_Cases.tclass AS الفصل, student_Cases.Mobile AS [جوال ولي الامر], student_Cases.Cases AS الحالة, student_Cases.sdate AS [تاريخ الحالة], student_Cases.message AS [الرسالة] FROM student_Cases WHERE (((sname)=?) AND ((Grade)=?) AND ((tclass)=?));"
                da = New OleDbDataAdapter(Sql, cmn)
                ' Parameter order is name, grade, class, matching sname, Grade and tclass in the
                ' WHERE clause.
                da.SelectCommand.Parameters.AddWithValue("?", ComboBox6.Text)
                da.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
                da.SelectCommand.Parameters.AddWithValue("?", ComboBox5.Text)
                ds = New DataSet()
                da.Fill(ds)
                student_casesDataGridView.DataSource = ds.Tables(0)
                student_casesDataGridView.AutoResizeColumns()
                student_casesDataGridView.Columns(0).ReadOnly = True
                student_casesDataGridView.Columns(1).ReadOnly = True
                student_casesDataGridView.Columns(2).ReadOnly = True
                student_casesDataGridView.Columns(3).ReadOnly = True
                student_casesDataGridView.Columns(4).ReadOnly = True
                student_casesDataGridView.Columns(5).ReadOnly = True
                student_casesDataGridView.Columns(6).ReadOnly = True
                student_casesDataGridView.Columns(7).ReadOnly = True
                cmn.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Lists the follow-up cases of the case type in ComboBox9 recorded on the date shown in
    ''' DateTimePicker2.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim cmn2 As OleDbConnection = New OleDbConnection(conns)
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT id AS [رقم الهوية], sname AS [اسم الطالب], Grade AS الصف, tclass AS الفصل, Mobile AS [جوال ولي الامر], [Cases] AS الحالة, sdate AS [تاريخ الحالة], message AS [الرسالة] FROM student_Cases WHERE ((([Cases])=?) AND ((sdate)=?));", cmn2)
        da2.SelectCommand.Parameters.AddWithValue("?", ComboBox9.Text)
        ' The control's displayed text is passed, not a DateTime, so a match depends on sdate
        ' holding the same text form.
        da2.SelectCommand.Parameters.AddWithValue("?", DateTimePicker2.Text)
        Dim ds2 As DataSet = New DataSet()
        da2.Fill(ds2)
        student_casesDataGridView.DataSource = ds2.Tables(0)
        student_casesDataGridView.AutoResizeColumns()
        student_casesDataGridView.Columns(0).ReadOnly = True
        student_casesDataGridView.Columns(1).ReadOnly = True
        student_casesDataGridView.Columns(2).ReadOnly = True
        student_casesDataGridView.Columns(3).ReadOnly = True
        student_casesDataGridView.Columns(4).ReadOnly = True
        student_casesDataGridView.Columns(5).ReadOnly = True
        student_casesDataGridView.Columns(6).ReadOnly = True
        student_casesDataGridView.Columns(7).ReadOnly = True
        cmn2.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each click widens the grid by 20 pixels; Button6 narrows it by the same step.
        student_casesDataGridView.Width = student_casesDataGridView.Width + 20
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        student_casesDataGridView.Width = student_casesDataGridView.Width - 20
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        ' Button5 is enabled only while TextBox2 holds at least one character.
        If TextBox2.Text = "" Then
            Button5.Enabled = False
        Else
            Button5.Enabled = True
        End If
    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' Only index 1 disables txtNumbers; any other index, including -1 when nothing is
        ' selected, enables it.
        If ComboBox10.SelectedIndex = 1 Then
            txtNumbers.Enabled = False
        Else
            txtNumbers.Enabled = True
        End If
    End Sub

    Private Sub TabControl3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl3.SelectedIndexChanged
        Select Case TabControl3.SelectedIndex
            ' Tab 1 lists a whole grade: grades fill ComboBox11, and ComboBox11.Text, now the
            ' first grade, filters the students.
            Case 1
                Dim cmn2 As OleDbConnection = New OleDbConnection(conns)
                Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT DISTINCT Grade FROM classtabel ;", cmn2)
                Dim ds As DataSet = New DataSet()
                da2.Fill(ds)
                ComboBox11.DataSource = ds.Tables(0)
                ComboBox11.DisplayMember = "Grade"
                da2 = New OleDbDataAdapter("SELECT student.id AS [رقم الهوية], student.sname AS [اسم الطالب], student.Mobile AS [جوال ولي الأمر] , student.class AS [الفصل] FROM student WHERE ((student.Grade)=?);", cmn2)
                da2.SelectCommand.Parameters.AddWithValue("?", ComboBox11.Text)
                ds = New DataSet()
                da2.Fill(ds)
                studentDataGridView.DataSource = ds.Tables(0)
                studentDataGridView.AutoResizeColumns()
                ' The id and class columns stay editable; the name and mobile columns are locked.
                studentDataGridView.Columns(0).ReadOnly = False
                studentDataGridView.Columns(1).ReadOnly = True
                studentDataGridView.Columns(2).ReadOnly = True
                studentDataGridView.Columns(3).ReadOnly = False
                cmn2.Close()
            ' Tab 0 cascades: cases, then grades, then the classes of the selected grade, then the
            ' students of that grade and class.
            Case 0
                Dim cmn2 As OleDbConnection = New OleDbConnection(conns)
                Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT Case FROM Cases;", cmn2)
                Dim ds2 As DataSet = New DataSet()
                da2.Fill(ds2)
                ComboBox3.DataSource = ds2.Tables(0)
                ComboBox3.DisplayMember = "Case"
                da2 = New OleDbDataAdapter("SELECT DISTINCT Grade FROM classtabel ;", cmn2)
                ds2 = New DataSet()
                da2.Fill(ds2)
                ComboBox1.DataSource = ds2.Tables(0)
                ComboBox1.DisplayMember = "Grade"
                da2 = New OleDbDataAdapter("SELECT iClass FROM classtabel WHERE Grade =?;", cmn2)
                ' ComboBox1.Text is read after its DataSource is set, so it is the first grade
                ' returned; the class list depends on it.
                da2.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
                ds2 = New DataSet()
                da2.Fill(ds2)
                ComboBox2.DataSource = ds2.Tables(0)
                ComboBox2.DisplayMember = "iClass"
                da2 = New OleDbDataAdapter("SELECT student.id AS [رقم الهوية], student.sname AS [اسم الطالب], student.Mobile AS [جوال ولي الأمر] FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", cmn2)
                da2.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
                da2.SelectCommand.Parameters.AddWithValue("?", ComboBox2.Text)
                ds2 = New DataSet()
                da2.Fill(ds2)
                studentDataGridView.DataSource = ds2.Tables(0)
                studentDataGridView.AutoResizeColumns()
                studentDataGridView.Columns(0).ReadOnly = False
                studentDataGridView.Columns(1).ReadOnly = True
                studentDataGridView.Columns(2).ReadOnly = True
                studentDataGridView.Columns(3).ReadOnly = False
                cmn2.Close()
        End Select
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        ' Hide keeps this form alive, so its fields and bindings remain when it is shown again.
        Me.Hide()
        Form3.Show()
    End Sub

    ''' <summary>
    ''' Reloads the whole-grade student list when another grade is chosen on tab 1.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        Dim cmn2 As OleDbConnection = New OleDbConnection(conns)
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT student.id AS [رقم الهوية], student.sname AS [اسم الطالب], student.Mobile AS [جوال ولي الأمر] , student.class AS [الفصل] FROM student WHERE ((student.Grade)=?);", cmn2)
        da2.SelectCommand.Parameters.AddWithValue("?", ComboBox11.Text)
        Dim ds2 As DataSet = New DataSet()
        da2.Fill(ds2)
        studentDataGridView.DataSource = ds2.Tables(0)
        studentDataGridView.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Splits the names of the chosen grade and class into pages, reads the school details, and
    ''' opens the landscape print preview.
    ''' </summary>
    Private Sub Button21_Click_1(sender As Object, e As EventArgs) Handles Button21.Click
        Dim dss As DataSet
        Dim dar As OleDbDataAdapter
        Dim cmn As OleDbConnection = New OleDbConnection(conns)
        ' The connection is opened explicitly, so both Fill calls reuse it and leave it open until
        ' the Close after the preview.
        cmn.Open()
        Dim Sql As String = "SELECT student.sname, student.Grade, student.class FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));"
        dar = New OleDbDataAdapter(Sql, cmn)
        dar.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
        dar.SelectCommand.Parameters.AddWithValue("?", ComboBox2.Text)
        dss = New DataSet()
        dar.Fill(dss)

        Dim row As Integer
        ' Both arrays are cleared so that printing again does not append to names left over from a
        ' previous run.
        Students(0) = ""
        Students(1) = ""
        Students(2) = ""
        Students(3) = ""
        Students(4) = ""
        Records(0) = 0
        Records(1) = 0
        Records(2) = 0
        Records(3) = 0
        Records(4) = 0
        Dim page As Integer = 0

        ' Names are split into pages of 27: for 60 rows, pages 0, 1 and 2 hold 27, 27 and 6 names,
        ' and lastPage ends as 2, the last page index rather than a page count.
        For row = 0 To dss.Tables(0).Rows.Count - 1
            ' Rows 27, 54 and so on each start a new page with a count of 1, because that row
            ' itself is the page's first name.
            If (row Mod 27) = 0 And row > 0 Then
                page = page + 1
                Records(page) = 1
            Else
                Records(page) = Records(page) + 1
            End If
            ' Only column 0 (sname) is printed; grade and class are selected but not used here.
            Students(page) = Students(page) + dss.Tables(0).Rows(row)(0).ToString() + Chr(10)
        Next row
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT def , Administration , school , gender  FROM school_data;", cmn)
        Dim ds2 As DataSet = New DataSet()
        da2.Fill(ds2)
        ' Only the first row of school_data is read, so the table must hold at least one row.
        ' The boys' value gives an empty genderSuffix; any other gender value gives the letter ه.
        If (ds2.Tables(0).Rows(0)(3).ToString()) = "بنين" Then
            genderSuffix = ""
        Else
            genderSuffix = "ه"
        End If
        ' Resetting currentPage to 0 makes the preview start from the first page each time it
        ' opens.
        reportnumber = 0
        lastPage = page
        School = ds2.Tables(0).Rows(0)(2).ToString()
        Administration = ds2.Tables(0).Rows(0)(1).ToString()
        ' Grade and class are joined with a space, so grade 3 and class 2 give "3 2".
        Grade = ComboBox1.Text + " " + ComboBox2.Text
        currentPage = 0
        PrintDocument1.DefaultPageSettings.Landscape = True
        ' ShowDialog blocks until the preview closes, and only then is the connection closed.
        PrintPreviewDialog1.ShowDialog()
        cmn.Close()

    End Sub

End Class
