Imports dorviza

<TestFixture>
Public Class RecordCases
    ''' <summary>
    ''' The grade name is used twice: to pick the grade in the combo boxes, and as the Grade value
    ''' the saved case rows are expected to hold.
    ''' </summary>
    Const Boys2 As String = "الثاني الابتدائي"

    ''' <summary>
    ''' Each test starts from students.xlsx, imported with keep False so the old students and
    ''' classes go first, with student_Cases emptied and the school/secret account stored through
    ''' tab 4; Expect() with no replies makes any yes/no box answer No during the import.
    ''' </summary>
    <SetUp>
    Public Sub Students()
        Dialogs.Expect()
        App.Import("students.xlsx")
        App.Execute("DELETE FROM student_Cases")
        App.UseAccount("school", "secret", "School")
        Servers.Start()
    End Sub

    <Test>
    Public Sub ListsTheStudentsOfAClassAndOfAGradeWithTheirClass()
        ' With zero rows, CheckStudents only picks the grade and class and ticks nothing, so the
        ' grid shows class 1's two students. The second page and ComboBox11 list a whole grade,
        ' with each student's class in column 4.
        App.CheckStudents(Boys2, "1", 0)
        Dim grid As DataGridView = App.Form1.studentDataGridView
        Assert.That(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value), [Is].EqualTo({"سعد فهد", "فهد ناصر"}))
        App.Form1.TabControl3.SelectedIndex = 1
        App.Form1.ComboBox11.SelectedIndex = App.Form1.ComboBox11.FindStringExact("الأول الابتدائي")
        Assert.That(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value & "/" & r.Cells(4).Value), [Is].EqualTo({"أحمد علي/1", "خالد سعد/2"}))
    End Sub

    <Test>
    Public Sub RecordsTheCheckedStudentsAndMessagesTheirParents()
        ' Two rows are ticked and the case is set to absence. An empty Expect answers any yes/no
        ' box with No, so the test also checks that no question was asked: the only text is the
        ' message for two saved records.
        App.CheckStudents(Boys2, "1", 2)
        App.Form1.ComboBox3.SelectedIndex = App.Form1.ComboBox3.FindStringExact("غياب")
        Dialogs.Expect()
        App.Form1.Button3.PerformClick()
        Assert.That(Dialogs.Texts, [Is].EqualTo({"تم حفظ سجلان فقط"}))
        ' The picker's text is stored as sdate and also written into the parent message, so the
        ' expected row is built from it.
        Dim day As String = App.Form1.DateTimePicker1.Text
        Dim saved As DataTable = App.Query("SELECT id, sname, Grade, tclass, Mobile, Cases, sdate, message FROM student_Cases")
        Assert.That(saved.Rows(0).ItemArray, [Is].EqualTo({"1100000003", "سعد فهد", Boys2, "1", "966500000003", "غياب", day,
                    "نفيدكم أن ابنكم سعد قد تغيب عن المدرسة لهذا اليوم الموافق " & day & " لذا نأمل افادة ادارة المدرسة بذلك"}))
        ' There are two outbox lines, one per student, each with its own number and message,
        ' rather than one line listing both numbers. The sender is the one stored by UseAccount.
        Assert.That(Servers.Received("outbox.txt"), [Is].EqualTo({"966500000003" & vbTab & "School" & vbTab & saved.Rows(0)(7), "966500000004" & vbTab & "School" & vbTab & saved.Rows(1)(7)}))
        ' After saving, the tick in column 0 of the first row is expected to be cleared.
        Assert.That(App.Form1.studentDataGridView.Rows(0).Cells(0).Value, [Is].False)
    End Sub

    ''' <summary>
    ''' A third-grade class of 11 students is added so the count message can be checked for 1, 3 and
    ''' 11 records. Each pass ticks the first pair(0) rows again and saves.
    ''' </summary>
    <Test>
    Public Sub TheCountMessageFollowsTheArabicForms()
        App.Execute("INSERT INTO classtabel (iClass, Grade) VALUES (?, ?)", "1", "الثالث الابتدائي")
        For i As Integer = 1 To 11
            App.Execute("INSERT INTO student (id, sname, Grade, class, Mobile) VALUES (?, ?, ?, ?, ?)", CStr(1200000000 + i), "طالب " & i, "الثالث الابتدائي", "1", CStr(966510000000 + i))
        Next
        For Each pair In {({1, "تم حفظ سجل واحد"}), ({3, "تم حفظ عدد 3سجلات"}), ({11, "تم حفظ عدد 11سجل"})}
            App.CheckStudents("الثالث الابتدائي", "1", pair(0))
            Dialogs.Expect()
            App.Form1.Button3.PerformClick()
            Assert.That(Dialogs.Texts, [Is].EqualTo({pair(1)}))
        Next
    End Sub

    <Test>
    Public Sub AGatewayOutOfReachStillSavesTheCaseAndSaysWhyNoMessageWent()
        ' With the gateway unreachable, the first dialog is the balance warning. The queued Yes
        ' lets the save go on, so one case is stored and the saved message comes last of three
        ' texts.
        Servers.OutOfReach("SmsGateway")
        App.CheckStudents(Boys2, "1", 1)
        Dialogs.Expect(DialogResult.Yes)
        App.Form1.Button3.PerformClick()
        Assert.That(Dialogs.Texts.First(), Does.Contain("قد يكون رصيد الرسائل المتبقي لا يكفي"))
        Assert.That(Dialogs.Texts.Last(), [Is].EqualTo("تم حفظ سجل واحد"))
        Assert.That(Dialogs.Texts.Count, [Is].EqualTo(3))
        Assert.That(App.Query("SELECT id FROM student_Cases").Rows.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub AShortBalanceWarnsAndNoSavesNothing()
        ' The account is restarted with a balance of 2. For one ticked student the test still
        ' expects the balance warning, and answering No leaves student_Cases empty.
        Servers.Start(accounts:="school:secret:2")
        App.CheckStudents(Boys2, "1", 1)
        Dialogs.Expect(DialogResult.No)
        App.Form1.Button3.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("قد يكون رصيد الرسائل المتبقي لا يكفي"))
        Assert.That(App.Query("SELECT id FROM student_Cases").Rows.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub AWrongPasswordIsExplainedAndTheGatewayRefusalShownInWords()
        ' The gateway answers 103 to a wrong password. The program shows that in words and asks
        ' whether to go on; No saves nothing.
        App.UseAccount("school", "wrong", "School")
        App.CheckStudents(Boys2, "1", 1)
        Dialogs.Expect(DialogResult.No)
        App.Form1.Button3.PerformClick()
        Assert.That(Dialogs.Texts, [Is].EqualTo({"كلمة السر خاطئة", "يبدو أن عملية ارسال الرسائل لن تتم ... هل تود اكمال الحفظ"}))
        Assert.That(App.Query("SELECT id FROM student_Cases").Rows.Count, [Is].EqualTo(0))

        ' Answering Yes to both questions saves the case anyway. The outbox stays empty because
        ' the gateway rejects the bad password before it records anything.
        Dialogs.Expect(DialogResult.Yes, DialogResult.Yes)
        App.Form1.Button3.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.EqualTo("كلمة المرور غير صحيحة"))
        Assert.That(App.Query("SELECT id FROM student_Cases").Rows.Count, [Is].EqualTo(1))
        Assert.That(Servers.Received("outbox.txt"), [Is].Empty)
    End Sub

    <Test>
    Public Sub EditingTheMobileStoresItAndACheckedRowIsShaded()
        ' Column 3 holds the mobile number. The first edit is stored in the student table, but the
        ' empty edit is expected to leave the stored number unchanged. The ticked row's column 1
        ' is expected to be shaded Gainsboro.
        App.CheckStudents(Boys2, "1", 1)
        Dim grid As DataGridView = App.Form1.studentDataGridView
        For Each edit As String In {"966522222222", ""}
            grid.CurrentCell = grid.Rows(0).Cells(3)
            grid.BeginEdit(False)
            grid.EditingControl.Text = edit
            grid.EndEdit()
            Assert.That(App.Query("SELECT Mobile FROM student WHERE id = ?", "1100000003").Rows(0)(0), [Is].EqualTo("966522222222"))
        Next
        Assert.That(grid.Rows(0).Cells(1).Style.BackColor, [Is].EqualTo(Drawing.Color.Gainsboro))
    End Sub

    <Test>
    Public Sub DeletingAllCaseRecordsKeepsTheStudents()
        ' One case is saved, and then Button4 on tab 6 deletes all case records only after a Yes.
        ' The students themselves, all four from the workbook, stay.
        App.CheckStudents(Boys2, "1", 1)
        Dialogs.Expect()
        App.Form1.Button3.PerformClick()
        App.Form1.TabControl1.SelectedIndex = 6
        Dialogs.Expect(DialogResult.No)
        App.Form1.Button4.PerformClick()
        Assert.That(App.Query("SELECT id FROM student_Cases").Rows.Count, [Is].EqualTo(1))
        Dialogs.Expect(DialogResult.Yes)
        App.Form1.Button4.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.EqualTo("تم حذف جميع سجلات الطلاب"))
        Assert.That(App.Query("SELECT id FROM student_Cases").Rows.Count, [Is].EqualTo(0))
        Assert.That(App.Query("SELECT id FROM student").Rows.Count, [Is].EqualTo(4))
    End Sub

    <Test>
    Public Sub AStudentsHistoryAndTheCasesOfADate()
        ' Two late cases are saved, then looked up two ways. The first is one student's history,
        ' found by grade and name. The second is every case of one kind through Button22: two for
        ' lateness and none for absence.
        App.CheckStudents(Boys2, "1", 2)
        App.Form1.ComboBox3.SelectedIndex = App.Form1.ComboBox3.FindStringExact("تأخر")
        Dialogs.Expect()
        App.Form1.Button3.PerformClick()

        App.Form1.TabControl1.SelectedIndex = 1
        App.Form1.TabControl2.SelectedIndex = 0
        App.Form1.ComboBox4.SelectedIndex = App.Form1.ComboBox4.FindStringExact(Boys2)
        App.Form1.ComboBox6.SelectedIndex = App.Form1.ComboBox6.FindStringExact("فهد ناصر")
        Dim grid As DataGridView = App.Form1.student_casesDataGridView
        Assert.That(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value & "/" & r.Cells(5).Value), [Is].EqualTo({"فهد ناصر/تأخر"}))
        Dim width As Integer = grid.Width
        ' Button1 widens the cases grid by 20 pixels, and Button6 puts it back to its old width.
        App.Form1.Button1.PerformClick()
        Assert.That(grid.Width, [Is].EqualTo(width + 20))
        App.Form1.Button6.PerformClick()
        Assert.That(grid.Width, [Is].EqualTo(width))

        App.Form1.TabControl2.SelectedIndex = 1
        App.Form1.ComboBox9.SelectedIndex = App.Form1.ComboBox9.FindStringExact("تأخر")
        App.Form1.Button22.PerformClick()
        Assert.That(grid.Rows.Count, [Is].EqualTo(2))
        App.Form1.ComboBox9.SelectedIndex = App.Form1.ComboBox9.FindStringExact("غياب")
        App.Form1.Button22.PerformClick()
        Assert.That(grid.Rows.Count, [Is].EqualTo(0))
    End Sub
End Class
