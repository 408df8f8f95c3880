Imports System.Threading
Imports Xunit
Imports WELVONO

''' <summary>
''' The start: the main window's menu (sp_GetMenu) lists every screen, and each opens from it
''' without an exception.
''' </summary>
<Collection("Db")>
Public Class MainMenuTest
    Implements IClassFixture(Of DbFixture)

    ''' <summary>The daily reminders show once over the main window at start while any is on, and
    ''' not when all are off.</summary>
    <Fact>
    Public Sub DailyRemindersAtStart()
        Dim shown As New List(Of String)
        FormDriver.Run(
            Sub()
                Answer = Function(d As Form)
                             shown.Add(d.GetType().Name & " " & (d.Owner Is Application.OpenForms("frmMain")))
                             d.Close()
                             Return True
                         End Function
                Open(Of frmMain)().Close()
                For intLoop As Integer = 1 To 10
                    Call New QBIDDAL.QBFPar().UpdatePar("chkR" & intLoop, "0")
                Next
                Open(Of frmMain)().Close()
            End Sub)
        Assert.Equal({"frmShowRemind True"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub EveryScreenOpensFromTheMenu()
        Dim failures As New List(Of String)
        FormDriver.Run(
            Sub()
                ' The daily reminders at start are closed as they come.
                Answer = Function(d As Form)
                             d.Close()
                             Return True
                         End Function
                Dim main As frmMain = Open(Of frmMain)()
                Dim rows As List(Of ToolStripMenuItem) = main.MainMenuStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(g) g.DropDownItems.OfType(Of ToolStripMenuItem)()).ToList()
                Dim listed As List(Of String) = rows.Select(Function(r) CStr(r.Tag)).ToList()
                ' The screens: WELVONO's forms but the query dialogs, TelveNor's report dialogs (its
                ' frmQBF…Dlg are the screens' print dialogs).
                Dim screens = GetType(frmMain).Assembly.GetTypes().Where(Function(t) t.IsSubclassOf(GetType(WINBase.FormBase)) AndAlso Not t.IsSubclassOf(GetType(WINBase.QueryFormBase))).
                    Concat(GetType(TelveNor.ReportForm).Assembly.GetTypes().Where(Function(t) t.IsSubclassOf(GetType(WINBase.PrintFormBase)) AndAlso Not t.Name.StartsWith("frmQBF")))
                Assert.Empty(screens.Select(Function(t) t.FullName).Except(listed))

                ' A dialog opened by a screen is closed as it comes; an exception in a handler is
                ' caught by the window loop and kept.
                Answer = Function(d As Form)
                             If d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) IsNot Nothing Then Return False
                             d.DialogResult = DialogResult.Cancel
                             Return True
                         End Function
                Dim current As String = ""
                Dim caught As ThreadExceptionEventHandler = Sub(s, e) failures.Add(current & ": " & e.Exception.ToString())
                AddHandler Application.ThreadException, caught
                Try
                    For Each row As ToolStripMenuItem In rows
                        current = CStr(row.Tag)
                        Try
                            row.PerformClick()
                            Pump()
                        Catch ex As Exception
                            failures.Add(current & ": " & ex.ToString())
                        End Try
                        For Each child As Form In main.MdiChildren
                            child.Close()
                        Next
                        Pump()
                    Next
                Finally
                    RemoveHandler Application.ThreadException, caught
                End Try
                main.Close()
            End Sub)
        Assert.Empty(failures)
    End Sub

End Class
