' Stand-in for the four servers the program posts to (SMS gateway, updates, program site, portal),
' on 127.0.0.1, each under its own path. What they receive is written to files in --out.
' Start: mono Servers.exe [--port 8765] [--out DIR] [--account USER:PASSWORD:BALANCE]... [--news TEXT] [--version VERSION]
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Web

Module Servers

    Class Account
        Public Password As String
        Public Balance As Integer
    End Class

    ReadOnly Accounts As New Dictionary(Of String, Account)
    Dim News As String = " "
    Dim NewestVersion As String = "v1.1.2"
    Dim OutDir As String = "."

    Sub Main(ByVal args As String())
        Dim port As String = "8765"
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--port" : port = args(i + 1)
                Case "--out" : OutDir = args(i + 1)
                Case "--news" : News = args(i + 1)
                Case "--version" : NewestVersion = args(i + 1)
                Case "--account"
                    Dim parts As String() = args(i + 1).Split(":"c)
                    Accounts(parts(0)) = New Account With {.Password = parts(1), .Balance = CInt(parts(2))}
            End Select
        Next
        Directory.CreateDirectory(OutDir)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("serving on 127.0.0.1:" & port)
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim body As String
            Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
                body = reader.ReadToEnd()
            End Using
            Dim answer As String = Handle(context.Request.Url.AbsolutePath, HttpUtility.ParseQueryString(body, Encoding.UTF8))
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(answer)
            context.Response.ContentType = "text/plain; charset=utf-8"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    Sub Record(ByVal file As String, ByVal ParamArray fields As String())
        System.IO.File.AppendAllText(Path.Combine(OutDir, file), String.Join(vbTab, fields) & vbLf, New UTF8Encoding(False))
    End Sub

    Function Handle(ByVal page As String, ByVal form As NameValueCollection) As String
        Select Case page
            Case "/sms/getbalance.php", "/sms/sendsms.php"
                Dim user As String = form("username"), password As String = form("password")
                If String.IsNullOrEmpty(user) OrElse String.IsNullOrEmpty(password) Then Return "101"
                If Not Accounts.ContainsKey(user) Then Return "102"
                Dim account As Account = Accounts(user)
                If account.Password <> password Then Return "103"
                If page.EndsWith("getbalance.php") Then Return CStr(account.Balance)
                Dim message As String = form("message"), numbers As String = form("numbers"), sender As String = form("sender")
                If String.IsNullOrEmpty(message) Then Return "1013"
                If String.IsNullOrEmpty(numbers) Then Return "1014"
                If String.IsNullOrEmpty(sender) Then Return "1015"
                ' A valid number is 9 to 15 digits; several are separated by commas.
                Dim valid As String() = numbers.Split(","c).Where(Function(n) n.Trim().Length >= 9 AndAlso n.Trim().Length <= 15 AndAlso n.Trim().All(AddressOf Char.IsDigit)).ToArray()
                If valid.Length = 0 Then Return "108"
                If account.Balance = 0 Then Return "104"
                If account.Balance < valid.Length Then Return "105"
                account.Balance -= valid.Length
                Record("outbox.txt", String.Join(",", valid), sender, message)
                Return "100"
            Case "/updates/desktop.php"
                Return News
            Case "/site/dorviza_desktop.php"
                If form("type") = "1" Then Return NewestVersion
                Record("usage.txt", form.AllKeys.Select(Function(k) k & "=" & form(k)).ToArray())
                Return "1"
            Case "/portal/desktop_api.php"
                Record("contact.txt", form("sname"), form("Contact"), form("message"))
                Return "شكرا لتواصلك معنا يا " & form("sname")
        End Select
        Return "404"
    End Function
End Module
