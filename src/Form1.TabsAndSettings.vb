' Drives a form's tabbed screens over an OLE DB database. Each time the user switches tabs, the
' matching branch of TabControl1_SelectedIndexChanged reloads that tab's combo boxes, grids and
' bound text boxes from fresh queries. On the case-history tab, three combo handlers pass grade,
' class and student choices down to a grid of recorded cases. The sending tab loads the message
' provider credentials into shared form fields, which the send and balance buttons then use. Two
' editors, for case types and for provider settings, share one cycle: an edit button unlocks
' fields, save writes an UPDATE or INSERT keyed by the def value kept in a text box's Tag, and
' save or cancel reloads the table and rebinds the controls.
Imports System.Resources
Imports System.Data.OleDb
Imports System.Data.Common

Imports System.Xml.XPath

Partial Public Class Form1

    ''' <summary>
    ''' Edit state for the case-types editor on tab index 3. Button8 sets it to 1 and Button9 sets
    ''' it to 2; Button10 acts on it and then resets it to 0, and Button11 also resets it to 0.
    ''' </summary>
    Dim pendingAction As Integer

    ''' <summary>
    ''' Runs when the grade changes on the case-history tab (index 1). It refills the class list for
    ''' that grade, then the student list for that grade and the class now shown in ComboBox5.
    ''' Setting ComboBox5.DataSource usually raises ComboBox5's own SelectedIndexChanged, so one
    ''' grade change can refresh the student list and the case grid more than once; the last query
    ''' decides what is shown.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        Dim Adp As OleDbDataAdapter
        Dim Ds As DataSet

        ' Fill opens and closes a closed connection by itself, so nothing is held open between the
        ' queries here; the Close at the end only ensures it ends closed.
        Dim conn As OleDbConnection = New OleDbConnection(Conns)

        Adp = New OleDbDataAdapter("SELECT iClass FROM classtabel WHERE Grade =?;", conn)
        ' OLE DB binds ? placeholders by position, not by name, so the AddWithValue calls must be
        ' made in the same order as the ? marks in the SQL.
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
        Ds = New DataSet
        Adp.Fill(Ds)
        ComboBox5.DataSource = Ds.Tables(0)
        ComboBox5.DisplayMember = "iClass"


        ' ComboBox5.Text is read after the new class list is bound, so it holds the list's first
        ' class unless the user picks another. An empty grade or class matches no rows and leaves
        ' ComboBox6 with an empty list.
        Adp = New OleDbDataAdapter("SELECT sname FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", conn)
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox5.Text)
        Ds = New DataSet
        Adp.Fill(Ds)
        ComboBox6.DataSource = Ds.Tables(0)
        ComboBox6.DisplayMember = "sname"

        conn.Close()

    End Sub

    ''' <summary>
    ''' Refreshes the student list when the class changes, filtering by the grade still shown in
    ''' ComboBox4 and the new class.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        Dim Adp As OleDbDataAdapter
        Dim Ds As DataSet

        Dim conn As OleDbConnection = New OleDbConnection(Conns)


        Adp = New OleDbDataAdapter("SELECT sname FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", conn)
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox5.Text)
        Ds = New DataSet
        Adp.Fill(Ds)
        ComboBox6.DataSource = Ds.Tables(0)
        ComboBox6.DisplayMember = "sname"

        conn.Close()
    End Sub

    ''' <summary>
    ''' Shows every recorded case for the selected student, matched on name, grade and class
    ''' together, so two students with the same name in different classes are kept apart. The eight
    ''' columns come back under the display aliases, in the order of the SELECT.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        Dim Adp As OleDbDataAdapter
        Dim Ds As DataSet

        Dim conn As OleDbConnection = New OleDbConnection(Conns)
        Adp = New OleDbDataAdapter("SELECT student_Cases.id AS [رقم الهوية], student_Cases.sname AS [اسم الطالب], student_Cases.Grade AS الصف, student_Cases.tclass AS الفصل, student_Cases.Mobile AS [جوال ولي الامر], student_Cases.Cases AS الحالة, student_Cases.sdate AS [تاريخ الحالة], student_Cases.message AS [الرسالة] FROM student_Cases WHERE (((sname)=?) AND ((Grade)=?) AND ((tclass)=?));", conn)
        ' Parameter order is name, grade, class, matching the WHERE clause; swapping the ComboBox4
        ' and ComboBox5 values here would return no rows.
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox6.Text)
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
        Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox5.Text)
        Ds = New DataSet
        Adp.Fill(Ds)
        student_casesDataGridView.DataSource = Ds.Tables(0)
        student_casesDataGridView.AutoResizeColumns()
        conn.Close()
    End Sub

    ''' <summary>
    ''' Each tab reloads its data from the database every time it is selected. Changes held only in
    ''' bound in-memory tables are replaced on the next visit to that tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim Adp As OleDbDataAdapter
        Dim Ds As DataSet


        Select Case TabControl1.SelectedIndex

            ' Tab 0 loads the case types, the grades, the classes of the shown grade and the
            ' students of that grade and class, each query reading the combo text set by the one
            ' before it.
            Case 0
                Dim conn As OleDbConnection = New OleDbConnection(Conns)

                Adp = New OleDbDataAdapter("SELECT Case FROM Cases;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox3.DataSource = Ds.Tables(0)
                ComboBox3.DisplayMember = "Case"

                Adp = New OleDbDataAdapter("SELECT DISTINCT Grade FROM classtabel;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox1.DataSource = Ds.Tables(0)
                ComboBox1.DisplayMember = "Grade"

                Adp = New OleDbDataAdapter("SELECT iClass FROM classtabel WHERE Grade =?;", conn)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox2.DataSource = Ds.Tables(0)
                ComboBox2.DisplayMember = "iClass"

                ' This query returns only the three aliased columns; the read-only flags below
                ' decide which grid columns the user may edit.
                Adp = New OleDbDataAdapter("SELECT student.id AS [رقم الهوية], student.sname AS [اسم الطالب], student.Mobile AS [جوال ولي الأمر] FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", conn)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox1.Text)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox2.Text)
                Ds = New DataSet
                Adp.Fill(Ds)
                studentDataGridView.DataSource = Ds.Tables(0)
                studentDataGridView.AutoResizeColumns()

                ' Columns 1 and 2 are locked, while columns 0 and 3 are left editable.
                studentDataGridView.Columns(0).ReadOnly = False
                studentDataGridView.Columns(1).ReadOnly = True
                studentDataGridView.Columns(2).ReadOnly = True
                studentDataGridView.Columns(3).ReadOnly = False

                conn.Close()
                ' Resets the inner TabControl3 to its first page each time this tab is entered.
                TabControl3.SelectedIndex = 0

            ' Case-history tab: repeats the grade, class and student cascade of the ComboBox4 to
            ' ComboBox6 handlers, then loads the case grid, so all four controls agree when the
            ' tab opens.
            Case 1
                Dim conn As OleDbConnection = New OleDbConnection(Conns)

                Adp = New OleDbDataAdapter("SELECT DISTINCT Grade FROM classtabel;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox4.DataSource = Ds.Tables(0)
                ComboBox4.DisplayMember = "Grade"

                Adp = New OleDbDataAdapter("SELECT iClass FROM classtabel WHERE Grade =?;", conn)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox5.DataSource = Ds.Tables(0)
                ComboBox5.DisplayMember = "iClass"


                Adp = New OleDbDataAdapter("SELECT sname FROM student WHERE (((student.Grade)=?) AND ((student.class)=?));", conn)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox5.Text)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox6.DataSource = Ds.Tables(0)
                ComboBox6.DisplayMember = "sname"

                Adp = New OleDbDataAdapter("SELECT student_Cases.id AS [رقم الهوية], student_Cases.sname AS [اسم الطالب], student_Cases.Grade AS الصف, student_Cases.tclass AS الفصل, student_Cases.Mobile AS [جوال ولي الامر], student_Cases.Cases AS الحالة, student_Cases.sdate AS [تاريخ الحالة], student_Cases.message AS [الرسالة] FROM student_Cases WHERE (((sname)=?) AND ((Grade)=?) AND ((tclass)=?));", conn)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox6.Text)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox4.Text)
                Adp.SelectCommand.Parameters.AddWithValue("?", ComboBox5.Text)
                Ds = New DataSet
                Adp.Fill(Ds)
                student_casesDataGridView.DataSource = Ds.Tables(0)
                student_casesDataGridView.AutoResizeColumns()

                ' The grid is view-only: all eight selected columns, from the id alias through the
                ' message alias, are made read-only.
                student_casesDataGridView.Columns(0).ReadOnly = True
                student_casesDataGridView.Columns(1).ReadOnly = True
                student_casesDataGridView.Columns(2).ReadOnly = True
                student_casesDataGridView.Columns(3).ReadOnly = True
                student_casesDataGridView.Columns(4).ReadOnly = True
                student_casesDataGridView.Columns(5).ReadOnly = True
                student_casesDataGridView.Columns(6).ReadOnly = True
                student_casesDataGridView.Columns(7).ReadOnly = True

                conn.Close()

            ' Message-sending tab: loads the provider settings into the shared UserName, Password
            ' and SenderName fields that Button7 passes to SendMessage.
            Case 2
                Dim conn As OleDbConnection = New OleDbConnection(Conns)

                ' Because the connection is opened here, Fill leaves it open and the Close below
                ' is what releases it.
                conn.Open()
                Adp = New OleDbDataAdapter("SELECT Provider AS [البوابة] , [User Name] as [اسم المستخدم] , Password as [كلمة السر], sender as [المرسل] FROM Settings_Messages;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)

                ' Expects at least one row in Settings_Messages, and an empty table makes Rows(0)
                ' throw. Only the first row is read, by column position in the SELECT order: index
                ' 0 (Provider) is skipped, and 1, 2 and 3 are the user name, password and sender.
                UserName = Ds.Tables(0).Rows(0)(1).ToString
                Password = Ds.Tables(0).Rows(0)(2).ToString
                SenderName = Ds.Tables(0).Rows(0)(3).ToString
                TxtSender.Text = SenderName
                conn.Close()

                ' Index 0 selects Button7's typed-numbers mode; only index 1 sends to every stored
                ' student mobile.
                ComboBox10.SelectedIndex = 0
            ' Case-types editor tab: ComboBox7 and TextBox1 are bound to one DataTable. Picking a
            ' case in the combo moves the shared position, so TextBox1 shows that row's message,
            ' and the row's def key sits in its Tag.
            Case 3
                Dim conn As OleDbConnection = New OleDbConnection(Conns)

                Adp = New OleDbDataAdapter("SELECT def , Case, messages FROM Cases;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox7.DataSource = Ds.Tables(0)
                ComboBox7.DisplayMember = "Case"
                ' Bindings are cleared first because adding a second binding for the same property
                ' throws; each reload rebuilds them against the new table.
                TextBox1.DataBindings.Clear()
                ' OnPropertyChanged writes every keystroke into the in-memory row at once; the
                ' database changes only when Button10 runs its UPDATE or INSERT.
                TextBox1.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox1.DataBindings.Add("Text", Ds.Tables(0), "messages", True, DataSourceUpdateMode.OnPropertyChanged)

                conn.Close()

            ' Provider settings tab: ComboBox8 lists providers, and TextBox3, TextBox4 and
            ' TextBox5 show the selected row's user name, password and sender. The row's def key
            ' is kept in TextBox3's Tag for Button14's UPDATE.
            Case 4
                Dim conn As OleDbConnection = New OleDbConnection(Conns)

                Adp = New OleDbDataAdapter("SELECT def , Provider , [User Name] , Password , sender  FROM Settings_Messages;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox8.DataSource = Ds.Tables(0)
                ComboBox8.DisplayMember = "Provider"
                ' Tag is cleared before rebinding, so a def from an earlier load is not kept if
                ' the new table has no row to bind.
                TextBox3.Tag = Nothing
                TextBox3.DataBindings.Clear()
                TextBox4.DataBindings.Clear()
                TextBox5.DataBindings.Clear()
                TextBox6.DataBindings.Clear()

                TextBox3.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox3.DataBindings.Add("Text", Ds.Tables(0), "User Name", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox4.DataBindings.Add("Text", Ds.Tables(0), "Password", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox5.DataBindings.Add("Text", Ds.Tables(0), "sender", True, DataSourceUpdateMode.OnPropertyChanged)

                conn.Close()
            ' School data tab: binds the administration and school names into TextBox8 and
            ' TextBox9, and keeps the gender value in TextBox8's Tag to choose ComboBox12's entry.
            Case 5
                Dim conn As OleDbConnection = New OleDbConnection(Conns)

                Adp = New OleDbDataAdapter("SELECT def , Administration , school , gender  FROM school_data;", conn)
                Ds = New DataSet
                Adp.Fill(Ds)
                TextBox8.Tag = Nothing

                TextBox8.DataBindings.Clear()
                TextBox9.DataBindings.Clear()

                TextBox8.DataBindings.Add("Text", Ds.Tables(0), "Administration", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox8.DataBindings.Add("tag", Ds.Tables(0), "gender", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox9.DataBindings.Add("Text", Ds.Tables(0), "school", True, DataSourceUpdateMode.OnPropertyChanged)
                ' Tag is read right after its binding is added, so this relies on the binding
                ' having already pushed the first row's gender into it. A match with the fixed
                ' literal selects index 0; any other value, including none, selects index 1.
                If TextBox8.Tag = "بنين" Then
                    ComboBox12.SelectedIndex = 0
                Else
                    ComboBox12.SelectedIndex = 1

                End If

                conn.Close()


        End Select
    End Sub

    ''' <summary>
    ''' Sends the typed message either to every student mobile (ComboBox10 index 1) or to
    ''' txtNumbers, using the credentials loaded when the sending tab opened. A reply of "100"
    ''' counts as success; in bulk mode, each other reply is shown through ShowResult, once per
    ''' failed number.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button7.Enabled = False
        Dim reply As String
        Dim Ds As DataSet
        Dim lastRow As Integer
        Dim sent As Integer

        If ComboBox10.SelectedIndex = 1 Then

            Dim conn As OleDbConnection = New OleDbConnection(Conns)
            conn.Open()
            Dim Adp As OleDbDataAdapter = New OleDbDataAdapter("SELECT Mobile FROM student;", conn)
            Ds = New DataSet
            Adp.Fill(Ds)
            conn.Close()


            lastRow = Ds.Tables(0).Rows.Count - 1
            sent = 0
            For i = 0 To lastRow
                ' In VB, = treats Nothing as an empty string, so rows with an empty or null mobile
                ' are skipped without a send attempt; they still count as rows in the final tally.
                If Not Ds.Tables(0).Rows(i)(0).ToString = Nothing Then
                    reply = SendMessage(UserName, Password, txtMessage.Text, TxtSender.Text, Ds.Tables(0).Rows(i)(0).ToString)

                    If reply = "100" Then
                        sent += 1

                    Else
                        ShowResult(reply)
                    End If
                End If
            Next
            ' The unsent count is all rows minus successes, so it includes skipped blanks. With 10
            ' rows, 2 blank and 7 replies of "100", lastRow is 9 and the message reports 7 sent
            ' and 9 + 1 - 7 = 3 not sent.
            MsgBox("تم ارسال " + CStr(sent) + " رسالة" + vbLf + "لم يتم ارسال " + CStr(lastRow + 1 - sent) + "رسالة")
        Else
            ' txtNumbers.Text goes as one recipient string, whatever it holds, and the single
            ' reply is shown whether it succeeded or not.
            reply = SendMessage(UserName, Password, txtMessage.Text, TxtSender.Text, txtNumbers.Text)
            ShowResult(reply)
        End If

        Button7.Enabled = True
    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' pendingAction tells the save button what to do: 1 edit, 2 add, 0 none. Delete is
        ' disabled while an action is pending.
        pendingAction = 1
        Button12.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = True
        Button11.Enabled = True
        ' DropDown lets the user type over the selected case name; Button10 saves that typed text
        ' as the case name.
        ComboBox7.DropDownStyle = ComboBoxStyle.DropDown
        TextBox1.Enabled = True
    End Sub

    ''' <summary>
    ''' Add mode unlocks the same controls as Button8, then blanks both fields for the new case.
    ''' Because TextBox1 is bound with OnPropertyChanged, clearing it also blanks the current row's
    ''' message in the in-memory table; the reload after save or cancel replaces that table.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        pendingAction = 2
        Button12.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = True
        Button11.Enabled = True
        ComboBox7.DropDownStyle = ComboBoxStyle.DropDown
        TextBox1.Enabled = True
        ComboBox7.Text = ""
        TextBox1.Text = ""
    End Sub


    ''' <summary>
    ''' Cancel returns to browse mode and reloads the Cases table, dropping any text the bindings
    ''' had already written into the old in-memory rows.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim Adp As OleDbDataAdapter
        Dim Ds As DataSet
        Button8.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = False
        Button11.Enabled = False
        ComboBox7.DropDownStyle = ComboBoxStyle.DropDownList
        TextBox1.Enabled = False

        pendingAction = 0
        Button12.Enabled = True
        Dim conn As OleDbConnection = New OleDbConnection(Conns)
        Adp = New OleDbDataAdapter("SELECT def , Case, messages FROM Cases;", conn)
        Ds = New DataSet
        Adp.Fill(Ds)
        ComboBox7.DataSource = Ds.Tables(0)
        ComboBox7.DisplayMember = "Case"
        TextBox1.DataBindings.Clear()
        TextBox1.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox1.DataBindings.Add("Text", Ds.Tables(0), "messages", True, DataSourceUpdateMode.OnPropertyChanged)
        conn.Close()
    End Sub

    ''' <summary>
    ''' Save: pendingAction 1 updates the row whose def is in TextBox1.Tag with the typed case name
    ''' and message, and 2 inserts a new row from the same two fields without giving a def. Both
    ''' then reload and rebind, so the combo shows what was saved.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If pendingAction = 1 Then
            Dim cmd As OleDbCommand
            Dim Ds As DataSet
            Dim Adp As OleDbDataAdapter
            Dim conn As OleDbConnection
            Dim sql As String

            conn = New OleDbConnection(Conns)
            conn.Open()
            sql = "UPDATE [Cases] SET [Case]=?, [messages]=? WHERE def=?;"
            cmd = New OleDbCommand(sql, conn)
            cmd.Parameters.AddWithValue("?", ComboBox7.Text)
            cmd.Parameters.AddWithValue("?", TextBox1.Text)
            ' The WHERE key comes from the Tag binding, so the update targets the row that was
            ' current when editing began, even if the case name was retyped.
            cmd.Parameters.AddWithValue("?", TextBox1.Tag)
            cmd.ExecuteNonQuery()

            ' The adapter reuses the connection left open by the command, so Fill keeps it open
            ' until the Close below.
            Adp = New OleDbDataAdapter("SELECT def , Case, messages FROM Cases;", conn)
            Ds = New DataSet
            Adp.Fill(Ds)
            ComboBox7.DataSource = Ds.Tables(0)
            ComboBox7.DisplayMember = "Case"
            TextBox1.DataBindings.Clear()
            TextBox1.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
            TextBox1.DataBindings.Add("Text", Ds.Tables(0), "messages", True, DataSourceUpdateMode.OnPropertyChanged)
            conn.Close()

        ElseIf pendingAction = 2 Then
            Dim cmd As OleDbCommand
            Dim Ds As DataSet
            Dim Adp As OleDbDataAdapter
            Dim conn As OleDbConnection
            Dim sql As String
            conn = New OleDbConnection(Conns)
            conn.Open()
            sql = "INSERT INTO [Cases] ([Case], [messages]) VALUES (?,? ); "

            cmd = New OleDbCommand(sql, conn)
            cmd.Parameters.AddWithValue("?", ComboBox7.Text)
            cmd.Parameters.AddWithValue("?", TextBox1.Text)
            cmd.ExecuteNonQuery()

            Adp = New OleDbDataAdapter("SELECT def , Case, messages FROM Cases;", conn)
            Ds = New DataSet
            Adp.Fill(Ds)
            ComboBox7.DataSource = Ds.Tables(0)
            ComboBox7.DisplayMember = "Case"
            TextBox1.DataBindings.Clear()
            TextBox1.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
            TextBox1.DataBindings.Add("Text", Ds.Tables(0), "messages", True, DataSourceUpdateMode.OnPropertyChanged)
            conn.Close()
        End If
        ' Every path, even a pendingAction other than 1 or 2, returns the controls to browse mode.
        pendingAction = 0
        Button8.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = False
        Button11.Enabled = False
        ComboBox7.DropDownStyle = ComboBoxStyle.DropDownList
        TextBox1.Enabled = False
        Button12.Enabled = True
    End Sub

    ''' <summary>
    ''' After a Yes on the confirmation, deletes the Cases row whose def is in TextBox1.Tag. An
    ''' empty Tag, as when the table has no rows, only shows a message.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        If MessageBox.Show("هل تود بالفعل أن تحذف الحالة؟", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            If TextBox1.Tag <> Nothing Then

                Dim cmd As OleDbCommand
                Dim Ds As DataSet
                Dim Adp As OleDbDataAdapter
                Dim conn As OleDbConnection
                Dim sql As String
                conn = New OleDbConnection(Conns)
                conn.Open()
                sql = "DELETE FROM [Cases] WHERE def=? ;"
                cmd = New OleDbCommand(sql, conn)
                cmd.Parameters.AddWithValue("?", TextBox1.Tag)
                cmd.ExecuteNonQuery()


                Adp = New OleDbDataAdapter("SELECT def , Case, messages FROM Cases;", conn)

                Ds = New DataSet
                Adp.Fill(Ds)
                ComboBox7.DataSource = Ds.Tables(0)
                ComboBox7.DisplayMember = "Case"
                TextBox1.DataBindings.Clear()
                ' Text and Tag are blanked before rebinding, so if the last row was deleted, no
                ' text or key of the deleted case stays in the box.
                TextBox1.Text = ""
                TextBox1.Tag = Nothing
                TextBox1.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
                TextBox1.DataBindings.Add("Text", Ds.Tables(0), "messages", True, DataSourceUpdateMode.OnPropertyChanged)
                conn.Close()
            Else
                MsgBox("لا نوجد سجلات يمكن حذفها")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reloads the provider credentials from the first settings row, overwriting the shared fields,
    ''' then asks GetBalance for the account balance.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim Ds As DataSet
        Dim Adp As OleDbDataAdapter
        Dim conn As OleDbConnection

        conn = New OleDbConnection(Conns)
        conn.Open()
        Adp = New OleDbDataAdapter("SELECT Provider AS [البوابة] , [User Name] as [اسم المستخدم] , Password as [كلمة السر], sender as [المرسل] FROM Settings_Messages;", conn)
        Ds = New DataSet
        Adp.Fill(Ds)
        conn.Close()

        UserName = Ds.Tables(0).Rows(0)(1).ToString
        Password = Ds.Tables(0).Rows(0)(2).ToString
        SenderName = Ds.Tables(0).Rows(0)(3).ToString

        GetBalance(UserName, Password)

        ' TextBox6 shows whatever strResponse holds after GetBalance returns, so the call must
        ' come before this line.
        TextBox6.Text = strResponse
    End Sub

    ''' <summary>
    ''' Unlocks the three provider fields for editing and switches which buttons are available.
    ''' Typed text goes straight into the bound in-memory row.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        TextBox3.ReadOnly = False
        TextBox4.ReadOnly = False
        TextBox5.ReadOnly = False
        Button13.Enabled = False
        Button14.Enabled = True
        Button15.Enabled = True

    End Sub

    ''' <summary>
    ''' Save for provider settings: relocks the fields, writes the user name, password and sender to
    ''' the row keyed by TextBox3.Tag, then reloads and rebinds as the tab index 4 branch does.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        TextBox3.ReadOnly = True
        TextBox4.ReadOnly = True
        TextBox5.ReadOnly = True
        Button13.Enabled = True
        Button14.Enabled = False
        Button15.Enabled = False
        Dim cmd As OleDbCommand
        Dim Ds As DataSet
        Dim Adp As OleDbDataAdapter
        Dim conn As OleDbConnection
        Dim sql As String

        conn = New OleDbConnection(Conns)
        conn.Open()
        sql = "UPDATE Settings_Messages SET [User Name]=?, [Password]=?, sender =? WHERE def=?;"
        cmd = New OleDbCommand(sql, conn)
        cmd.Parameters.AddWithValue("?", TextBox3.Text)
        cmd.Parameters.AddWithValue("?", TextBox4.Text)
        cmd.Parameters.AddWithValue("?", TextBox5.Text)
        ' Tag is read here, before it is cleared further down, so the UPDATE uses the def of the
        ' row on screen.
        cmd.Parameters.AddWithValue("?", TextBox3.Tag)
        cmd.ExecuteNonQuery()

        Adp = New OleDbDataAdapter("SELECT def , Provider , [User Name] , Password , sender  FROM Settings_Messages;", conn)
        Ds = New DataSet
        Adp.Fill(Ds)
        ComboBox8.DataSource = Ds.Tables(0)
        ComboBox8.DisplayMember = "Provider"
        TextBox3.Tag = Nothing
        TextBox3.DataBindings.Clear()
        TextBox4.DataBindings.Clear()
        TextBox5.DataBindings.Clear()
        TextBox6.DataBindings.Clear()

        TextBox3.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox3.DataBindings.Add("Text", Ds.Tables(0), "User Name", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox4.DataBindings.Add("Text", Ds.Tables(0), "Password", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox5.DataBindings.Add("Text", Ds.Tables(0), "sender", True, DataSourceUpdateMode.OnPropertyChanged)
        conn.Close()
    End Sub

    ''' <summary>
    ''' Cancel for provider settings: relocks the fields and reloads the table, replacing any edits
    ''' the bindings had pushed into the old in-memory rows.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        TextBox3.ReadOnly = True
        TextBox4.ReadOnly = True
        TextBox5.ReadOnly = True
        Button13.Enabled = True
        Button14.Enabled = False
        Button15.Enabled = False
        Dim Adp As OleDbDataAdapter
        Dim Ds As DataSet

        Dim conn As OleDbConnection = New OleDbConnection(Conns)

        Adp = New OleDbDataAdapter("SELECT def , Provider , [User Name] , Password , sender  FROM Settings_Messages;", conn)
        Ds = New DataSet
        Adp.Fill(Ds)
        ComboBox8.DataSource = Ds.Tables(0)
        ComboBox8.DisplayMember = "Provider"
        TextBox3.Tag = Nothing
        TextBox3.DataBindings.Clear()
        TextBox4.DataBindings.Clear()
        TextBox5.DataBindings.Clear()
        TextBox6.DataBindings.Clear()

        TextBox3.DataBindings.Add("tag", Ds.Tables(0), "def", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox3.DataBindings.Add("Text", Ds.Tables(0), "User Name", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox4.DataBindings.Add("Text", Ds.Tables(0), "Password", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox5.DataBindings.Add("Text", Ds.Tables(0), "sender", True, DataSourceUpdateMode.OnPropertyChanged)
        conn.Close()


    End Sub

    ''' <summary>
    ''' Process.Start with a web address opens it with the system's default handler.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Process.Start("http://www.arsail.com/register/")
    End Sub

    ''' <summary>
    ''' Opens another fixed web address the same way.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Process.Start("http://www.arsail.com/")
    End Sub

End Class
