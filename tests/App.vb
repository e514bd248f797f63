Imports dorviza

''' <summary>The program's own windows (its default instances), the way in, and SQL through the program's OleDb classes.</summary>
<SetUpFixture>
Public Class App
    Public Shared ReadOnly Property Form1 As Form1
        Get
            Return Global.dorviza.My.MyProject.Forms.Form1
        End Get
    End Property

    Public Shared ReadOnly Property Form2 As Form2
        Get
            Return Global.dorviza.My.MyProject.Forms.Form2
        End Get
    End Property

    Public Shared ReadOnly Property Form3 As Form3
        Get
            Return Global.dorviza.My.MyProject.Forms.Form3
        End Get
    End Property

    Public Shared ReadOnly Property Database As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "dorviza", "dorviza.mdb")

    <OneTimeSetUp>
    Public Sub StartServers()
        Servers.Start()
    End Sub

    <OneTimeTearDown>
    Public Sub StopServers()
        Servers.Stop()
    End Sub

    ''' <summary>Logs in through Form2 as a user does; the first start creates a boys' school database.</summary>
    Public Shared Sub LogIn()
        If Form1.Visible Then Return
        Dialogs.Expect(DialogResult.Yes, "بنين")
        Form2.Show()
        Form2.TextBox2.Text = "1234"
        Form2.Button1.PerformClick()
    End Sub

    ' The program's OleDb classes (Mono's of the same name are referenced too, so they are named by their assembly).
    Private Shared Function Make(ByVal name As String, ParamArray args As Object()) As Object
        Return Activator.CreateInstance(GetType(Form1).Assembly.GetType("System.Data.OleDb." & name), args)
    End Function

    ''' <summary>Imports a workbook of tests/data through tab 6, the old students and classes removed first unless kept.</summary>
    Public Shared Sub Import(ByVal workbook As String, Optional ByVal keep As Boolean = False)
        LogIn()
        Form1.TabControl1.SelectedIndex = 6
        Form1.CheckBox1.Checked = keep
        Form1.TextBox2.Text = Path.Combine(TestContext.CurrentContext.TestDirectory, "data", workbook)
        Form1.Button5.PerformClick()
    End Sub

    ''' <summary>Stores the SMS account through tab 4, as a user does.</summary>
    Public Shared Sub UseAccount(ByVal user As String, ByVal password As String, ByVal sender As String)
        LogIn()
        Form1.TabControl1.SelectedIndex = 4
        Form1.Button13.PerformClick()
        Form1.TextBox3.Text = user
        Form1.TextBox4.Text = password
        Form1.TextBox5.Text = sender
        Form1.Button14.PerformClick()
    End Sub

    ''' <summary>Shows a grade and class on tab 0, page 0, and checks the first rows of the grid.</summary>
    Public Shared Sub CheckStudents(ByVal grade As String, ByVal schoolClass As String, ByVal rows As Integer)
        Form1.TabControl1.SelectedIndex = 0
        Form1.ComboBox1.SelectedIndex = Form1.ComboBox1.FindStringExact(grade)
        Form1.ComboBox2.SelectedIndex = Form1.ComboBox2.FindStringExact(schoolClass)
        For i As Integer = 0 To rows - 1
            Form1.studentDataGridView.Rows(i).Cells(0).Value = True
        Next
    End Sub

    Public Shared Function Query(ByVal sql As String, ParamArray values As Object()) As DataTable
        Dim adapter As Object = Make("OleDbDataAdapter", sql, Make("OleDbConnection", Form1.conns))
        For Each value As Object In values
            adapter.SelectCommand.Parameters.AddWithValue("?", value)
        Next
        Dim data As New DataSet
        adapter.Fill(data)
        Return data.Tables(0)
    End Function

    Public Shared Sub Execute(ByVal sql As String, ParamArray values As Object())
        Dim connection As Object = Make("OleDbConnection", Form1.conns)
        Dim command As Object = Make("OleDbCommand", sql, connection)
        For Each value As Object In values
            command.Parameters.AddWithValue("?", value)
        Next
        connection.Open()
        command.ExecuteNonQuery()
        connection.Close()
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function
End Class
