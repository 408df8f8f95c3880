Imports System.Configuration
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer/run.sh PORT DBFILE) on a free port with a fresh
''' database and points ConnectSQLString at it. Each test class of the "Db" collection gets its own (IClassFixture),
''' so rows that one class leaves never reach another's; Dispose stops the server.
''' </summary>
Public Class DbFixture
    Implements IDisposable

    Private ReadOnly mServer As Process
    Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "qbid-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ConnectionString As String

    ''' <summary>One port for the whole run, so the setting is made once; each class gets a new server on it.</summary>
    Private Shared mPort As Integer

    Public Sub New()
        Dim first As Boolean = (mPort = 0)
        If first Then
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            mPort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
        End If
        Dim port As Integer = mPort
        ' Pooled connections still point at the previous class's server.
        Data.SqlClient.SqlConnection.ClearAllPools()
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
        If Not first Then Exit Sub
        ' The first web service call (the main window's news) starts System.Web, which puts its own
        ' configuration system in place of this one, and the setting below would be lost for the
        ' tests after it. Let System.Web do that now, then put the plain one back.
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static
        Dim oldApi As FieldInfo = GetType(ConfigurationSettings).GetField("config", flags)
        Dim newApi As FieldInfo = GetType(ConfigurationManager).GetField("configSystem", flags)
        Dim keep() As Object = {oldApi.GetValue(Nothing), newApi.GetValue(Nothing)}
        System.Type.GetType("System.Web.Configuration.WebConfigurationManager, System.Web, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a").GetMethod("Init", flags, Nothing, System.Type.EmptyTypes, Nothing).Invoke(Nothing, Nothing)
        oldApi.SetValue(Nothing, keep(0))
        newApi.SetValue(Nothing, keep(1))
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

''' <summary>The database tests run one class after another, each class on a fresh database (IClassFixture).</summary>
<CollectionDefinition("Db")>
Public Class DbCollection
End Class
