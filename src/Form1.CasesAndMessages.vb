' Saves a chosen case for each checked student row and texts each of them through an SMS gateway,
' and keeps mobile numbers in the student table in step with grid edits. Button3_Click drives the
' flow: it reads the gateway account from Settings_Messages, calls GetBalance, which leaves its
' reply in the shared strResponse field, and then, row by row, fills the case template, inserts a
' student_Cases record, calls SendMessage and passes any failure code to ShowResult. SendMessage
' also posts a usage report to the program site after each accepted send. The grid's first column
' is the checkbox that selects rows, and CellEndEdit shades checked rows.
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Net
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sent as the v field of the usage report in SendMessage.
    ''' </summary>
    Public version As String
    ''' <summary>
    ''' Written by GetBalance and read right after by Button3_Click; SendMessage declares its own
    ''' local of the same name, so sending never changes this field.
    ''' </summary>
    Public strResponse As String
    Public UserName As String

    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents studentDataGridView As System.Windows.Forms.DataGridView

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ProgressBar2.Visible = True
        Dim cmd1 As OleDbCommand
        Dim DataSet As DataSet
        Dim adapter As OleDbDataAdapter
        Dim sql1 As String
        Dim studentId As String
        Dim tmobile As String
        Dim tclass As String
        Dim todate As String
        Dim caseName As String
        Dim proceed As Boolean
        Dim template As String
        Dim tgrade As String

        Dim message As String
        Dim studentName As String

        proceed = False

        Dim accd As New System.Data.OleDb.OleDbConnection(conns)
        accd.Open()

        ' Only row 0 is read, by position: column 1 is the user name, 2 the password and 3 the
        ' sender; column 0, the provider, is not used here.
        adapter = New System.Data.OleDb.OleDbDataAdapter("SELECT Provider AS [البوابة] , [User Name] as [اسم المستخدم] , Password as [كلمة السر], sender as [المرسل] FROM Settings_Messages;", accd)

        DataSet = New System.Data.DataSet()

        adapter.Fill(DataSet)

        UserName = DataSet.Tables(0).Rows(0).Item(1).ToString
        Password = DataSet.Tables(0).Rows(0).Item(2).ToString
        SenderName = DataSet.Tables(0).Rows(0).Item(3).ToString



        'Start Counting the numbers that it will sent to to put it in progress Bar
        Dim count As Integer = 0

        ' The first count is only the number of checked rows, used for the progress bar and the
        ' balance check; the variable is reset and reused below as the count of saved records.
        For i = 0 To studentDataGridView.Rows.Count - 1
            If studentDataGridView.Rows(i).Cells(0).Value = True Then
                count = count + 1
            End If
        Next
        ' The bar goes up once per saved row, so it ends at count, one short of this maximum.
        ProgressBar2.Maximum = count + 1
        '----------------------------------------------------------------------------------
        'First Check The Balance to know wheter it will have problem sending or not
        GetBalance(UserName, Password)
        ' Codes 101 to 103 are the error replies GetBalance has already announced; the user may
        ' still go on, and then the code falls through to the balance check below.
        Select Case strResponse
            Case "101"
                If MessageBox.Show("يبدو أن عملية ارسال الرسائل لن تتم ... هل تود اكمال الحفظ", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Else
                    ProgressBar2.Visible = False
                    accd.Close()
                    Exit Sub
                End If
            Case "102"
                If MessageBox.Show("يبدو أن عملية ارسال الرسائل لن تتم ... هل تود اكمال الحفظ", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Else
                    ProgressBar2.Visible = False
                    accd.Close()
                    Exit Sub
                End If
            Case "103"
                If MessageBox.Show("يبدو أن عملية ارسال الرسائل لن تتم ... هل تود اكمال الحفظ", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Else
                    ProgressBar2.Visible = False
                    accd.Close()
                    Exit Sub
                End If
        End Select
        ' The balance is divided by 2.5 to estimate how many messages it covers. For a reply of
        ' "100" the limit is 40, so 41 checked rows raise the warning. A reply that is not a
        ' number, such as an error text, gives Val 0, so any checked row raises it.
        If count > Val(strResponse) / 2.5 Then
            If MessageBox.Show("قد يكون رصيد الرسائل المتبقي لا يكفي  ... هل تود بالفعل اكمال الحفظ والارسال", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                proceed = True
            Else
            End If
        Else
            proceed = True
        End If
        '----------------------------------------------------------------------------------

        If proceed = True Then

            ' The template is the messages column of the first Cases row whose Case matches
            ' ComboBox3.
            adapter = New System.Data.OleDb.OleDbDataAdapter("SELECT Cases.Case, Cases.messages FROM Cases WHERE (((Cases.Case)=?));", accd)
            adapter.SelectCommand.Parameters.AddWithValue("?", ComboBox3.Text & "")
            DataSet = New System.Data.DataSet()

            adapter.Fill(DataSet)
            template = DataSet.Tables(0).Rows(0).Item(1).ToString

            count = 0

            ' For each checked row the record is inserted before the message is sent, so a saved
            ' record does not depend on the send succeeding.
            For i = 0 To studentDataGridView.Rows.Count - 1

                If studentDataGridView.Rows(i).Cells(0).Value = True Then
                    studentId = studentDataGridView.Rows(i).Cells(1).Value
                    studentName = studentDataGridView.Rows(i).Cells(2).Value


                    ' On tab 0 the class and grade come from the combo boxes for every row. On tab
                    ' 1 the class comes from column 4 of each row. For any other tab, values left
                    ' from the previous row are reused.
                    Select Case TabControl3.SelectedIndex
                        Case 0
                            tgrade = ComboBox1.Text
                            tclass = ComboBox2.Text
                        Case 1
                            tgrade = ComboBox11.Text
                            tclass = studentDataGridView.Rows(i).Cells(4).Value

                    End Select
                    'in case itfix as string it will give * while it is col so i remove *.
                    tmobile = Val(studentDataGridView.Rows(i).Cells(3).Value)
                    todate = DateTimePicker1.Text
                    caseName = ComboBox3.Text
                    ' Placeholders (1) to (6) are filled in order. (1) is the first word of the
                    ' name: Split with a limit of 2 turns "X Y Z" into "X" and "Y Z", and First
                    ' takes "X".
                    message = Replace(template, "(1)", Split(studentName, " ", 2).First)
                    message = Replace(message, "(2)", studentName)
                    message = Replace(message, "(3)", studentId)
                    message = Replace(message, "(4)", tgrade)
                    message = Replace(message, "(5)", tclass)
                    message = Replace(message, "(6)", todate)


                    ' The eight OleDb parameters are positional, so the AddWithValue calls below
                    ' must stay in the same order as the column list; appending "" turns a Nothing
                    ' value into an empty string.
                    sql1 = "INSERT INTO student_Cases ( id, sname, Grade, tclass, Mobile, Cases, sdate , message) VALUES ( ? , ? , ? , ? , ? , ? , ? , ? ); "
                    cmd1 = New OleDbCommand(sql1, accd)
                    cmd1.Parameters.AddWithValue("?", studentId & "")
                    cmd1.Parameters.AddWithValue("?", studentName & "")
                    cmd1.Parameters.AddWithValue("?", tgrade & "")
                    cmd1.Parameters.AddWithValue("?", tclass & "")
                    cmd1.Parameters.AddWithValue("?", tmobile & "")
                    cmd1.Parameters.AddWithValue("?", caseName & "")
                    cmd1.Parameters.AddWithValue("?", todate & "")
                    cmd1.Parameters.AddWithValue("?", message & "")
                    cmd1.ExecuteNonQuery()

                    ' Unchecking and whitening the row marks it as done, so pressing the button
                    ' again skips it.
                    studentDataGridView.Rows(i).Cells(0).Value = False
                    For column = 0 To studentDataGridView.ColumnCount - 1

                        studentDataGridView.Rows(i).Cells(column).Style.BackColor = Color.White
                        studentDataGridView.Rows(i).Cells(column).Style.ForeColor = Color.Black
                    Next
                    count = count + 1
                    Dim msgR As String
                    msgR = SendMessage(UserName, Password, message, SenderName, tmobile)

                    ' "1" and "100" are the success codes and stay silent; every other reply,
                    ' including a connection error text, opens a message box for that row.
                    Select Case msgR
                        Case "1"
                        Case "100"
                        Case Else
                            ShowResult(msgR)

                    End Select
                    ProgressBar2.Value = ProgressBar2.Value + 1
                End If
            Next i

            ' The wording picks the Arabic form for one, two, three to ten, and eleven or more
            ' records; a count of 0 shows nothing.
            Select Case count

                Case 1
                    MessageBox.Show("تم حفظ سجل واحد")

                Case 2
                    MessageBox.Show("تم حفظ سجلان فقط")

                Case 3 To 10

                    MessageBox.Show("تم حفظ عدد " & count & "سجلات")
                Case Is >= 11
                    MessageBox.Show("تم حفظ عدد " & count & "سجل")
            End Select

        End If
        ' The bar is hidden and reset on the normal path; the early exits above hide it but leave
        ' its value.
        ProgressBar2.Visible = False
        ProgressBar2.Value = 0
        accd.Close()



    End Sub

    ''' <summary>
    ''' Turns a gateway reply into a user message. Two sets of codes are handled, the small and
    ''' negative codes and the 100 to 117, 1010 to 1015 and 1188 codes, and "1" and "100" both mean
    ''' success. Any other text, such as the message of a WebException, is shown as it is.
    ''' </summary>
    Private Sub ShowResult(ByVal res As String)

        Select Case res
            Case "1"

                MessageBox.Show("لقد تمت العملية بنجاح")

            Case "2"

                MessageBox.Show("إن رصيدك لدى موبايلي قد إنتهى ولم يعد به أي رسائل. (لحل المشكلة قم بشحن رصيدك من الرسائل لدى موبايلي. لشحن رصيدك إتبع تعليمات شحن الرصيد)")

            Case "3"

                MessageBox.Show("إن رصيدك الحالي لا يكفي لإتمام عملية الإرسال. (لحل المشكلة قم بشحن رصيدك من الرسائل لدى موبايلي. لشحن رصيدك إتبع تعليمات شحن الرصيد")

            Case "4"

                MessageBox.Show("إن إسم المستخدم الذي إستخدمته للدخول إلى حساب الرسائل غير صحيح (تأكد من أن إسم المستخدم الذي إستخدمته هو نفسه الذي تستخدمه عند دخولك إلى موقع موبايلي).")

            Case "5"

                MessageBox.Show("هناك خطأ في كلمة المرور (تأكد من أن كلمة المرور التي تم إستخدامها هي نفسها التي تستخدمها عند دخولك موقع موبايلي,إذا نسيت كلمة المرور إضغط على رابط نسيت كلمة المرور لتصلك رسالة على جوالك برقم المرور الخاص بك)")

            Case "6"

                MessageBox.Show("إن صفحة الإرسال لاتجيب في الوقت الحالي (قد يكون هناك طلب كبير على الصفحة أو توقف مؤقت للصفحة فقط حاول مرة أخرى أو تواصل مع الدعم الفني إذا إستمر الخطأ)")

            Case "12"

                MessageBox.Show("إن حسابك بحاجة إلى تحديث يرجى مراجعة الدعم الفني")

            Case "13"

                MessageBox.Show("إن إسم المرسل الذي إستخدمته في هذه الرسالة لم يتم قبوله. (يرجى إرسال الرسالة بإسم مرسل آخر أو تعريف إسم المرسل لدى موبايلي)")

            Case "14"

                MessageBox.Show("إن إسم المرسل الذي إستخدمته غير معرف لدى موبايلي. (يمكنك تعريف إسم المرسل من خلال صفحة إضافة إسم مرسل)")

            Case "15"

                MessageBox.Show("يوجد رقم جوال خاطئ في الأرقام التي قمت بالإرسال لها. (تأكد من صحة الأرقام التي تريد الإرسال لها وأنها بالصيغة الدولية)")

            Case "16"

                MessageBox.Show("الرسالة التي قمت بإرسالها لا تحتوي على إسم مرسل. (أدخل إسم مرسل عند إرسالك الرسالة)")

            Case "17"
                MessageBox.Show("لم يتم ارسال نص الرسالة. الرجاء التأكد من ارسال نص الرسالة والتأكد من تحويل الرسالة الى يوني كود (الرجاء التأكد من استخدام الدالة()")

            Case "-1"

                MessageBox.Show("لم يتم التواصل مع خادم (Server) الإرسال موبايلي بنجاح. (قد يكون هناك محاولات إرسال كثيرة تمت معا , أو قد يكون هناك عطل مؤقت طرأ على الخادم إذا إستمرت المشكلة يرجى التواصل مع الدعم الفني)")

            Case "-2"

                MessageBox.Show("لم يتم الربط مع قاعدة البيانات (Database) التي تحتوي على حسابك وبياناتك لدى موبايلي. (قد يكون هناك محاولات إرسال كثيرة تمت معا , أو قد يكون هناك عطل مؤقت طرأ على الخادم إذا إستمرت المشكلة يرجى التواصل مع الدعم الفني)")

            Case "100"

                MessageBox.Show("لقد تمت العملية بنجاح")

            Case "101"

                MessageBox.Show("البيانات ناقصة")

            Case "102"

                MessageBox.Show("اسم المستخدم غير صحيح")

            Case "103"

                MessageBox.Show("كلمة المرور غير صحيحة")

            Case "104"

                MessageBox.Show("لا يوجد رصيد في الحساب")

            Case "105"

                MessageBox.Show("الرصيد لا يكفي")

            Case "106"

                MessageBox.Show("اسم المرسل غير متاح")

            Case "107"

                MessageBox.Show("اسم المرسل محجوب")

            Case "108"

                MessageBox.Show("لا يوجد ارقام صالحة للارسال")

            Case "109"

                MessageBox.Show("لا يمكن الارسال لاكثر من 5 مقاطع")

            Case "110"

                MessageBox.Show("خطأ في الارسال من فضلك حاول مرة اخرى")

            Case "111"

                MessageBox.Show("الارسال مغلق")

            Case "112"

                MessageBox.Show("الرسالة تحتوي على كلمة محظورة")

            Case "113"

                MessageBox.Show("الحساب غير مفعل")

            Case "114"

                MessageBox.Show("الحساب موقوف")

            Case "115"

                MessageBox.Show("غير مفعل الجوال")

            Case "116"

                MessageBox.Show("غير مفعل البريد الالكتروني")

            Case "117"

                MessageBox.Show("الرسالة فارغة ولا يمكن إرسالة")

            Case "1015"

                MessageBox.Show("اسم المرسل فارغ")

            Case "1014"

                MessageBox.Show("لم يتم وضع رقم مستقبل")

            Case "1013"

                MessageBox.Show("لم يتم وضع نص للرسالة")

            Case "1010"

                MessageBox.Show("خطأ في التشفير")

            Case "1011"

                MessageBox.Show("لم يتم وضع اسم المستخدم")

            Case "1012"

                MessageBox.Show("لم يتم وضع كلمة المرور")

            Case "1188"

                MessageBox.Show("الأرقام والرسائل غير متساوية")

            Case Else

                MessageBox.Show(res.ToString)

        End Select
    End Sub

    'SendMessages
    'Sending Messages Function
    Public Function SendMessage(ByVal username As String, ByVal password As String, ByVal msg As String, ByVal sender As String, ByVal numbers As String) As String
        ' Only a WebException is caught; any other exception reaches the caller, Button3_Click.
        Try
            ' The URL is the SmsGateway setting with "sendsms.php" appended, so the setting has to
            ' end with a slash.
            Dim Request As HttpWebRequest = Net.HttpWebRequest.Create(My.Settings.SmsGateway & "sendsms.php")

            Request.Method = "POST"
            Request.ContentType = "application/x-www-form-urlencoded"

            ' Username, password, message and sender are percent-escaped, so an "&", "=" or "+" in
            ' them cannot change how the form body is split. Numbers go in raw.
            Dim PostData As String = "username=" & System.Uri.EscapeDataString(username) & "&password=" & System.Uri.EscapeDataString(password) & "&message=" & System.Uri.EscapeDataString(msg) & "&numbers=" & numbers & "&sender=" & System.Uri.EscapeDataString(sender) & "&unicode=ar&applicationType=24"
            ' The length counts characters, and the body is written as ASCII, one byte per
            ' character. Escaping turns every Arabic letter into %XX triplets, so the two lengths
            ' match; a non-ASCII character in the raw numbers would break that.
            Request.ContentLength = PostData.Length

            Dim stOut As New StreamWriter(Request.GetRequestStream(), System.Text.Encoding.ASCII)
            stOut.Write(PostData)
            stOut.Close()

            Dim stIn As New StreamReader(Request.GetResponse().GetResponseStream())

            ' This local hides the strResponse field, so the reply is returned to the caller and
            ' not stored on the form.
            Dim strResponse As String = stIn.ReadToEnd()
            stIn.Close()

            'Write the Data for V
            ' The message has gone out; a site that cannot be reached only loses this usage report.
            If strResponse = "100" Then
                Try
                    Dim Request1 As HttpWebRequest = Net.HttpWebRequest.Create(My.Settings.ProgramSite & "dorviza_desktop.php")

                    Request1.Method = "POST"
                    Request1.ContentType = "application/x-www-form-urlencoded"

                    ' The report carries the type 3, whether msg has an Arabic letter, the escaped
                    ' user name, the message length, the length of the numbers string (not a count
                    ' of numbers) and the version field.
                    Dim PostData1 As String = "type=3&isArabic=" & (isArabic(msg)) & "&username=" & System.Uri.EscapeDataString(username) & "&lingth=" & Len(msg) & "&lingthnumber=" & (Len(numbers)) & "&v=" & version
                    Request1.ContentLength = PostData1.Length

                    Dim stOut1 As New StreamWriter(Request1.GetRequestStream(), System.Text.Encoding.ASCII)
                    stOut1.Write(PostData1)
                    stOut1.Close()

                    Dim stIn1 As New StreamReader(Request1.GetResponse().GetResponseStream())

                    ' The report's reply is read and then discarded.
                    Dim strResponse1 As String = stIn1.ReadToEnd()
                    stIn1.Close()
                Catch ex As WebException
                End Try

            End If
            Return strResponse
        Catch ex As WebException
            ' A gateway that cannot be reached is reported in words, as its refusals are.
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Returns True at the first character of val1 that appears in chars, and False when none does,
    ''' including for an empty string.
    ''' </summary>
    Private Function isArabic(ByVal val1 As String) As Boolean

        'if it returns true then it is arabic
        ' if it returns false then it is english / anything else
        Dim chars As String = "دجحخهعغفقثصضطكمنتالبيسشظزوةىلارؤءئإلإألأآلآ"
        For i As Integer = 0 To val1.Length() - 1
            ' Each character is looked up on its own, so a single Arabic letter anywhere in a
            ' mixed-language message makes the result True.
            If chars.IndexOf(val1.Substring(i, 1)) <> -1 Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Stores the raw reply in the strResponse field, which Button3_Click then reads. That reply is
    ''' either a balance figure or one of the codes 101 to 103 shown below, or the reason the
    ''' gateway could not be reached.
    ''' </summary>
    Private Sub GetBalance(ByVal username As String, ByVal password As String)
        Try
            ' Uses the same SmsGateway setting as SendMessage, with "getbalance.php" appended.
            Dim Request As HttpWebRequest = Net.HttpWebRequest.Create(My.Settings.SmsGateway & "getbalance.php")

            Request.Method = "POST"
            Request.ContentType = "application/x-www-form-urlencoded"

            Dim PostData As String = "username=" & System.Uri.EscapeDataString(username) & "&password=" & System.Uri.EscapeDataString(password)
            Request.ContentLength = PostData.Length

            Dim stOut As New StreamWriter(Request.GetRequestStream(), System.Text.Encoding.ASCII)
            stOut.Write(PostData)
            stOut.Close()

            Dim stIn As New StreamReader(Request.GetResponse().GetResponseStream())

            strResponse = stIn.ReadToEnd()
            stIn.Close()
        Catch ex As WebException
            ' A gateway that cannot be reached leaves its reason where the balance would be.
            strResponse = ex.Message
        End Try

        ' Button3_Click later asks the user about the same three codes, so for these replies the
        ' user sees two boxes in a row.
        Select Case strResponse
            Case "101"
                MessageBox.Show("البيانات ناقصة")
            Case "102"
                MessageBox.Show("اسم المستخدم خاطئ")
            Case "103"
                MessageBox.Show("كلمة السر خاطئة")
        End Select
    End Sub

    ''' <summary>
    ''' After an edit it shades the current row Gainsboro when its checkbox is set and White
    ''' otherwise, then saves a changed mobile to the database. It works on CurrentRow and
    ''' CurrentCell, not on the row and column in e, so it relies on focus still being on the edited
    ''' cell.
    ''' </summary>
    Private Sub studentDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles studentDataGridView.CellEndEdit
        'Replace the case in new available
        If studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(0).Value = True Then
            For column = 0 To studentDataGridView.ColumnCount - 1

                studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(column).Style.BackColor = Color.Gainsboro
                studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(column).Style.ForeColor = Color.Black


            Next
        Else
            For column = 0 To studentDataGridView.ColumnCount - 1
                studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(column).Style.BackColor = Color.White
                studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(column).Style.ForeColor = Color.Black

            Next
        End If
        'For change in mobiles.
        If studentDataGridView.CurrentCell.ColumnIndex = 3 Then
            ' An empty cell is not saved, so clearing a mobile in the grid leaves the old value in
            ' the table.
            If studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(3).Value <> "" Then
                Dim cmd As OleDbCommand
                Dim con As OleDbConnection
                Dim sql As String
                con = New OleDbConnection(conns)
                con.Open()

                sql = "UPDATE student SET [Mobile]=? WHERE id=?;"
                cmd = New OleDbCommand(sql, con)
                ' Parameter order follows the ? marks: the mobile first, then the id for the WHERE
                ' clause.
                cmd.Parameters.AddWithValue("?", studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(3).Value & "")
                cmd.Parameters.AddWithValue("?", studentDataGridView.Rows(studentDataGridView.CurrentRow.Index).Cells(1).Value & "")
                cmd.ExecuteNonQuery()
                con.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The picker's Text is compared with Now through a late-bound conversion, and a future date is
    ''' put back to today after a warning.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If DateTimePicker1.Text > Now Then
            MsgBox("التاريخ المنتقى أكبر من تاريخ اليوم")
            DateTimePicker1.Text = Now
        End If

    End Sub


End Class
