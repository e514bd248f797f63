<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.studentDataGridView = New System.Windows.Forms.DataGridView()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.student_casesDataGridView = New System.Windows.Forms.DataGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNumbers = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtSender = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.studentDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.student_casesDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Controls.Add(Me.Button19)
        Me.Panel1.Location = New System.Drawing.Point(150, 120)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 300)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Visible = False
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(10, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(440, 40)
        Me.Label22.Text = "يتوفر إصدار جديد من البرنامج"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(470, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 60)
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(10, 60)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(570, 190)
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(10, 260)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(90, 25)
        Me.Button19.Text = "إغلاق"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(900, 600)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl3)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.DateTimePicker1)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Button21)
        Me.TabPage1.Controls.Add(Me.ProgressBar2)
        Me.TabPage1.Controls.Add(Me.studentDataGridView)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(892, 574)
        Me.TabPage1.Text = "تسجيل الحالات"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TabControl2)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.student_casesDataGridView)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(892, 574)
        Me.TabPage3.Text = "المتابعة"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.ComboBox10)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.txtNumbers)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.TxtSender)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.txtMessage)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(892, 574)
        Me.TabPage4.Text = "إرسال الرسائل"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.ComboBox7)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.TextBox1)
        Me.TabPage5.Controls.Add(Me.Button8)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Button10)
        Me.TabPage5.Controls.Add(Me.Button11)
        Me.TabPage5.Controls.Add(Me.Button12)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(892, 574)
        Me.TabPage5.Text = "الحالات والرسائل"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.ComboBox8)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.TextBox3)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.TextBox4)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.TextBox5)
        Me.TabPage6.Controls.Add(Me.Button13)
        Me.TabPage6.Controls.Add(Me.Button14)
        Me.TabPage6.Controls.Add(Me.Button15)
        Me.TabPage6.Controls.Add(Me.Button17)
        Me.TabPage6.Controls.Add(Me.TextBox6)
        Me.TabPage6.Controls.Add(Me.Button16)
        Me.TabPage6.Controls.Add(Me.Button18)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(892, 574)
        Me.TabPage6.Text = "إعدادات الرسائل"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label30)
        Me.TabPage7.Controls.Add(Me.TextBox8)
        Me.TabPage7.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.TextBox9)
        Me.TabPage7.Controls.Add(Me.Label32)
        Me.TabPage7.Controls.Add(Me.ComboBox12)
        Me.TabPage7.Controls.Add(Me.Button27)
        Me.TabPage7.Controls.Add(Me.Button26)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(892, 574)
        Me.TabPage7.Text = "بيانات المدرسة"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.ProgressBar1)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Controls.Add(Me.PictureBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(892, 574)
        Me.TabPage2.Text = "استيراد الطلاب"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label27)
        Me.TabPage8.Controls.Add(Me.TextBox7)
        Me.TabPage8.Controls.Add(Me.Button20)
        Me.TabPage8.Controls.Add(Me.Button23)
        Me.TabPage8.Controls.Add(Me.PictureBox4)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(892, 574)
        Me.TabPage8.Text = "حول البرنامج"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Location = New System.Drawing.Point(560, 6)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Size = New System.Drawing.Size(320, 95)
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label1)
        Me.TabPage9.Controls.Add(Me.ComboBox1)
        Me.TabPage9.Controls.Add(Me.Label2)
        Me.TabPage9.Controls.Add(Me.ComboBox2)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(312, 69)
        Me.TabPage9.Text = "حسب الفصل"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label4)
        Me.TabPage10.Controls.Add(Me.ComboBox11)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(312, 69)
        Me.TabPage10.Text = "حسب الصف"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(250, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 20)
        Me.Label1.Text = "الصف"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(10, 8)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(230, 21)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(250, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.Label2.Text = "الفصل"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(10, 36)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(230, 21)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(250, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 20)
        Me.Label4.Text = "الصف"
        '
        'ComboBox11
        '
        Me.ComboBox11.Location = New System.Drawing.Point(10, 8)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(230, 21)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(470, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 20)
        Me.Label8.Text = "نوع الحالة"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(280, 8)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(180, 21)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(470, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 20)
        Me.Label9.Text = "التاريخ"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(280, 38)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(180, 20)
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(140, 8)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(130, 25)
        Me.Button3.Text = "حفظ وإرسال"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(140, 38)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(130, 25)
        Me.Button21.Text = "طباعة كشف المتابعة"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(10, 75)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(540, 20)
        Me.ProgressBar2.Visible = False
        '
        'studentDataGridView
        '
        Me.studentDataGridView.Location = New System.Drawing.Point(10, 105)
        Me.studentDataGridView.Name = "studentDataGridView"
        Me.studentDataGridView.Size = New System.Drawing.Size(870, 460)
        Me.studentDataGridView.AllowUserToAddRows = False
        Me.studentDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Location = New System.Drawing.Point(480, 6)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Size = New System.Drawing.Size(400, 125)
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label10)
        Me.TabPage11.Controls.Add(Me.ComboBox4)
        Me.TabPage11.Controls.Add(Me.Label11)
        Me.TabPage11.Controls.Add(Me.ComboBox5)
        Me.TabPage11.Controls.Add(Me.Label12)
        Me.TabPage11.Controls.Add(Me.ComboBox6)
        Me.TabPage11.Controls.Add(Me.Button25)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(392, 99)
        Me.TabPage11.Text = "حسب الطالب"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label13)
        Me.TabPage12.Controls.Add(Me.ComboBox9)
        Me.TabPage12.Controls.Add(Me.Label14)
        Me.TabPage12.Controls.Add(Me.DateTimePicker2)
        Me.TabPage12.Controls.Add(Me.Button22)
        Me.TabPage12.Controls.Add(Me.Button24)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(392, 99)
        Me.TabPage12.Text = "حسب الحالة والتاريخ"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(320, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 20)
        Me.Label10.Text = "الصف"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(110, 6)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(200, 21)
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(320, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 20)
        Me.Label11.Text = "الفصل"
        '
        'ComboBox5
        '
        Me.ComboBox5.Location = New System.Drawing.Point(110, 34)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(200, 21)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(320, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 20)
        Me.Label12.Text = "الطالب"
        '
        'ComboBox6
        '
        Me.ComboBox6.Location = New System.Drawing.Point(110, 62)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(200, 21)
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(6, 6)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(95, 40)
        Me.Button25.Text = "طباعة تقرير الطالب"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(320, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 20)
        Me.Label13.Text = "الحالة"
        '
        'ComboBox9
        '
        Me.ComboBox9.Location = New System.Drawing.Point(110, 6)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(200, 21)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(320, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 20)
        Me.Label14.Text = "التاريخ"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(110, 34)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(200, 20)
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(6, 6)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(95, 25)
        Me.Button22.Text = "بحث"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(6, 36)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(95, 25)
        Me.Button24.Text = "طباعة البيان"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 100)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 25)
        Me.Button1.Text = "توسيع"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(100, 100)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 25)
        Me.Button6.Text = "تضييق"
        '
        'student_casesDataGridView
        '
        Me.student_casesDataGridView.Location = New System.Drawing.Point(10, 140)
        Me.student_casesDataGridView.Name = "student_casesDataGridView"
        Me.student_casesDataGridView.Size = New System.Drawing.Size(870, 425)
        Me.student_casesDataGridView.AllowUserToAddRows = False
        Me.student_casesDataGridView.ReadOnly = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(760, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 20)
        Me.Label15.Text = "الإرسال إلى"
        '
        'ComboBox10
        '
        Me.ComboBox10.Location = New System.Drawing.Point(500, 10)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(250, 21)
        Me.ComboBox10.Items.AddRange(New Object() {"رقم محدد", "جميع أولياء الأمور"})
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(760, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 20)
        Me.Label16.Text = "رقم الجوال"
        '
        'txtNumbers
        '
        Me.txtNumbers.Location = New System.Drawing.Point(500, 40)
        Me.txtNumbers.Name = "txtNumbers"
        Me.txtNumbers.Size = New System.Drawing.Size(250, 20)
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(760, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 20)
        Me.Label17.Text = "اسم المرسل"
        '
        'TxtSender
        '
        Me.TxtSender.Location = New System.Drawing.Point(500, 70)
        Me.TxtSender.Name = "TxtSender"
        Me.TxtSender.Size = New System.Drawing.Size(250, 20)
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(760, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Text = "نص الرسالة"
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(400, 100)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(350, 150)
        Me.txtMessage.Multiline = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(400, 260)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(100, 25)
        Me.Button7.Text = "إرسال"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(760, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 20)
        Me.Label19.Text = "الحالة"
        '
        'ComboBox7
        '
        Me.ComboBox7.Location = New System.Drawing.Point(500, 10)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(250, 21)
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(760, 42)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(110, 20)
        Me.Label20.Text = "نص الرسالة"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(400, 40)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(350, 150)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Enabled = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(670, 200)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 25)
        Me.Button8.Text = "تعديل"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(585, 200)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 25)
        Me.Button9.Text = "إضافة"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(500, 200)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(80, 25)
        Me.Button10.Text = "حفظ"
        Me.Button10.Enabled = False
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(415, 200)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 25)
        Me.Button11.Text = "إلغاء"
        Me.Button11.Enabled = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(330, 200)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(80, 25)
        Me.Button12.Text = "حذف"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(760, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(110, 20)
        Me.Label21.Text = "مزود الخدمة"
        '
        'ComboBox8
        '
        Me.ComboBox8.Location = New System.Drawing.Point(500, 10)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(250, 21)
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(760, 42)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 20)
        Me.Label23.Text = "اسم المستخدم"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(500, 40)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(250, 20)
        Me.TextBox3.ReadOnly = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(760, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(110, 20)
        Me.Label24.Text = "كلمة المرور"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(500, 70)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(250, 20)
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(760, 102)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(110, 20)
        Me.Label25.Text = "اسم المرسل"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(500, 100)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(250, 20)
        Me.TextBox5.ReadOnly = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(670, 135)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(80, 25)
        Me.Button13.Text = "تعديل"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(585, 135)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(80, 25)
        Me.Button14.Text = "حفظ"
        Me.Button14.Enabled = False
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(500, 135)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(80, 25)
        Me.Button15.Text = "إلغاء"
        Me.Button15.Enabled = False
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(670, 175)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(80, 25)
        Me.Button17.Text = "الرصيد"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(500, 177)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(165, 20)
        Me.TextBox6.ReadOnly = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(630, 215)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(120, 25)
        Me.Button16.Text = "موقع المزود"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(500, 215)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(120, 25)
        Me.Button18.Text = "التسجيل"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(760, 12)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 20)
        Me.Label30.Text = "الإدارة"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(500, 10)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(250, 20)
        Me.TextBox8.Enabled = False
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(760, 42)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(110, 20)
        Me.Label31.Text = "المدرسة"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(500, 40)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(250, 20)
        Me.TextBox9.Enabled = False
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(760, 72)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(110, 20)
        Me.Label32.Text = "نوع المدرسة"
        '
        'ComboBox12
        '
        Me.ComboBox12.Location = New System.Drawing.Point(500, 70)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(250, 21)
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Enabled = False
        Me.ComboBox12.Items.AddRange(New Object() {"بنين", "بنات"})
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(670, 105)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(80, 25)
        Me.Button27.Text = "تعديل"
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(585, 105)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(80, 25)
        Me.Button26.Text = "حفظ"
        Me.Button26.Enabled = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(300, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(570, 20)
        Me.Label3.Text = "استيراد بيانات الطلاب من ملف نظام نور"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(760, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Text = "ملف الطلاب"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(400, 40)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(350, 20)
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(300, 38)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 25)
        Me.Button2.Text = "استعراض"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(550, 70)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox1.Text = "إبقاء السجلات القديمة"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(400, 100)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(350, 25)
        Me.Button5.Text = "استيراد"
        Me.Button5.Enabled = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(400, 135)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(350, 20)
        Me.ProgressBar1.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(300, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(570, 20)
        Me.Label6.Text = "حذف جميع سجلات الحالات مع إبقاء الطلاب"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(400, 195)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(350, 25)
        Me.Button4.Text = "حذف جميع سجلات الحالات"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(300, 235)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(570, 20)
        Me.Label7.Text = "يؤخذ الملف من نظام نور بصيغة xls أو xlsx"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(20, 40)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 100)
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(20, 160)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(150, 100)
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(500, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(370, 20)
        Me.Label27.Text = "متابع - الإصدار 1.1.2"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(400, 40)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(470, 150)
        Me.TextBox7.Text = "برنامج متابع لتسجيل حالات الطلاب وإرسال الرسائل لأولياء الأمور"
        Me.TextBox7.Multiline = True
        Me.TextBox7.ReadOnly = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(720, 200)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(150, 25)
        Me.Button20.Text = "التحقق من التحديثات"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(560, 200)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(150, 25)
        Me.Button23.Text = "اتصل بنا"
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(20, 40)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(150, 100)
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 30
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "ملفات إكسل|*.xls;*.xlsx"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "متابع"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.studentDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.student_casesDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabControl2.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabControl3.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtSender As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
