' Prepares the Access database the form works with and fills it from an Excel workbook. cdatabas
' reads school_data from an existing file, and treats any failure there as a missing table, which
' it creates and seeds. If the file is absent, it builds a new catalog with all six tables and
' seed rows that depend on the school type the user types. Button2 and the file dialog put a
' workbook path into TextBox2, and Button5 imports that workbook into classtabel and student by
' mapping numeric grade codes to names. Button4 empties student_Cases, and ComboBox1 rebinds
' ComboBox2 to the stored classes of a grade.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every connection in this file is built from this string, and its path must match the one
    ''' cdatabas tests for and creates.
    ''' </summary>
    Public conns As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Computer.FileSystem.SpecialDirectories.MyDocuments.ToString() & "\dorviza\dorviza.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    Public Password As String
    Public SenderName As String

    ''' <summary>
    ''' Created by Button5 and kept at class level; Button5 closes its workbooks when the import
    ''' finishes.
    ''' </summary>
    Dim APP As Microsoft.Office.Interop.Excel.Application


    Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet
    ''' <summary>
    ''' Set by Button5 from the path in TextBox2; worksheet points first at sheet3 and then at
    ''' sheet2, which is the sheet that is read.
    ''' </summary>
    Dim workbook As Microsoft.Office.Interop.Excel.Workbook


    ''' <summary>
    ''' Holds five entries, indices 0 to 4. Button5 declares a local string also named Mobile, so
    ''' inside that method the name refers to the local and not to this array.
    ''' </summary>
    Public Mobile(4) As String
    Public Administration, Grade As String

    ''' <summary>
    ''' Choosing a grade here makes its change handler rebind ComboBox2 to the classes stored for
    ''' that grade.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Has three outcomes: the file opens and school_data reads, and nothing changes; the read
    ''' fails, and school_data is created with one seed row; or the file is missing and the user is
    ''' asked, where Yes builds everything and No ends the application with End.
    ''' </summary>
    Private Sub cdatabas()

        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments.ToString() & "\dorviza\dorviza.mdb") = True Then
            'إذا كان الملف موجود
            Try
                ' A successful Fill is the only check made here, and the filled DataSet is not
                ' used afterwards.
                Dim myconn As OleDbConnection
                myconn = New OleDbConnection(conns)
                myconn.Open()

                Dim cmd As OleDbDataAdapter
                cmd = New OleDbDataAdapter("SELECT * FROM school_data;", myconn)
                Dim data As DataSet
                data = New DataSet
                cmd.Fill(data)
                myconn.Close()
            Catch ex As Exception
                ' Any exception from the read reaches this branch, which assumes school_data is
                ' absent. The CREATE and INSERT below are not guarded, so their own errors
                ' propagate to the caller.
                Dim myconn As OleDbConnection
                myconn = New OleDbConnection(conns)

                Dim cmd As OleDbCommand
                ' Same schema as the school_data created for a new file, so both paths give the
                ' same columns.
                cmd = New OleDbCommand("CREATE TABLE school_data ( def AUTOINCREMENT  ,  Administration varchar(255) , school varchar(255) , gender varchar(255) );", myconn)

                myconn.Open()
                cmd.ExecuteNonQuery()

                ' One seed row, which the message that follows asks the user to correct.
                cmd = New OleDbCommand("INSERT INTO school_data (Administration ,school,gender ) VALUES ('الادارة' , 'المدرسة' , 'بنين');", myconn)
                cmd.ExecuteNonQuery()

                myconn.Close()
                MsgBox("تم تحديث قاعدة البيانات ، نأمل تعديل بيانات المدرسة من الإعدادات")

            End Try
        Else
            'هنا إذا كان الملف غير موجود فيجب إنشاؤه
            If MessageBox.Show("ملف قاعدة البيانات غير موجود هل ترغب في إنشاء ملف قاعدة بيانات جديد؟", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' The folder must exist before the catalog can create the .mdb file inside it.
                My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments.ToString() & "\dorviza")
                Dim strPath As String
                Dim Type As Type
                Dim adoxCat As ADOX.Catalog
                ' strPath carries the file path plus the password option, so the new file gets the
                ' same password that conns later supplies.
                strPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments.ToString() & "\dorviza\dorviza.mdb" & ";Jet OLEDB:Database Password=" & "YOUR_DB_PASSWORD"


                ' The COM type is looked up by CLSID and instantiated late-bound, then used
                ' through the ADOX.Catalog variable to create the empty database file.
                Type = System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(New Guid("00000602-0000-0010-8000-00AA006D2EA4"))
                adoxCat = Activator.CreateInstance(Type)
                adoxCat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath & _
                  ";Jet OLEDB:Engine Type=5")
                'Jet OLEDB:Engine Type=5 this is for Access 2000 type databases and
                'Jet OLEDB:Engine Type=4 this is for Access 97 type databases
                adoxCat = Nothing
                MsgBox("تم إنشاء قاعدة البيانات من جديد")

                'الأن تم إنشاء قاعدة البيانات ثم يجب بدأ إنشاء الجداول الرئيسية لقاعدة البيانات
                'نأكد من اتصال قاعدة البيانات
                Dim myconn1 As OleDbConnection
                ' Opening and closing once checks that the new file accepts conns before any table
                ' is created.
                myconn1 = New OleDbConnection(conns)

                Dim Cmd11 As OleDbCommand

                myconn1.Open()
                myconn1.Close()
                ' Cmd11 is rebound to each statement in turn on the one open connection. Brackets
                ' let column names such as User Name contain a space.
                Cmd11 = New OleDbCommand("CREATE TABLE Cases ( def AUTOINCREMENT  , [Case] varchar(255), messages varchar(255) );", myconn1)

                myconn1.Open()
                Cmd11.ExecuteNonQuery()

                Cmd11 = New OleDbCommand("CREATE TABLE classtabel ( def AUTOINCREMENT  , [iClass] varchar(255), Grade varchar(255) );", myconn1)
                Cmd11.ExecuteNonQuery()

                Cmd11 = New OleDbCommand("CREATE TABLE settings_Messages ( def AUTOINCREMENT  , [Provider] varchar(255), [User Name] varchar(255) , [Password] varchar(255) , [gate] varchar(255) , [sender] varchar(255) );", myconn1)

                Cmd11.ExecuteNonQuery()
                ' Button5 fills student; Button4 empties student_Cases.
                Cmd11 = New OleDbCommand("CREATE TABLE student ( def AUTOINCREMENT  , [id] varchar(255), sname varchar(255) , [Grade] varchar(255) , [class] varchar(255) , [Mobile] varchar(255) );", myconn1)
                Cmd11.ExecuteNonQuery()
                Cmd11 = New OleDbCommand("CREATE TABLE student_Cases ( def AUTOINCREMENT  , [id] varchar(255), sname varchar(255) , [Grade] varchar(255) , [tclass] varchar(255) , [Mobile] varchar(255), [Cases] varchar(255), [sdate] varchar(255), [message] varchar(255) );", myconn1)
                Cmd11.ExecuteNonQuery()

                'جدول بيانات المدرسة        
                'يتضمن بيانات الوزارة والوكالة والمدرسة ونوع المدرسة    
                Cmd11 = New OleDbCommand("CREATE TABLE school_data ( def AUTOINCREMENT  ,  Administration varchar(255) , school varchar(255) , gender varchar(255) );", myconn1)
                Cmd11.ExecuteNonQuery()


                'ثم نقوم بإدخال بيانات مبدئية

                'هنا نقوم بتهيئة البرنامج بما يراه المستخدم مناسبا ، ففيما كانت الرسائل للأولاد كالتالي : الطالب ابنكم وفيما يلي تكون للبنات ابنتكم
                Dim sEx As String = InputBox("ما هو نوع المدرسة ؟ اكتب بنين للطلاب و بنات للطالبات ", "متابع")
                While Not (sEx = "بنين" Or sEx = "بنات")
                    MsgBox("ادخل كلمة بنين أو كلمة بنات")
                    sEx = InputBox("ما هو نوع المدرسة ؟ اكتب بنين للطلاب و بنات للطالبات ", "متابع")
                End While


                ' Both branches add one settings_Messages row and one school_data row whose gender
                ' is the chosen word. The first branch seeds four Cases rows and the second seeds
                ' three.
                If sEx = "بنين" Then

                    ' Only Provider is filled; the other settings_Messages columns stay null here.
                    Cmd11 = New OleDbCommand("INSERT INTO settings_Messages ([Provider]) VALUES ('arsail.com');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    ' The parenthesised numbers in each template are stored as part of the text,
                    ' unchanged.
                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('غياب', 'نفيدكم أن ابنكم (1) قد تغيب عن المدرسة لهذا اليوم الموافق (6) لذا نأمل افادة ادارة المدرسة بذلك');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('تأخر', 'نفيدكم أن ابنكم (1) قد تأخر في الحضور للمدرسة لهذا اليوم الموافق (6) لذا نأمل حث ابنكم على عدم التأخر');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('استدعاء ولي الأمر', 'نامل منكم الحضور للمدرسة ومناقشة وضع ابنكم (1) ');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('هروب عن المدرسة', 'نشعركم ان ابنكم (2) قد هرب من المدرسة لهذا اليوم (6) لذا نامل حضوركم لمناقشة ذلك');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO school_data (Administration ,school,gender ) VALUES ('الادارة' , 'المدرسة' , 'بنين');", myconn1)
                    Cmd11.ExecuteNonQuery()
                ElseIf sEx = "بنات" Then

                    Cmd11 = New OleDbCommand("INSERT INTO settings_Messages ([Provider]) VALUES ('arsail.com');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('غياب', 'نفيدكم أن ابنتكم (1) قد تغيبت عن المدرسة لهذا اليوم الموافق (6) لذا نأمل افادة ادارة المدرسة بذلك');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('تأخر', 'نفيدكم أن ابنتكم (1)  تأخرت في الحضور للمدرسة لهذا اليوم الموافق (6) لذا نأمل حث ابنتكم على عدم التأخر');", myconn1)
                    Cmd11.ExecuteNonQuery()

                    Cmd11 = New OleDbCommand("INSERT INTO Cases ([Case] ,messages ) VALUES ('استدعاء ولي الأمر', 'نامل منكم الحضور للمدرسة ومناقشة وضع ابنتكم (1) ');", myconn1)
                    Cmd11.ExecuteNonQuery()


                    Cmd11 = New OleDbCommand("INSERT INTO school_data (Administration ,school,gender ) VALUES ('الادارة' , 'المدرسة' , 'بنات');", myconn1)
                    Cmd11.ExecuteNonQuery()

                End If

                myconn1.Close()

            Else
                End
            End If
        End If

    End Sub


    Private Sub OpenFileDialog1_FileOk_1(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' Button5 opens whatever path TextBox2 holds when it runs.
        TextBox2.Text = OpenFileDialog1.FileName
    End Sub 'اختيار الملف

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' FileOk fires only when a file is confirmed, so cancelling the dialog leaves TextBox2
        ' unchanged.
        OpenFileDialog1.ShowDialog()
    End Sub  'فتح مربع اختيار الملف


    ''' <summary>
    ''' Imports students from sheet2 of the workbook named in TextBox2. A counting pass finds the
    ''' last row. The main pass maps column 4 to a grade name, adds each new grade-class pair to
    ''' classtabel and inserts each row into student, and the last row is inserted after the loop.
    ''' Codes that match nothing are collected and shown on Form3 afterwards.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'قاعدة البيانات

        Dim sClass, sGrade As String

        ' The first row's grade name is never empty, so it always differs from these values and
        ' goes to the duplicate check.
        sGrade = ""
        sClass = ""

        'إنشاء اتصال بقاعدة البيانات
        Dim myconn As OleDbConnection
        myconn = New OleDbConnection
        Dim cmd As OleDbCommand

        myconn.ConnectionString = conns
        myconn.Open()


        'قم بتنظيف الجداول ما لم يختار المستخدم إبقاء السجلات القديمة
        If CheckBox1.Checked = False Then
            cmd = New OleDbCommand("Delete from student", myconn)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("Delete from  classtabel", myconn)
            cmd.ExecuteNonQuery()
        End If


        'Open Excel file In code
        APP = CreateObject("Excel.Application")
        ' Any tables emptied above stay empty if opening the workbook throws here.
        workbook = APP.Workbooks.Open(TextBox2.Text)

        'Specofy sheet by name
        worksheet = workbook.Worksheets("sheet3")

        Dim s As Integer
        Dim StuID, StuName, StuGrade, StuClass, Mobile As String
        Dim gradeFound As Boolean
        Dim sCGid As Integer
        Dim gradeIndex As Integer

        Dim allMatched As Boolean
        Dim missingCodes As String

        Dim isNew As Boolean
        ' Parallel tables where GradesCount(k) is a code matched against column 4 and
        ' GradesName(k) is the grade name stored for it. Each has 46 entries (0 to 45), and
        ' several codes share one name.
        Dim GradesCount(45) As Integer
        Dim GradesName(45) As String
        ' Keys already inserted during this run, in the form grade-class; n counts the filled
        ' slots.
        Dim savedClasses(130) As String
        Dim n As Integer

        'defien classes
        allMatched = True
        missingCodes = ""
        n = 0
        isNew = False

        ' The lookup returns the first match in index order. All codes here are distinct, so order
        ' does not change the result.
        GradesCount(0) = 125
        GradesName(0) = "الأول الابتدائي"
        GradesCount(1) = 225
        GradesName(1) = "الثاني الابتدائي"
        GradesCount(2) = 348
        GradesName(2) = "الثالث الابتدائي"
        GradesCount(3) = 425
        GradesName(3) = "الرابع الابتدائي"
        GradesCount(4) = 525
        GradesName(4) = "الخامس الابتدائي"
        GradesCount(5) = 648
        GradesName(5) = "السادس الابتدائي"
        GradesCount(6) = 725
        GradesName(6) = "الأول المتوسط"
        GradesCount(7) = 825
        GradesName(7) = "الثاني المتوسط"
        GradesCount(8) = 948
        GradesName(8) = "الثالث المتوسط"
        GradesCount(9) = 1307
        GradesName(9) = "الأول الثانوي"
        GradesCount(10) = 1415
        GradesName(10) = "الثاني ثانوي - قسم العلوم الطبيعية"
        GradesCount(11) = 1414
        GradesName(11) = "الثاني الثانوي - قسم العلوم الشرعية"
        GradesCount(12) = 1515
        GradesName(12) = "الثالث الثانوي - قسم العلوم الطبيعية"
        GradesCount(13) = 1514
        GradesName(13) = "الثالث الثانوي - قسم العلوم الشرعية"
        GradesCount(14) = 1516
        GradesName(14) = "الثالث الثانوي - قسم العلوم الإدارية"
        GradesCount(15) = 1416
        GradesName(15) = "الثاني الثانوي - قسم العلوم الإدارية"
        GradesCount(16) = 441
        GradesName(16) = "الرابع الابتدائي"
        GradesCount(17) = 541
        GradesName(17) = "الخامس الابتدائي"
        GradesCount(18) = 1358
        GradesName(18) = "الأول الثانوي - تربية فكرية"

        GradesCount(19) = 429
        GradesName(19) = "الرابع الابتدائي"
        GradesCount(20) = 431
        GradesName(20) = "الرابع الابتدائي"

        GradesCount(21) = 529
        GradesName(21) = "الخامس الابتدائي"
        GradesCount(22) = 629
        GradesName(22) = "السادس الابتدائي"


        GradesCount(23) = 108
        GradesName(23) = "الاول الابتدائي - تحفيظ القرآن"

        GradesCount(24) = 208
        GradesName(24) = "الثاني الابتدائي - تحفيظ القرآن"

        GradesCount(25) = 308
        GradesName(25) = "الثالث الابتدائي - تحفيظ القرآن"

        GradesCount(26) = 408
        GradesName(26) = "الرابع الابتدائي - تحفيظ القرآن"

        GradesCount(27) = 508
        GradesName(27) = "الخامس الابتدائي - تحفيظ القرآن"

        GradesCount(28) = 608
        GradesName(28) = "السادس الابتدائي - تحفيظ القرآن"

        GradesCount(29) = 708
        GradesName(29) = "الاول متوسط - تحفيظ القرآن"

        GradesCount(30) = 808
        GradesName(30) = "الثاني متوسط - تحفيظ القرآن"

        GradesCount(31) = 908
        GradesName(31) = "الثالث متوسط - تحفيظ القرآن"


        GradesCount(32) = 549
        GradesName(32) = "الخامس الابتدائي"
        GradesCount(33) = 449
        GradesName(33) = "الرابع الابتدائي"
        GradesCount(34) = 925
        GradesName(34) = "الثالث المتوسط"
        GradesCount(35) = 531
        GradesName(35) = "الخامس الابتدائي"
        GradesCount(36) = 649
        GradesName(36) = "السادس الابتدائي"
        GradesCount(37) = 430
        GradesName(37) = "الرابع الابتدائي"
        GradesCount(38) = 530
        GradesName(38) = "الخامس الابتدائي"
        GradesCount(39) = 651
        GradesName(39) = "السادس الابتدائي"
        GradesCount(40) = 551
        GradesName(40) = "الخامس الابتدائي"
        GradesCount(41) = 451
        GradesName(41) = "الرابع الابتدائي"

        GradesCount(42) = 1418
        GradesName(42) = "الثاني الثانوي - علمي"
        GradesCount(43) = 1518
        GradesName(43) = "الثالث الثانوي - علمي"
        GradesCount(44) = 1417
        GradesName(44) = "الثاني الثانوي - أدبي"
        GradesCount(45) = 1517
        GradesName(45) = "الثالث الثانوي - أدبي"


        ' Columns read per row are 2 mobile, 3 class, 4 grade code, 5 name and 6 id, starting at
        ' row 5.
        worksheet = workbook.Worksheets("sheet2")

        Dim i As Integer

        i = 5
        ' i advances while the next row's column 6 has a non-zero numeric value, so it stops on
        ' the last data row. Blank or non-numeric ids give 0 and end the scan. Ids in rows 5 to 8
        ' with row 9 blank give i = 8. Row 5 is always treated as data.
        Do Until Val(worksheet.Cells(i + 1, 6).Value) = 0
            i = i + 1
        Loop

        ' Maximum is the count of in-loop inserts. For rows 5 to 8 it is 3, and the loop inserts
        ' rows 5, 6 and 7, so the bar ends full.
        ProgressBar1.Maximum = i - 5
        ProgressBar1.Visible = True

        i = 5
        ' This uses the same end test as the counting pass, after the grade lookup and the class of
        ' row i, so the last data row gets its own grade and class before the loop ends.
        Do

            gradeFound = False

            'البحث عن الفصل
            For s = 0 To GradesName.Length - 1


                ' Val turns the cell into a number. A blank or text cell gives 0, which no entry
                ' matches.
                If GradesCount(s) = Val(worksheet.Cells(i, 4).Value) Then
                    gradeFound = True
                    gradeIndex = s
                    Exit For
                End If

            Next

            'فشل البحث
            If gradeFound = False Then
                ' One dialog appears for each unmatched row, not once per code. The row is still
                ' inserted, using gradeIndex from the previous matched row, or 0 if no row
                ' has matched yet.
                MsgBox(Val(worksheet.Cells(i, 4).Value) & " : بيانات الفصول ناقصة نأمل التواصل معنا لحل المشكلة")

                allMatched = False

                ' Unmatched codes 999 and then 321 give "-999-321"; a code is appended again on
                ' each row where it appears.
                missingCodes = missingCodes & "-" & Val(worksheet.Cells(i, 4).Value)

            End If

            'حفظ الفصل
            If (sGrade <> GradesName(gradeIndex) Or sClass <> worksheet.Cells(i, 3).Value) Then

                isNew = True

                'إدخال الفصل
                'In simple case
                For sCGid = 0 To n

                    If savedClasses(sCGid) = (GradesName(gradeIndex) & "-" & worksheet.Cells(i, 3).Value) Then

                        isNew = False
                        sCGid = n

                    End If

                Next

                ' When the pair already exists, sGrade and sClass keep their older values, so the
                ' next row is compared against that older pair.
                If isNew = True Then
                    sGrade = GradesName(gradeIndex)
                    sClass = CStr(worksheet.Cells(i, 3).Value)

                    Dim qq As String

                    ' OleDb parameters are positional: each ? takes the values in the order
                    ' AddWithValue is called, and the names are ignored.
                    qq = "INSERT INTO classtabel (iClass, Grade) VALUES (?, ?); "

                    ' savedClasses has 131 slots (0 to 130), so a 132nd distinct class throws an
                    ' index-out-of-range exception.
                    savedClasses(n) = sGrade & "-" & sClass

                    n = n + 1

                    cmd = New OleDbCommand(qq, myconn)
                    ' If(x, "") passes an empty string instead of Nothing when the variable holds
                    ' no value.
                    cmd.Parameters.AddWithValue("@iClass", If(sClass, ""))
                    cmd.Parameters.AddWithValue("@Grade", If(sGrade, ""))

                    cmd.ExecuteNonQuery()


                    isNew = False


                End If


            End If

            If Val(worksheet.Cells(i + 1, 6).Value) = 0 Then Exit Do

            ' Cell values go into String variables, so numeric cells are converted implicitly.
            StuID = worksheet.Cells(i, 6).Value
            StuName = worksheet.Cells(i, 5).Value
            StuGrade = GradesName(gradeIndex)
            StuClass = worksheet.Cells(i, 3).Value
            Mobile = worksheet.Cells(i, 2).Value

            'إدخال طالب جديد
            Dim q As String
            q = "INSERT INTO student (id, sname , Grade , class, Mobile) VALUES (?, ?, ?, ?, ? ); "

            cmd = New OleDbCommand(q, myconn)
            cmd.Parameters.AddWithValue("@id", If(StuID, ""))
            cmd.Parameters.AddWithValue("@sname", If(StuName, ""))
            cmd.Parameters.AddWithValue("@Grade", If(StuGrade, ""))
            cmd.Parameters.AddWithValue("@class", If(StuClass, ""))
            cmd.Parameters.AddWithValue("@Mobile", If(Mobile, ""))
            cmd.ExecuteNonQuery()


            ' One step for each in-loop insert; the insert after the loop does not advance the
            ' bar.
            ProgressBar1.Value = ProgressBar1.Value + 1

            i = i + 1
        Loop

        ' The loop stops at the last data row once its grade is looked up and its class saved, so
        ' that row is inserted here. Example: with data in rows 5 to 8 and row 9 empty, the loop
        ' inserts rows 5, 6 and 7, and row 8 is added here.
        StuID = worksheet.Cells(i, 6).Value
        StuName = worksheet.Cells(i, 5).Value
        StuGrade = GradesName(gradeIndex)
        StuClass = worksheet.Cells(i, 3).Value
        Mobile = worksheet.Cells(i, 2).Value

        'إدخال طالب جديد
        Dim qs As String
        qs = "INSERT INTO student (id, sname , Grade , class, Mobile) VALUES (?, ?, ?, ?, ? ); "

        cmd = New OleDbCommand(qs, myconn)
        cmd.Parameters.AddWithValue("@id", If(StuID, ""))
        cmd.Parameters.AddWithValue("@sname", If(StuName, ""))
        cmd.Parameters.AddWithValue("@Grade", If(StuGrade, ""))
        cmd.Parameters.AddWithValue("@class", If(StuClass, ""))
        cmd.Parameters.AddWithValue("@Mobile", If(Mobile, ""))
        cmd.ExecuteNonQuery()

        ProgressBar1.Visible = False

        ProgressBar1.Value = 0

        ' i - 4 counts rows 5 through i, so data in rows 5 to 8 reports 4.
        MsgBox("تم استيراد " & CStr(i - 4) & "سجل بنجاح")


        APP.Workbooks.Close()
        myconn.Close()

        ' Every insert was already committed on its own, so the import stands even when codes went
        ' unmatched; Form3 receives the collected list while this form hides.
        If allMatched = False Then

            Me.Hide()
            Form3.Show()
            Form3.TextBox3.Text = missingCodes & "   بيانات الفصول ناقصة"


        End If


    End Sub 'اطلاق الخوارزمية

    ''' <summary>
    ''' Confirmed deletion empties student_Cases only; the student and classtabel tables filled by
    ''' Button5 are untouched.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If MessageBox.Show("هل تود بالفعل أن تحذف جميع سجلات الطلاب؟", "تحذير ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            'إنشاء اتصال بقاعدة البيانات
            Dim myconn As OleDbConnection
            myconn = New OleDbConnection
            Dim cmd As OleDbCommand

            myconn.ConnectionString = conns
            myconn.Open()

            cmd = New OleDbCommand("Delete from student_Cases", myconn)
            cmd.ExecuteNonQuery()

            myconn.Close()

            MsgBox("تم حذف جميع سجلات الطلاب")
        Else
            Exit Sub
        End If

    End Sub 'تفريغ كافة سجلات الطلاب

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim myconn As OleDbConnection
        ' Fill opens the closed connection and closes it again, so the connection is already
        ' closed when Close runs below.
        myconn = New OleDbConnection(conns)

        Dim cmd As OleDbDataAdapter
        cmd = New OleDbDataAdapter("SELECT iClass FROM classtabel WHERE Grade =?;", myconn)
        ' Matches the grade names Button5 stored. A grade with no classes gives an empty list, and
        ' pairs inserted twice by a kept import appear twice.
        cmd.SelectCommand.Parameters.AddWithValue("@Grade", ComboBox1.Text)

        Dim ds As DataSet = New DataSet
        cmd.Fill(ds)

        ComboBox2.DataSource = ds.Tables(0)
        ComboBox2.DisplayMember = "iClass"

        myconn.Close()

    End Sub
End Class
