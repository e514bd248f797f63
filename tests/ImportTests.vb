''' <summary>
''' Imports spreadsheets of students through the main form, then checks the student and classtabel
''' rows, the dialog texts and the class lists on tab 0. Each import is preceded by Dialogs.Expect
''' so its dialogs are captured. The keep argument chooses between adding to the earlier students
''' and replacing them. The last test imports students.xlsx again, so later fixtures start from the
''' same four students.
''' </summary>
<TestFixture>
Public Class ImportStudents

    <Test>
    Public Sub TheWorkbookBecomesStudentsAndClassesThatTab0Lists()
        App.LogIn()
        App.Form1.TabControl1.SelectedIndex = 6
        App.Form1.TextBox2.Text = ""
        ' With tab 6 selected and TextBox2 emptied, Button5 must be disabled before any import.
        Assert.That(App.Form1.Button5.Enabled, [Is].False)
        Dialogs.Expect()
        App.Import("students.xlsx")
        Assert.That(Dialogs.Texts, Has.Some.Contains("تم استيراد 4سجل بنجاح"))
        Assert.That(App.Query("SELECT id, sname, Grade, class, Mobile FROM student WHERE id = ?", "1100000003").Rows(0).ItemArray,
                    [Is].EqualTo({"1100000003", "سعد فهد", "الثاني الابتدائي", "1", "966500000003"}))
        ' The last row is in another grade and class than the row before it.
        Assert.That(App.Query("SELECT id, sname, Grade, class, Mobile FROM student WHERE id = ?", "1100000002").Rows(0).ItemArray,
                    [Is].EqualTo({"1100000002", "خالد سعد", "الأول الابتدائي", "2", "966500000002"}))
        ' Four rows yield three grade/class pairs, so at least two students share one pair and it
        ' is stored once, in the order asserted here.
        Assert.That(App.Query("SELECT Grade, iClass FROM classtabel").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "/" & r(1)),
                    [Is].EqualTo({"الأول الابتدائي/1", "الثاني الابتدائي/1", "الأول الابتدائي/2"}))

        App.Form1.TabControl1.SelectedIndex = 0
        Assert.That(App.Form1.ComboBox1.Items.Count, [Is].EqualTo(2))
        Assert.That(App.Form1.ComboBox2.Items.Count, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub CheckBox1KeepsTheEarlierStudentsAndWithoutItTheyAreRemoved()
        Dialogs.Expect()
        App.Import("students.xlsx")
        ' keep:=True appends the same four rows, giving eight. The plain import that follows
        ' replaces them with four, while classtabel stays at three rows instead of growing.
        App.Import("students.xlsx", keep:=True)
        Assert.That(App.Query("SELECT id FROM student").Rows.Count, [Is].EqualTo(8))
        App.Import("students.xlsx")
        Assert.That(App.Query("SELECT id FROM student").Rows.Count, [Is].EqualTo(4))
        Assert.That(App.Query("SELECT iClass FROM classtabel").Rows.Count, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub AnUnknownGradeCodeIsReportedAndOpensForm3WithTheCodes()
        Dialogs.Expect()
        App.Import("unknown-grade.xlsx", keep:=True)
        Assert.That(Dialogs.Texts, Has.Some.Contains("999 : بيانات الفصول ناقصة"))
        Assert.That(App.Form1.Visible, [Is].False)
        Assert.That(App.Form3.Visible)
        ' The unknown code 999 appears both in the reported message and, with a leading minus
        ' sign, at the start of Form3's TextBox3.
        Assert.That(App.Form3.TextBox3.Text, Does.StartWith("-999"))
        App.Form3.Close()
        Assert.That(App.Form1.Visible)
        ' Puts the four standard students back for the tests that follow.
        App.Import("students.xlsx")
    End Sub
End Class
