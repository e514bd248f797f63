Imports dorviza

''' <summary>
''' Order puts this fixture and its two tests first, because they expect the first start to create
''' the password and the database.
''' </summary>
<TestFixture, Order(1)>
Public Class LogInAndFirstStart

    <Test, Order(1)>
    Public Sub FirstStartStores1234AndAWrongPasswordIsRefused()
        App.Form2.Show()
        ' Merely showing Form2 leaves the password 1234 stored as value b under
        ' HKEY_CURRENT_USER\Software\dorviza.
        Assert.That(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\dorviza", "b", Nothing), [Is].EqualTo("1234"))
        Dialogs.Expect()
        App.Form2.TextBox2.Text = "0000"
        App.Form2.Button1.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("كلمة السر خاطئة"))
        ' A refused password clears the box and leaves the main form hidden.
        Assert.That(App.Form2.TextBox2.Text, [Is].Empty)
        Assert.That(App.Form1.Visible, [Is].False)
    End Sub

    <Test, Order(2)>
    Public Sub RightPasswordCreatesTheDatabaseAskingTheSchoolTypeUntilItIsValid()
        ' The answers are used in order. Yes comes first, then مدرسة, which is not an accepted
        ' school type and brings the prompt for بنين or بنات, then بنين, which is accepted.
        Dialogs.Expect(DialogResult.Yes, "مدرسة", "بنين")
        App.Form2.TextBox2.Text = "1234"
        App.Form2.Button1.PerformClick()
        Assert.That(App.Form2.Visible, [Is].False)
        Assert.That(App.Form1.Visible)
        Assert.That(File.Exists(App.Database))
        Assert.That(Dialogs.Texts, Has.Some.Contains("ادخل كلمة بنين أو كلمة بنات"))
        ' A boys' school gets four case types with غياب first; the girls' variant below gets
        ' three.
        Assert.That(App.Form1.ComboBox3.Items.Count, [Is].EqualTo(4))
        Assert.That(App.Form1.ComboBox3.Text, [Is].EqualTo("غياب"))
        Assert.That(App.Query("SELECT messages FROM Cases").Rows(0)(0), Does.Contain("ابنكم"))
        Assert.That(App.Query("SELECT gender FROM school_data").Rows(0)(0), [Is].EqualTo("بنين"))
    End Sub
End Class

