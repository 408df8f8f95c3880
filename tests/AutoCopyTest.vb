Imports System.Diagnostics
Imports System.IO
Imports Xunit

Public Class AutoCopyTest
    <Fact>
    Public Sub CopiesFilesAndSubfoldersIntoQBidOverwriting()
        ' A GUID-named root keeps each run's files apart; it is deleted only if every assertion
        ' before it passes.
        Dim root As String = Path.Combine(Path.GetTempPath(), "autocopy-" & Guid.NewGuid().ToString("N"))
        Dim app As String = Path.Combine(root, "app"), qbid As String = Path.Combine(root, "QBid")
        Directory.CreateDirectory(Path.Combine(app, "Files", "Sub"))
        Directory.CreateDirectory(qbid)
        ' The program is copied beside Files because it is started with app as its working
        ' directory.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AutoCopy.exe"), Path.Combine(app, "AutoCopy.exe"))
        File.WriteAllText(Path.Combine(app, "Files", "a.txt"), "a")
        File.WriteAllText(Path.Combine(app, "Files", "b.txt"), "b")
        File.WriteAllText(Path.Combine(app, "Files", "Sub", "c.txt"), "c")
        ' QBid already holds an a.txt with other content, so reading "a" afterwards shows the copy
        ' overwrites.
        File.WriteAllText(Path.Combine(qbid, "a.txt"), "old")
        Dim run As New ProcessStartInfo("mono", "AutoCopy.exe") With {.WorkingDirectory = app, .UseShellExecute = False}
        ' MONO_IOMAP=all makes Mono match paths without regard to case or slash direction.
        run.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(run)
            ' The wait is capped at one minute, and ExitCode is read only after it.
            p.WaitForExit(60000)
            Assert.Equal(0, p.ExitCode)
        End Using
        Assert.Equal("a", File.ReadAllText(Path.Combine(qbid, "a.txt")))
        Assert.Equal("b", File.ReadAllText(Path.Combine(qbid, "b.txt")))
        Assert.Equal("c", File.ReadAllText(Path.Combine(qbid, "Sub", "c.txt")))
        Directory.Delete(root, True)
    End Sub
End Class
