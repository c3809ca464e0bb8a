Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Mono.Data.Sqlite

' Starts the page's real host (scripts/host.sh: nginx and fastcgi-mono-server4) on free loopback ports,
' serving a copy of src/ whose database each test begins afresh from the shipped schema and seed.
Public Class HostFixture
    Implements IDisposable

    Public ReadOnly Root As String
    Public ReadOnly BaseUrl As String
    Private ReadOnly Host As Process

    Public Sub New()
        ' The repository is two folders above the test assembly's folder; src and scripts are
        ' found from there.
        Dim repo As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(HostFixture).Assembly.Location), "..", ".."))
        ' Each fixture serves its own temporary copy, so the site's files and database can change
        ' without touching src.
        Root = Path.Combine(Path.GetTempPath(), "drugscheduling-" & Guid.NewGuid().ToString("N"))
        CopyFolder(Path.Combine(repo, "src"), Root)
        Dim port As Integer = FreePort()
        BaseUrl = "http://127.0.0.1:" & port & "/"
        ' host.sh receives the repository, the served copy, the HTTP port and a second free port.
        Host = Process.Start(New ProcessStartInfo("bash", String.Format("""{0}/scripts/host.sh"" ""{1}"" {2} {3}", repo, Root, port, FreePort())) With {.UseShellExecute = False})
        Dim started As Date = Date.Now
        ' Polls the sign-in page until it answers, without following redirects. A refused
        ' connection or error status waits 500 ms and retries; after 90 seconds the WebException
        ' escapes the constructor.
        Do
            Try
                Dim request As HttpWebRequest = WebRequest.Create(BaseUrl & "SignIn.aspx?ReturnUrl=/")
                request.AllowAutoRedirect = False
                request.GetResponse().Close()
                Exit Do
            Catch ex As WebException When Date.Now - started < TimeSpan.FromSeconds(90)
                Threading.Thread.Sleep(500)
            End Try
        Loop
    End Sub

    Public Sub ResetDatabase()
        ' PageTest calls this in its constructor, so each test's first request finds no database
        ' file.
        File.Delete(Path.Combine(Root, "App_Data", "cas.db"))
    End Sub

    ' Runs the SQL on the test's database, its values bound in order to @p0, @p1, ...
    Public Function Query(ByVal Sql As String, ParamArray Values() As Object) As DataTable
        ' Each call opens its own connection to the served database file, so the test reads what
        ' the page wrote, and the page sees changes made here.
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Root, "App_Data", "cas.db")), command As New SqliteCommand(Sql, connection)
            For index As Integer = 0 To Values.Length - 1
                command.Parameters.AddWithValue("@p" & index, Values(index))
            Next
            connection.Open()
            ' Constraint checking is off so that column metadata from the reader cannot reject a
            ' query's rows.
            Dim data As New DataSet With {.EnforceConstraints = False}
            data.Load(command.ExecuteReader(), LoadOption.OverwriteChanges, "Result")
            Return data.Tables(0)
        End Using
    End Function

    ''' <summary>
    ''' Binding port 0 lets the system pick a free port; the listener is stopped so the host can
    ''' bind it next.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    Private Shared Sub CopyFolder(ByVal Source As String, ByVal Target As String)
        Directory.CreateDirectory(Target)
        For Each file As String In Directory.GetFiles(Source)
            ' Database and log files are not copied, and obj folders are skipped.
            If Not file.EndsWith(".db") AndAlso Not file.EndsWith(".log") Then IO.File.Copy(file, Path.Combine(Target, Path.GetFileName(file)))
        Next
        For Each folder As String In Directory.GetDirectories(Source)
            If Path.GetFileName(folder) <> "obj" Then CopyFolder(folder, Path.Combine(Target, Path.GetFileName(folder)))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' SIGTERM goes to the bash process running host.sh. The fixture then waits up to 20
        ' seconds for it to exit before deleting the copy.
        Process.Start("kill", "-TERM " & Host.Id).WaitForExit()
        Host.WaitForExit(20000)
        Directory.Delete(Root, True)
    End Sub
End Class

''' <summary>
''' Every class marked Collection("Host") shares one HostFixture, so the host starts once and those
''' test classes run one after another, not in parallel.
''' </summary>
<CollectionDefinition("Host")>
Public Class HostCollection
    Implements ICollectionFixture(Of HostFixture)
End Class
