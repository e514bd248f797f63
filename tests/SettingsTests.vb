''' <summary>
''' Exercises the messaging, account, school data and case type tabs of the main form against the
''' local server process that Servers.Start launches. Each test starts from the four imported
''' students and the school/secret account. Each checks the dialogs raised and either what the
''' server wrote to its output files or what the database holds. Tests that change shared data
''' restore it, by an UPDATE or by copying the database file back, so later fixtures see the
''' defaults.
''' </summary>
<TestFixture>
Public Class MessagesAndSettings

    <SetUp>
    Public Sub Students()
        Dialogs.Expect()
        App.Import("students.xlsx")
        ' School is the sender name that appears in each outbox line, and school/secret match the
        ' default account string the server is started with.
        App.UseAccount("school", "secret", "School")
        Servers.Start()
    End Sub

    ''' <summary>
    ''' Mode 0 of ComboBox10 sends to the typed numbers and mode 1 to every parent, as the tests
    ''' below show; txtNumbers is looked up by name rather than through a form field.
    ''' </summary>
    Private Sub Send(ByVal mode As Integer, ByVal numbers As String, ByVal message As String)
        App.Form1.TabControl1.SelectedIndex = 2
        App.Form1.ComboBox10.SelectedIndex = mode
        App.Find(Of TextBox)(App.Form1, "txtNumbers").Text = numbers
        App.Form1.txtMessage.Text = message
        Dialogs.Expect()
        App.Form1.Button7.PerformClick()
    End Sub

    <Test>
    Public Sub AFreeMessageGoesToOneNumberOrToEveryParent()
        Send(0, "966500000009", "اجتماع أولياء الأمور غدا")
        Assert.That(Dialogs.Texts, [Is].EqualTo({"لقد تمت العملية بنجاح"}))
        Assert.That(Servers.Received("outbox.txt"), [Is].EqualTo({"966500000009" & vbTab & "School" & vbTab & "اجتماع أولياء الأمور غدا"}))

        Send(1, "", "إجازة يوم الخميس")
        ' Four students give four messages, so outbox then holds the single earlier line plus
        ' four.
        Assert.That(Dialogs.Texts, [Is].EqualTo({"تم ارسال 4 رسالة" & vbLf & "لم يتم ارسال 0رسالة"}))
        Assert.That(Servers.Received("outbox.txt").Length, [Is].EqualTo(5))

        ' A program site out of reach loses only the usage reports that follow each message sent.
        Servers.OutOfReach("ProgramSite")
        ' The dialog is unchanged and outbox grows from five to nine lines, so messages still go
        ' out while the program site is unreachable.
        Send(1, "", "إجازة يوم الخميس")
        Assert.That(Dialogs.Texts, [Is].EqualTo({"تم ارسال 4 رسالة" & vbLf & "لم يتم ارسال 0رسالة"}))
        Assert.That(Servers.Received("outbox.txt").Length, [Is].EqualTo(9))
    End Sub

    <Test>
    Public Sub TheGatewaysRefusalsAreShownInWords()
        Send(0, "966500000009", "")
        Assert.That(Dialogs.Texts, [Is].EqualTo({"لم يتم وضع نص للرسالة"}))
        ' 123 is refused as unusable before anything reaches outbox.
        Send(0, "123", "نص")
        Assert.That(Dialogs.Texts, [Is].EqualTo({"لا يوجد ارقام صالحة للارسال"}))
        ' The third field of the account string drops from 100 to 3. Of the four parents, three
        ' are sent and one is refused, and the no-balance dialog comes before the summary.
        Servers.Start(accounts:="school:secret:3")
        Send(1, "", "نص")
        Assert.That(Dialogs.Texts, [Is].EqualTo({"لا يوجد رصيد في الحساب", "تم ارسال 3 رسالة" & vbLf & "لم يتم ارسال 1رسالة"}))
    End Sub

    <Test>
    Public Sub TheSavedAccountIsUsedAndCancelRestoresIt()
        App.Form1.TabControl1.SelectedIndex = 4
        App.Form1.Button17.PerformClick()
        ' TextBox6 shows the third field of the server's account string, 100 by default.
        Assert.That(App.Form1.TextBox6.Text, [Is].EqualTo("100"))

        App.Form1.Button13.PerformClick()
        App.Form1.TextBox4.Text = "typed"
        App.Form1.Button15.PerformClick()
        ' Button15 discards the typed text, shows the saved password again and makes the box
        ' read-only.
        Assert.That(App.Form1.TextBox4.Text, [Is].EqualTo("secret"))
        Assert.That(App.Form1.TextBox4.ReadOnly)

        App.UseAccount("school", "wrong", "School")
        Dialogs.Expect()
        App.Form1.Button17.PerformClick()
        Assert.That(Dialogs.Texts, [Is].EqualTo({"كلمة السر خاطئة"}))
        Assert.That(App.Form1.TextBox6.Text, [Is].EqualTo("103"))
    End Sub

    <Test>
    Public Sub SchoolDataIsSavedAndShownAgain()
        App.Form1.TabControl1.SelectedIndex = 5
        App.Form1.Button27.PerformClick()
        App.Form1.TextBox8.Text = "الرياض"
        App.Form1.TextBox9.Text = "الأمل"
        App.Form1.ComboBox12.SelectedIndex = 1
        App.Form1.Button26.PerformClick()
        Assert.That(App.Query("SELECT Administration, school, gender FROM school_data").Rows(0).ItemArray, [Is].EqualTo({"الرياض", "الأمل", "بنات"}))
        ' Leaving tab 5 and selecting it again makes the form show the saved values, which the
        ' next two assertions read.
        App.Form1.TabControl1.SelectedIndex = 0
        App.Form1.TabControl1.SelectedIndex = 5
        Assert.That(App.Form1.TextBox9.Text, [Is].EqualTo("الأمل"))
        Assert.That(App.Form1.ComboBox12.SelectedIndex, [Is].EqualTo(1))
        App.Execute("UPDATE school_data SET Administration = ?, school = ?, gender = ?", "الادارة", "المدرسة", "بنين")
    End Sub

    <Test>
    Public Sub CaseTypesAreEditedAddedCancelledAndDeleted()
        ' The database file is copied aside and copied back in Finally, so the renamed, added and
        ' deleted case types cannot reach later tests even if an assertion fails.
        File.Copy(App.Database, App.Database & ".kept", True)
        Try
            App.Form1.TabControl1.SelectedIndex = 3
            App.Form1.ComboBox7.SelectedIndex = App.Form1.ComboBox7.FindStringExact("تأخر")
            ' Button8 starts editing the selected type, Button9 starts a new one, Button10 saves
            ' and Button11 cancels, as the assertions below bear out.
            App.Form1.Button8.PerformClick()
            App.Form1.ComboBox7.Text = "تأخير"
            App.Form1.TextBox1.Text = "تأخر ابنكم (1)"
            App.Form1.Button10.PerformClick()
            Assert.That(App.Query("SELECT messages FROM Cases WHERE [Case] = ?", "تأخير").Rows(0)(0), [Is].EqualTo("تأخر ابنكم (1)"))
            Assert.That(App.Form1.ComboBox7.FindStringExact("تأخير"), [Is].GreaterThanOrEqualTo(0))

            App.Form1.Button9.PerformClick()
            App.Form1.ComboBox7.Text = "مشاركة متميزة"
            App.Form1.TextBox1.Text = "نشكر ابنكم (1)"
            App.Form1.Button10.PerformClick()
            ' The rename kept four rows, so the added type makes five.
            Assert.That(App.Query("SELECT [Case] FROM Cases").Rows.Count, [Is].EqualTo(5))

            App.Form1.Button8.PerformClick()
            App.Form1.TextBox1.Text = "لن يحفظ"
            App.Form1.Button11.PerformClick()
            Assert.That(App.Query("SELECT [Case] FROM Cases WHERE messages = ?", "لن يحفظ").Rows.Count, [Is].EqualTo(0))
            Assert.That(App.Form1.TextBox1.Enabled, [Is].False)

            ' Each Button12 press, answered Yes, removes one row, from 4 down to 0. A sixth press
            ' on the empty table only reports that nothing can be deleted.
            For left As Integer = 4 To 0 Step -1
                Dialogs.Expect(DialogResult.Yes)
                App.Form1.Button12.PerformClick()
                Assert.That(App.Query("SELECT [Case] FROM Cases").Rows.Count, [Is].EqualTo(left))
            Next
            Dialogs.Expect(DialogResult.Yes)
            App.Form1.Button12.PerformClick()
            Assert.That(Dialogs.Texts, Has.Some.EqualTo("لا نوجد سجلات يمكن حذفها"))
        Finally
            File.Copy(App.Database & ".kept", App.Database, True)
        End Try
    End Sub
End Class
