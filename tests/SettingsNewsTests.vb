Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Threading
Imports Xunit
Imports WELVONO

''' <summary>
''' Starts the news web service stand-in (stubs/NewsService/run.sh PORT) on a free port and stops
''' it when the news tests end.
''' </summary>
Public Class NewsStandIn
    Implements IDisposable

    Private ReadOnly mServer As Process
    Public ReadOnly Port As Integer

    Public Sub New()
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim ready As New ManualResetEventSlim()
        mServer = New Process()
        mServer.StartInfo = New ProcessStartInfo("setsid", String.Format("bash ""{0}"" {1}",
            Path.Combine(DbFixture.RepoRoot(), "stubs", "NewsService", "run.sh"), Port)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        AddHandler mServer.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.Contains("listening") Then ready.Set()
        mServer.Start()
        mServer.BeginOutputReadLine()
        mServer.BeginErrorReadLine()
        If Not ready.Wait(TimeSpan.FromMinutes(3)) Then
            Dispose()
            Throw New InvalidOperationException("The news stand-in did not say it is listening.")
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mServer.HasExited Then
            Process.Start("kill", "-TERM -- -" & mServer.Id).WaitForExit()
            mServer.WaitForExit(10000)
        End If
    End Sub
End Class

''' <summary>
''' The vendor news on the main window: fetched from the news web service through the proxy
''' setting (the HTTP proxy of this process points at the stand-in), listed while open, closed one
''' by one or all at once; with no service reachable only what is stored is listed.
''' </summary>
<Collection("Db")>
Public Class SettingsNewsTests
    Implements IClassFixture(Of DbFixture)
    Implements IClassFixture(Of NewsStandIn)

    Private ReadOnly mNews As NewsStandIn

    Public Sub New(ByVal news As NewsStandIn)
        mNews = news
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, Optional ByVal text As String = Nothing) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (text Is Nothing OrElse c.Text = text) Then Return CType(c, T)
            Dim inner As T = Find(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>The News_ID of each news item the main window lists.</summary>
    Private Shared Function Listed(ByVal main As Form) As String
        Return String.Join(" ", Find(Of ListView)(main).Items.Cast(Of ListViewItem)().Select(Function(i) CStr(i.Tag)))
    End Function

    ''' <summary>Runs body with this process's HTTP proxy set to the given port.</summary>
    Private Shared Sub WithProxy(ByVal port As Integer, ByVal body As Action)
        Dim keep As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port & "/")
        Try
            DalDb.Exec("DELETE FROM DorneVexNews")
            ' No daily reminders over the main window.
            DalDb.Exec("UPDATE QBFPar SET ParValue = '0' WHERE ParName LIKE 'chkR%'")
            FormDriver.Run(body)
        Finally
            WebRequest.DefaultWebProxy = keep
        End Try
    End Sub

    <Fact>
    Public Sub News_ListAndClose()
        WithProxy(mNews.Port,
            Sub()
                Dim main As frmMain = Open(Of frmMain)()
                Assert.Equal("1 2 3", Listed(main))
                Dim list As ListView = Find(Of ListView)(main)
                Assert.Equal("2024/01/08", list.Items(0).Text)
                Assert.Equal("新版本發佈：報價單可直接轉為訂單", list.Items(0).SubItems(1).Text)

                list.Items(1).Selected = True
                Find(Of Button)(main, "關閉此則").PerformClick()
                Pump()
                Assert.Equal("1 3", Listed(main))
                Assert.Equal(True, DalDb.Scalar("SELECT News_Closed FROM DorneVexNews WHERE News_ID = 2"))

                Find(Of Button)(main, "全部關閉").PerformClick()
                Pump()
                Assert.Equal("", Listed(main))
                main.Close()

                ' Closed news stays closed; the service has nothing newer than the latest stored.
                main = Open(Of frmMain)()
                Assert.Equal("", Listed(main))
                main.Close()
            End Sub)
    End Sub

    ''' <summary>With the service out of reach, nothing is fetched and the stored open news is
    ''' listed as it is.</summary>
    <Fact>
    Public Sub News_NoServiceFallback()
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim deadPort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        WithProxy(deadPort,
            Sub()
                DalDb.Exec("INSERT INTO DorneVexNews (News_ID, News_Date, News_Description, News_Closed) VALUES (7, '2030-01-01', '舊消息', 0)")
                Assert.False(New QBIDDAL.ResourceNews().HasNews())
                Dim main As frmMain = Open(Of frmMain)()
                Assert.Equal("7", Listed(main))
                main.Close()
            End Sub)
    End Sub

End Class