''' <summary>
''' Order(2) runs the password change after the first start has stored 1234.
''' </summary>
<TestFixture, Order(2)>
Public Class PasswordChange

    <Test>
    Public Sub TheNewPasswordIsStoredAndAcceptedAndAWrongOldOneIsRefused()
        App.LogIn()
        App.Form2.Show()
        App.Form2.Button2.PerformClick()
        Assert.That(App.Form2.TextBox1.Visible)
        Dialogs.Expect()
        App.Form2.TextBox2.Text = "1234"
        App.Form2.TextBox1.Text = "5678"
        ' Button2 reveals TextBox1 for the new password, and Button3 applies it when TextBox2
        ' holds the current one.
        App.Form2.Button3.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("تم تغيير كلمة السر"))

        Dialogs.Expect()
        App.Form2.Button2.PerformClick()
        App.Form2.TextBox2.Text = "1234"
        App.Form2.TextBox1.Text = "0000"
        App.Form2.Button3.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("كلمة السر خاطئة"))
        ' The old password no longer matches, so the refused change leaves 5678 stored.
        Assert.That(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\dorviza", "b", Nothing), [Is].EqualTo("5678"))

        Dialogs.Expect()
        App.Form2.TextBox2.Text = "5678"
        App.Form2.Button1.PerformClick()
        Assert.That(Dialogs.Texts, [Is].Empty)
        Assert.That(App.Form2.Visible, [Is].False)

        ' Sets the password back to 1234, the value this fixture started from.
        App.Form2.TextBox2.Text = "5678"
        App.Form2.TextBox1.Text = "1234"
        App.Form2.Button3.PerformClick()
    End Sub
End Class

<TestFixture, Order(3)>
Public Class FirstStartVariants

    <Test>
    Public Sub AGirlsSchoolGetsTheGirlsWording()
        App.LogIn()
        ' The live database is copied aside and deleted, so a new Form1 finds no file and runs the
        ' first start; Finally copies the file back whatever happens.
        Dim kept As String = App.Database & ".kept"
        File.Copy(App.Database, kept, True)
        File.Delete(App.Database)
        Try
            ' Only Yes and بنات are queued, because a valid answer the first time brings no second
            ' prompt.
            Dialogs.Expect(DialogResult.Yes, "بنات")
            ' A separate Form1 is used so the shared App.Form1 keeps its state; showing it runs
            ' the start-up work, and Hide puts it away.
            Dim other As New Form1
            other.Show()
            other.Hide()
            Assert.That(App.Query("SELECT [Case] FROM Cases").Rows.Count, [Is].EqualTo(3))
            Assert.That(App.Query("SELECT messages FROM Cases").Rows(0)(0), Does.Contain("ابنتكم"))
            Assert.That(App.Query("SELECT gender FROM school_data").Rows(0)(0), [Is].EqualTo("بنات"))
        Finally
            File.Copy(kept, App.Database, True)
        End Try
    End Sub

    <Test>
    Public Sub ADatabaseWithoutSchoolDataGetsItWithItsMessage()
        App.LogIn()
        ' Without school_data, the next Form1 to start recreates the table with the default school
        ' name and reports the database update.
        App.Execute("DROP TABLE school_data")
        Dialogs.Expect()
        Dim other As New Form1
        other.Show()
        other.Hide()
        Assert.That(Dialogs.Texts, Has.Some.Contains("تم تحديث قاعدة البيانات"))
        Assert.That(App.Query("SELECT school FROM school_data").Rows(0)(0), [Is].EqualTo("المدرسة"))
    End Sub
End Class

<TestFixture>
Public Class ServersOfTheProgram

    ''' <summary>
    ''' Start rereads the address settings and relaunches the server with default news and version,
    ''' undoing whatever each test changed.
    ''' </summary>
    <TearDown>
    Public Sub Restore()
        Servers.Start()
    End Sub

    <Test>
    Public Sub TheUpdateNoticeShowsOnlyWhenThereIsNews()
        App.LogIn()
        Servers.Start(news:="صدر إصدار جديد")
        Dim other As New Form1
        other.Show()
        Assert.That(other.Panel1.Visible)
        ' GetChildAtPoint five pixels inside Panel1 returning Panel1 shows the notice is on top
        ' rather than covered by another control.
        Assert.That(other.GetChildAtPoint(other.Panel1.Location + New Drawing.Size(5, 5)), [Is].SameAs(other.Panel1))
        other.Button19.PerformClick()
        Assert.That(other.Panel1.Visible, [Is].False)
        other.Hide()

        ' A single space counts as no news, the same as Start's default.
        Servers.Start(news:=" ")
        other = New Form1
        other.Show()
        Assert.That(other.Panel1.Visible, [Is].False)
        other.Hide()

        ' With the update server unreachable, the form still opens and shows no notice.
        Servers.OutOfReach("UpdateServer")
        other = New Form1
        other.Show()
        Assert.That(other.Visible)
        Assert.That(other.Panel1.Visible, [Is].False)
        other.Hide()
    End Sub

    <Test>
    Public Sub CheckForUpdatesSaysNoneForTheCurrentVersionAndOffersANewerOne()
        App.LogIn()
        App.Form1.TabControl1.SelectedIndex = 7
        Dialogs.Expect()
        App.Form1.Button20.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("لا يوجد تحديثات"))

        ' The default version v1.1.2 gave no update; v1.2.0 is offered, and the queued No declines
        ' it.
        Servers.Start(version:="v1.2.0")
        Dialogs.Expect(DialogResult.No)
        App.Form1.Button20.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("يتوفر الآن اصدار حديث"))

        Servers.OutOfReach("ProgramSite")
        Dialogs.Expect()
        App.Form1.Button20.PerformClick()
        ' With the program site unreachable, exactly one dialog appears and it names no version.
        Assert.That(Dialogs.Texts, Has.Count.EqualTo(1))
        Assert.That(Dialogs.Texts, Has.None.Contains("اصدار"))
    End Sub

    <Test>
    Public Sub ContactUsReachesThePortalAndAsksForAMissingName()
        App.LogIn()
        App.Form1.TabControl1.SelectedIndex = 7
        App.Form1.Button23.PerformClick()
        Assert.That(App.Form1.Visible, [Is].False)
        ' Button23 hides the main form and shows Form3; closing Form3 shows the main form again,
        ' as checked at the end.
        Dim form3 As Form3 = App.Form3
        Assert.That(form3.Visible)
        Dialogs.Expect()
        form3.TextBox1.Text = "سالم"
        form3.TextBox2.Text = "0500000001"
        form3.TextBox3.Text = "نحتاج تقريرا شهريا"
        form3.Button1.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("شكرا لتواصلك معنا يا سالم"))
        ' contact.txt gets one tab-separated line per accepted message.
        Assert.That(Servers.Received("contact.txt"), Has.Some.EqualTo("سالم" & vbTab & "0500000001" & vbTab & "نحتاج تقريرا شهريا"))

        Dialogs.Expect()
        form3.TextBox1.Text = ""
        form3.Button1.PerformClick()
        Assert.That(Dialogs.Texts, Has.Some.Contains("من فضلك اكتب اسمك"))
        Assert.That(Dialogs.Texts, Has.None.Contains("شكرا"))
        ' An empty name is refused before sending, so contact.txt still holds one line.
        Assert.That(Servers.Received("contact.txt").Length, [Is].EqualTo(1))

        Servers.OutOfReach("Portal")
        Dialogs.Expect()
        form3.TextBox1.Text = "سالم"
        form3.Button1.PerformClick()
        ' With the portal unreachable, one dialog appears and Form3 stays open.
        Assert.That(Dialogs.Texts, Has.Count.EqualTo(1))
        Assert.That(form3.Visible)
        form3.Close()
        Assert.That(App.Form1.Visible)
    End Sub
End Class
