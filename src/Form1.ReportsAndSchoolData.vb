Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report title built by Button25 and Button24 just before the print preview opens; it reads
    ''' the combo box and date picker text as they are at that moment.
    ''' </summary>
    Public titel As String
    ''' <summary>
    ''' Each of these arrays has five slots, indexes 0 to 4, one per printed page. A slot holds one
    ''' column's text for up to 35 rows, with Chr(10) between rows.
    ''' </summary>
    Public id_num(4) As String
    Public Grade1(4) As String
    Public Classroom(4) As String
    Public Status(4) As String
    Public Date_(4) As String
    Public sms(4) As String


    ''' <summary>
    ''' The first time this runs, the print dialog is only linked to PrintDocument1 and is not
    ''' shown. On later runs it is shown, and printing is cancelled unless the user presses OK.
    ''' currentPage is reset to 0 every time.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        currentPage = 0
        If PrintDialog1.Document Is PrintDocument1 Then
            If PrintDialog1.ShowDialog() <> DialogResult.OK Then e.Cancel = True
        Else
            PrintDialog1.Document = PrintDocument1
        End If
    End Sub

    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click
        Dim Cn As New OleDbConnection(conns)
        Cn.Open()
        Dim da As OleDbDataAdapter
        Dim dss As DataSet

        ' OleDb binds ? placeholders by position, not by name. The three AddWithValue calls must
        ' therefore stay in the order sname, Grade, tclass.
        da = New OleDbDataAdapter("SELECT student_Cases.id AS [رقم الهوية], student_Cases.sname AS [اسم الطالب], student_Cases.Grade AS الصف, student_Cases.tclass AS الفصل, student_Cases.Mobile AS [جوال ولي الامر], student_Cases.Cases AS الحالة, student_Cases.sdate AS [تاريخ الحالة], student_Cases.message AS [الرسالة] FROM student_Cases WHERE (((sname)=?) AND ((Grade)=?) AND ((tclass)=?));", Cn)
        da.SelectCommand.Parameters.AddWithValue("@sname", ComboBox6.Text)
        da.SelectCommand.Parameters.AddWithValue("@Grade", ComboBox4.Text)
        da.SelectCommand.Parameters.AddWithValue("@tclass", ComboBox5.Text)
        dss = New DataSet
        da.Fill(dss)
        Dim i, page As Integer

        ' Clears all five page slots so text from an earlier report cannot carry over. Records
        ' holds the row count of each page.
        For i = 0 To 4 Step 1
            Records(i) = 0
            id_num(i) = ""
            Status(i) = ""
            Date_(i) = ""
            Mobile(i) = ""
            sms(i) = ""
        Next
        page = 0
        For i = 0 To dss.Tables(0).Rows.Count - 1 Step 1
            ' A new page starts every 35 rows. For 70 rows, i = 0 to 34 fill page 0, so Records(0)
            ' = 35. At i = 35 page becomes 1 and Records(1) starts at 1, ending at 35. lastPage is
            ' then 1.
            If i Mod 35 = 0 And i > 0 Then
                page = page + 1
                Records(page) = 1
            Else
                Records(page) = Records(page) + 1
            End If
            ' The column indexes follow the SELECT alias order: 0 is id, 4 is mobile, 5 is the
            ' case, 6 is the date and 7 is the message. Grade and class are not gathered for this
            ' report.
            id_num(page) = id_num(page) & dss.Tables(0).Rows(i)(0).ToString & Chr(10)
            Status(page) = Status(page) & dss.Tables(0).Rows(i)(5).ToString & Chr(10)
            Date_(page) = Date_(page) & dss.Tables(0).Rows(i)(6).ToString & Chr(10)
            Mobile(page) = Mobile(page) & dss.Tables(0).Rows(i)(4).ToString & Chr(10)
            sms(page) = sms(page) & dss.Tables(0).Rows(i)(7).ToString & Chr(10)
        Next

        da = New OleDbDataAdapter("SELECT def , Administration , school , gender  FROM school_data;", Cn)
        dss = New DataSet
        da.Fill(dss)
        ' Only the first school_data row is read, so that table needs at least one row.
        ' genderSuffix is empty when the gender column holds that exact value, and "ه" otherwise.
        If dss.Tables(0).Rows(0)(3).ToString = "بنين" Then
            genderSuffix = ""
        Else
            genderSuffix = "ه"
        End If
        ' reportnumber 2 marks this single-student layout; Button24 uses 1. lastPage is the
        ' zero-based index of the last page, so a query with no rows still gives lastPage 0.
        reportnumber = 2
        lastPage = page
        School = dss.Tables(0).Rows(0)(2).ToString
        Administration = dss.Tables(0).Rows(0)(1).ToString
        titel = "تقرير عن حالة  الطالب" & genderSuffix & ": " & ComboBox6.Text
        currentPage = 0
        Me.PrintDocument1.DefaultPageSettings.Landscape = False
        ' The preview dialog is modal, so the connection stays open until it closes.
        Me.PrintPreviewDialog1.ShowDialog()

        Cn.Close()
    End Sub

    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        Dim Cn As New OleDbConnection(conns)
        Cn.Open()
        Dim da As OleDbDataAdapter
        Dim dss As DataSet

        ' SELECT * makes the indexes used below depend on the table's column order. Columns 1 to 5
        ' are read as id, name, grade, class and mobile.
        da = New OleDbDataAdapter("SELECT * FROM student_Cases WHERE ((([Cases])=?) AND ((sdate)=?));", Cn)
        da.SelectCommand.Parameters.AddWithValue("@Cases", ComboBox9.Text)
        da.SelectCommand.Parameters.AddWithValue("@sdate", DateTimePicker2.Text)
        dss = New DataSet

        da.Fill(dss)
        Dim i, page As Integer

        For i = 0 To 4 Step 1
            Students(i) = ""
            Records(i) = 0
            id_num(i) = ""
            Grade1(i) = ""
            Classroom(i) = ""
            Mobile(i) = ""
        Next
        page = 0
        ' Uses the same 35-rows-per-page split as Button25. Here the page arrays hold id, name,
        ' grade, class and mobile instead of case, date and message.
        For i = 0 To dss.Tables(0).Rows.Count - 1 Step 1
            If i Mod 35 = 0 And i > 0 Then
                page = page + 1
                Records(page) = 1
            Else
                Records(page) = Records(page) + 1
            End If
            id_num(page) = id_num(page) & dss.Tables(0).Rows(i)(1).ToString & Chr(10)
            Students(page) = Students(page) & dss.Tables(0).Rows(i)(2).ToString & Chr(10)
            Grade1(page) = Grade1(page) & dss.Tables(0).Rows(i)(3).ToString & Chr(10)
            Classroom(page) = Classroom(page) & dss.Tables(0).Rows(i)(4).ToString & Chr(10)
            Mobile(page) = Mobile(page) & dss.Tables(0).Rows(i)(5).ToString & Chr(10)
        Next

        da = New OleDbDataAdapter("SELECT def , Administration , school , gender  FROM school_data;", Cn)
        dss = New DataSet
        da.Fill(dss)
        ' The title wording and genderSuffix both depend on the gender stored in the first
        ' school_data row.
        If dss.Tables(0).Rows(0)(3).ToString = "بنين" Then
            genderSuffix = ""
            titel = "بيان ب" & ComboBox9.Text & " الطلاب بتاريخ " & DateTimePicker2.Text
        Else
            titel = "بيان ب" & ComboBox9.Text & " الطالبات بتاريخ " & DateTimePicker2.Text
            genderSuffix = "ه"
        End If
        reportnumber = 1
        lastPage = page
        School = dss.Tables(0).Rows(0)(2).ToString
        Administration = dss.Tables(0).Rows(0)(1).ToString
        currentPage = 0
        Me.PrintDocument1.DefaultPageSettings.Landscape = False
        Me.PrintPreviewDialog1.ShowDialog()

        Cn.Close()
    End Sub

    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        ' Unlocks the school data fields for editing. Button26 saves the edits and locks them
        ' again.
        TextBox8.Enabled = True
        TextBox9.Enabled = True
        ComboBox12.Enabled = True
        Button26.Enabled = True
        Button27.Enabled = False


    End Sub

    Private Sub Button26_Click(sender As System.Object, e As System.EventArgs) Handles Button26.Click
        TextBox8.Enabled = False
        TextBox9.Enabled = False
        ComboBox12.Enabled = False
        Button26.Enabled = False
        Button27.Enabled = True
        Dim Query As String
        Dim Cmd As OleDbCommand
        Dim DsView As DataSet
        Dim adapter As OleDbDataAdapter
        Dim Cn As New OleDbConnection(conns)

        Cn.Open()

        ' With no WHERE clause, this update writes every row of school_data. The reports read only
        ' row 0.
        Query = "UPDATE school_data SET Administration=?, school=?, gender =?;"

        Cmd = New OleDbCommand(Query, Cn)
        Cmd.Parameters.AddWithValue("@Administration", TextBox8.Text)
        Cmd.Parameters.AddWithValue("@school", TextBox9.Text)
        Cmd.Parameters.AddWithValue("@gender", ComboBox12.Text)
        Cmd.ExecuteNonQuery()

        adapter = New OleDbDataAdapter("SELECT def , Administration , school , gender  FROM school_data;", Cn)
        DsView = New DataSet
        adapter.Fill(DsView)
        ' Tag is cleared and the old bindings removed before rebinding. Adding a second binding to
        ' the same property raises an ArgumentException, and a stale Tag would hide a missing
        ' gender value.
        TextBox8.Tag = Nothing
        TextBox8.DataBindings.Clear()
        TextBox9.DataBindings.Clear()
        TextBox8.DataBindings.Add("Text", DsView.Tables(0), "Administration", True, DataSourceUpdateMode.OnPropertyChanged)
        ' The gender column is bound into TextBox8.Tag only so that it can be compared below.
        ' ComboBox12 is expected to list that value at index 0 and the other gender at index 1.
        TextBox8.DataBindings.Add("tag", DsView.Tables(0), "gender", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox9.DataBindings.Add("Text", DsView.Tables(0), "school", True, DataSourceUpdateMode.OnPropertyChanged)
        If TextBox8.Tag = "بنين" Then
            ComboBox12.SelectedIndex = 0
        Else
            ComboBox12.SelectedIndex = 1
        End If

        Cn.Close()

    End Sub
End Class
