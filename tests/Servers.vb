Imports System.Configuration
Imports System.Diagnostics
Imports System.Net.Sockets

''' <summary>Starts the server stand-in (stubs/Servers) on 127.0.0.1:8765 with what it is to hold, points the program at it, and reads what it received.</summary>
Public Module Servers
    Private server As Process
    Public OutDir As String
    Public Const Account As String = "school:secret:100"

    Public Sub Start(Optional ByVal news As String = " ", Optional ByVal version As String = "v1.1.2", Optional ByVal accounts As String = Account)
        [Stop]()
        ' Mono's settings provider reads only the starting program's config, and a test run has none:
        ' the addresses of tests.dll.config (stubs/App.config) are handed to the settings here.
        Dim section As ClientSettingsSection = ConfigurationManager.GetSection("applicationSettings/dorviza.My.MySettings")
        For Each setting As SettingElement In section.Settings
            Global.dorviza.My.MySettings.Default(setting.Name) = setting.Value.ValueXml.InnerText
        Next
        OutDir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim args As String = String.Format("Servers.exe --out ""{0}"" --news ""{1}"" --version ""{2}""", OutDir, news, version)
        For Each one As String In accounts.Split(" "c)
            args &= " --account " & one
        Next
        server = Process.Start(New ProcessStartInfo("mono", args) With {.UseShellExecute = False, .WorkingDirectory = TestContext.CurrentContext.TestDirectory})
        For i As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", 8765)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>Points an address setting (SmsGateway, UpdateServer, ProgramSite, Portal) at a closed port, as a server out of reach.</summary>
    Public Sub OutOfReach(ByVal setting As String)
        Global.dorviza.My.MySettings.Default(setting) = "http://127.0.0.1:1/"
    End Sub

    Public Sub [Stop]()
        If server IsNot Nothing AndAlso Not server.HasExited Then
            server.Kill()
            server.WaitForExit()
        End If
    End Sub

    Public Function Received(ByVal file As String) As String()
        Dim name As String = Path.Combine(OutDir, file)
        Return If(IO.File.Exists(name), IO.File.ReadAllLines(name), New String() {})
    End Function
End Module
