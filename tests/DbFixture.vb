Imports System.Configuration
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer/run.sh PORT DBFILE) on a free port with a fresh
''' database and points ConnectSQLString at it. xunit builds it only when a test of the "Db" collection
''' runs, and disposes of it (stopping the server) when those tests end.
''' </summary>
Public Class DbFixture
    Implements IDisposable

    Private ReadOnly mServer As Process
    Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "qbid-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ConnectionString As String

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim ready As New ManualResetEventSlim()
        ' setsid makes the script lead its own process group, so Dispose can stop it with its children.
        Directory.CreateDirectory(mDir)
        mServer = New Process()
        mServer.StartInfo = New ProcessStartInfo("setsid", String.Format("bash ""{0}"" {1} ""{2}""",
            Path.Combine(RepoRoot(), "stubs", "SqlServer", "run.sh"), port, Path.Combine(mDir, "QBID.db"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        AddHandler mServer.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.Contains("listening") Then ready.Set()
        AddHandler mServer.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Console.Error.WriteLine(e.Data)
        mServer.Start()
        mServer.BeginOutputReadLine()
        mServer.BeginErrorReadLine()
        Dim deadline As Date = Now.AddMinutes(5)
        Do Until ready.Wait(200) OrElse mServer.HasExited OrElse Now > deadline
        Loop
        If Not ready.IsSet Then
            Dispose()
            Throw New InvalidOperationException("The SQL stand-in did not say it is listening.")
        End If
        ConnectionString = String.Format("Data Source=127.0.0.1,{0};Initial Catalog=QBID;User ID=sa;Password=sa", port)
        ' Mono keeps app settings read-only and never re-reads the file: change its cached Configuration.
        Dim sys As Object = GetType(ConfigurationManager).GetProperty("ConfigurationSystem", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim settings = CType(sys.GetType().GetProperty("Configuration", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sys), Configuration).AppSettings.Settings
        settings.Remove("ConnectSQLString")
        settings.Add("ConnectSQLString", ConnectionString)
    End Sub

    ''' <summary>The checkout's top folder, found upwards from the test assembly.</summary>
    Public Shared Function RepoRoot() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until d Is Nothing OrElse Directory.Exists(Path.Combine(d.FullName, "stubs"))
            d = d.Parent
        Loop
        Return d.FullName
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mServer.HasExited Then
            Process.Start("kill", "-TERM -- -" & mServer.Id).WaitForExit()
            mServer.WaitForExit(10000)
        End If
        Directory.Delete(mDir, True)
    End Sub
End Class

<CollectionDefinition("Db")>
Public Class DbCollection
    Implements ICollectionFixture(Of DbFixture)
End Class
