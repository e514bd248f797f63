' Stand-in for ADOX, which needs COM: Catalog.Create makes the empty database file named by the
' Data Source. Marshal.GetTypeFromCLSID, which Mono refuses, finds the program's class by its Guid.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Global.ADOX

    <Guid("00000602-0000-0010-8000-00AA006D2EA4")>
    Public Class Catalog
        Public Function Create(ByVal connectionString As String) As Object
            File.Create(System.Data.OleDb.OleDbConnection.DataSourceOf(connectionString)).Close()
            Return Nothing
        End Function
    End Class
End Namespace

Namespace Global.System.Runtime.InteropServices

    Public NotInheritable Class Marshal
        Public Shared Function GetTypeFromCLSID(ByVal clsid As Guid) As Type
            Return Assembly.GetExecutingAssembly().GetTypes().First(Function(t) t.GUID = clsid AndAlso t.IsDefined(GetType(GuidAttribute), False))
        End Function
    End Class
End Namespace
