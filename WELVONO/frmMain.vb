''' <summary>
''' The main window: an MDI parent whose menu comes from sp_GetMenu (each row names the class of
''' a screen of WELVONO or TelveNor), with the vendor's open news listed below.
''' </summary>
Public Class frmMain
    Inherits Form

    Friend WithEvents mnuMain As MenuStrip
    Friend WithEvents pnlNews As Panel
    Friend WithEvents lvNews As ListView
    Friend WithEvents colDate As ColumnHeader
    Friend WithEvents colNews As ColumnHeader
    Friend WithEvents butCloseNews As Button
    Friend WithEvents butCloseAllNews As Button
    ''' <summary>
    ''' Kept for the form's lifetime. butCloseNews_Click sets Original_News_ID on it before
    ''' UpdateNews_Closed, and LoadNews reads the open news back from it.
    ''' </summary>
    Private objNews As New QBIDDAL.DorneVexNews

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.mnuMain = New MenuStrip
        Me.pnlNews = New Panel
        Me.lvNews = New ListView
        Me.colDate = New ColumnHeader
        Me.colNews = New ColumnHeader
        Me.butCloseNews = New Button
        Me.butCloseAllNews = New Button
        Me.pnlNews.SuspendLayout()
        Me.SuspendLayout()
        Me.mnuMain.Name = "mnuMain"
        Me.pnlNews.Controls.Add(Me.lvNews)
        Me.pnlNews.Controls.Add(Me.butCloseNews)
        Me.pnlNews.Controls.Add(Me.butCloseAllNews)
        Me.pnlNews.Dock = DockStyle.Bottom
        Me.pnlNews.Height = 120
        Me.pnlNews.Name = "pnlNews"
        Me.lvNews.Columns.AddRange(New ColumnHeader() {Me.colDate, Me.colNews})
        Me.lvNews.Dock = DockStyle.Fill
        Me.lvNews.FullRowSelect = True
        Me.lvNews.Name = "lvNews"
        Me.lvNews.View = View.Details
        Me.colDate.Text = "日期"
        Me.colDate.Width = 100
        Me.colNews.Text = "最新消息"
        Me.colNews.Width = 600
        Me.butCloseNews.Dock = DockStyle.Right
        Me.butCloseNews.Name = "butCloseNews"
        Me.butCloseNews.Text = "關閉此則"
        Me.butCloseNews.Width = 90
        Me.butCloseAllNews.Dock = DockStyle.Right
        Me.butCloseAllNews.Name = "butCloseAllNews"
        Me.butCloseAllNews.Text = "全部關閉"
        Me.butCloseAllNews.Width = 90
        Me.ClientSize = New Size(1000, 700)
        Me.Controls.Add(Me.pnlNews)
        Me.Controls.Add(Me.mnuMain)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.Text = "拍賣管理系統"
        Me.pnlNews.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objMenu As New QBIDDAL.QBIDMenu
        Dim mnuGroup As ToolStripMenuItem = Nothing
        ' A new top-level item starts whenever MenuGroup differs from the previous row's. Rows of
        ' one group must therefore come together: a group that reappears later gets a second
        ' top-level item.
        For Each dr As DataRow In objMenu.CreateDataSet().Rows
            If mnuGroup Is Nothing OrElse mnuGroup.Text <> CStr(dr("MenuGroup")) Then
                mnuGroup = New ToolStripMenuItem(CStr(dr("MenuGroup")))
                mnuMain.Items.Add(mnuGroup)
            End If
            Dim mnuItem As New ToolStripMenuItem(CStr(dr("Caption")))
            ' The Tag carries the screen's class name, which mnuItem_Click hands to OpenScreen.
            mnuItem.Tag = CStr(dr("ClassName"))
            AddHandler mnuItem.Click, AddressOf mnuItem_Click
            mnuGroup.DropDownItems.Add(mnuItem)
        Next
        LoadNews()
    End Sub

    ''' <summary>The daily reminders show once at start, over the main window, while any of them
    ''' is switched on.</summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim objPar As New QBIDDAL.QBFPar
        ' Checks chkR1 to chkR10 and stops at the first one set to "1", so the reminder window
        ' opens at most once.
        For intLoop As Integer = 1 To 10
            If objPar.GetParValue("chkR" & CStr(intLoop)) = "1" Then
                Dim frm As New frmShowRemind
                frm.ShowDialog(Me)
                frm.Dispose()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Opens the screen whose class the menu row names.</summary>
    Private Sub mnuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As Form = OpenScreen(CStr(CType(sender, ToolStripMenuItem).Tag))
        ' Report dialogs open modal and are disposed on close. Other screens become MDI children
        ' and stay open.
        If TypeOf frm Is WINBase.PrintFormBase Then
            frm.ShowDialog(Me)
            frm.Dispose()
        Else
            frm.MdiParent = Me
            frm.Show()
        End If
    End Sub

    Public Shared Function OpenScreen(ByVal className As String) As Form
        ' Assembly.GetType needs the namespace-qualified name. This assembly is searched first,
        ' then TelveNor's, and an unknown name throws ArgumentException carrying that name.
        Dim typScreen As Type = GetType(frmMain).Assembly.GetType(className)
        If typScreen Is Nothing Then typScreen = GetType(TelveNor.ReportForm).Assembly.GetType(className)
        If typScreen Is Nothing Then Throw New ArgumentException(className)
        Return CType(Activator.CreateInstance(typScreen), Form)
    End Function

    Private Sub LoadNews()
        ' Rebuilt from scratch after each close, so closed items drop out of the list.
        lvNews.Items.Clear()
        For Each dr As DataRow In objNews.CreateDataset().Tables("DorneVexNews").Rows
            Dim lviNews As ListViewItem = lvNews.Items.Add(Format(dr("News_Date"), "yyyy/MM/dd"))
            lviNews.SubItems.Add(CStr(dr("News_Description")))
            ' News_ID kept in the Tag identifies the row that butCloseNews_Click closes.
            lviNews.Tag = dr("News_ID")
        Next
    End Sub

    Private Sub butCloseNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCloseNews.Click
        If lvNews.SelectedItems.Count = 0 Then Exit Sub
        ' Only the first selected row is closed.
        objNews.Original_News_ID = lvNews.SelectedItems(0).Tag
        objNews.UpdateNews_Closed()
        LoadNews()
    End Sub

    Private Sub butCloseAllNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCloseAllNews.Click
        objNews.DeleteAll()
        LoadNews()
    End Sub
End Class
