Imports System.Drawing.Printing
Imports System.Reflection

<TestFixture>
Public Class PrintReports
    ''' <summary>
    ''' Counts the PrintPage events of one report; it is reset before each button press, so an
    ''' assertion sees only that report's pages.
    ''' </summary>
    Private pages As Integer

    <SetUp>
    Public Sub Students()
        Dialogs.Expect()
        App.Import("students.xlsx")
        App.Execute("DELETE FROM student_Cases")
        ' The girls' gender value is set here; the landscape test expects genderSuffix to be ه
        ' with it.
        App.Execute("UPDATE school_data SET Administration = ?, school = ?, gender = ?", "الرياض", "الأمل", "بنات")
        pages = 0
        ' The handler is attached to the form's own PrintDocument and removed in Restore, so
        ' handlers do not pile up across tests.
        AddHandler App.Form1.PrintDocument1.PrintPage, AddressOf Counted
    End Sub

    <TearDown>
    Public Sub Restore()
        RemoveHandler App.Form1.PrintDocument1.PrintPage, AddressOf Counted
        ' Restores the default school data that the first start stores, so other fixtures read the
        ' same values.
        App.Execute("UPDATE school_data SET Administration = ?, school = ?, gender = ?", "الادارة", "المدرسة", "بنين")
    End Sub

    Private Sub Counted(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        pages += 1
    End Sub

    ''' <summary>The running row number the report's pages have reached, the last one printed.</summary>
    Private Function LastNumber() As Integer
        ' Reads Form1's private instance field count through reflection; CInt requires it to hold
        ' a value convertible to Integer.
        Return CInt(GetType(dorviza.Form1).GetField("count", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(App.Form1))
    End Function

    Private Sub AssertHeader(ByVal expectedPages As Integer)
        ' Dialogs.Texts records a preview entry when a report is shown in print preview.
        Assert.That(Dialogs.Texts, Has.Some.EqualTo("preview"))
        Assert.That(pages, [Is].EqualTo(expectedPages))
        Assert.That({App.Form1.Administration, App.Form1.School}, [Is].EqualTo({"الرياض", "الأمل"}))
    End Sub

    <Test>
    Public Sub TheClassFollowUpSheetPuts27NamesOnALandscapePage()
        ' Its row numbers and names are drawn right of x = 827, past the width of an upright sheet.
        For i As Integer = 1 To 25
            ' With the two imported students already in this grade and class, this makes 27 rows,
            ' which must fit one landscape page; the 28th student added below forces a second
            ' page.
            App.Execute("INSERT INTO student (id, sname, Grade, class, Mobile) VALUES (?, ?, ?, ?, ?)", CStr(1300000000 + i), "طالبة " & i, "الثاني الابتدائي", "1", "")
        Next
        App.CheckStudents("الثاني الابتدائي", "1", 0)
        Dialogs.Expect()
        App.Form1.Button21.PerformClick()
        AssertHeader(1)
        Assert.That(App.Form1.PrintDocument1.DefaultPageSettings.Landscape)
        Assert.That(App.Form1.genderSuffix, [Is].EqualTo("ه"))
        Dim sheet As Bitmap = Dialogs.Previews.Single()
        Assert.That(sheet.Width, [Is].GreaterThan(sheet.Height))
        ' Scans every column from x = 828 to the right edge for any pixel darker than half
        ' brightness; an upright preview is narrower than that, so it would fail this check.
        Assert.That(Enumerable.Range(828, sheet.Width - 828).Any(Function(x) Enumerable.Range(0, sheet.Height).Any(Function(y) sheet.GetPixel(x, y).GetBrightness() < 0.5F)))

        App.Execute("INSERT INTO student (id, sname, Grade, class, Mobile) VALUES (?, ?, ?, ?, ?)", "1300000099", "طالبة 28", "الثاني الابتدائي", "1", "")
        pages = 0
        Dialogs.Expect()
        App.Form1.Button21.PerformClick()
        AssertHeader(2)
    End Sub

    Private Sub AddCases(ByVal count As Integer, ByVal name As String, ByVal day As String)
        For i As Integer = 1 To count
            App.Execute("INSERT INTO student_Cases (id, sname, Grade, tclass, Mobile, Cases, sdate, message) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                        "1100000003", name, "الثاني الابتدائي", "1", "966500000003", "غياب", day, "رسالة " & i)
        Next
    End Sub

    <Test>
    Public Sub TheListOfACaseOnADatePuts35RowsOnAPage()
        App.LogIn()
        App.Form1.TabControl1.SelectedIndex = 1
        App.Form1.TabControl2.SelectedIndex = 1
        ' 36 rows at 35 per page give two pages.
        AddCases(36, "سعد فهد", App.Form1.DateTimePicker2.Text)
        AddCases(1, "سعد فهد", "يوم آخر")
        App.Form1.ComboBox9.SelectedIndex = App.Form1.ComboBox9.FindStringExact("غياب")
        Dialogs.Expect()
        App.Form1.Button24.PerformClick()
        AssertHeader(2)
        Assert.That(App.Form1.titel, [Is].EqualTo("بيان بغياب الطالبات بتاريخ " & App.Form1.DateTimePicker2.Text))
        Assert.That(App.Form1.PrintDocument1.DefaultPageSettings.Landscape, [Is].False)

        ' Five pages number their rows 1 to 141 without a gap or a repeat.
        AddCases(105, "سعد فهد", App.Form1.DateTimePicker2.Text)
        pages = 0
        Dialogs.Expect()
        App.Form1.Button24.PerformClick()
        AssertHeader(5)
        ' count ends at the number of the last row, so 141 shows the numbering carried on across
        ' pages instead of restarting on each one.
        Assert.That(LastNumber(), [Is].EqualTo(141))
    End Sub

    <Test>
    Public Sub AStudentsReportPuts35RowsOnAPage()
        App.LogIn()
        ' 35 cases of the chosen student fill exactly one page. The 3 cases of the other student
        ' must be excluded, or the report would spill onto a second page.
        AddCases(35, "سعد فهد", "اليوم")
        AddCases(3, "فهد ناصر", "اليوم")
        App.Form1.TabControl1.SelectedIndex = 1
        App.Form1.TabControl2.SelectedIndex = 0
        App.Form1.ComboBox4.SelectedIndex = App.Form1.ComboBox4.FindStringExact("الثاني الابتدائي")
        App.Form1.ComboBox6.SelectedIndex = App.Form1.ComboBox6.FindStringExact("سعد فهد")
        Dialogs.Expect()
        App.Form1.Button25.PerformClick()
        AssertHeader(1)
        Assert.That(App.Form1.titel, [Is].EqualTo("تقرير عن حالة  الطالبه: سعد فهد"))

        ' A 36th case pushes the report onto a second page.
        AddCases(1, "سعد فهد", "اليوم")
        pages = 0
        Dialogs.Expect()
        App.Form1.Button25.PerformClick()
        AssertHeader(2)

        ' 105 more cases make 141 rows, five pages, as in the date list.
        AddCases(105, "سعد فهد", "اليوم")
        pages = 0
        Dialogs.Expect()
        App.Form1.Button25.PerformClick()
        AssertHeader(5)
        Assert.That(LastNumber(), [Is].EqualTo(141))
    End Sub
End Class
