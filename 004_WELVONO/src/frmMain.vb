Imports System.Reflection

''' <summary>
''' The main window: an MDI parent whose menu comes from sp_GetMenu (each row names the class of
''' a screen of WELVONO or TelveNor), with the vendor's open news listed below.
''' </summary>
Public Class frmMain
    Inherits Form

    Friend WithEvents mnuMain As New MenuStrip
    Friend WithEvents lvNews As New ListView
    Friend WithEvents butCloseNews As New Button
    Friend WithEvents butCloseAllNews As New Button
    Private pnlNews As New Panel
    Private objNews As New QBIDDAL.DorneVexNews

    Public Sub New()
        MyBase.New()
        Me.Text = "拍賣管理系統"
        Me.IsMdiContainer = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        butCloseNews.Text = "關閉此則"
        butCloseNews.Dock = DockStyle.Right
        butCloseNews.Width = 90
        butCloseAllNews.Text = "全部關閉"
        butCloseAllNews.Dock = DockStyle.Right
        butCloseAllNews.Width = 90
        lvNews.Dock = DockStyle.Fill
        lvNews.View = View.Details
        lvNews.FullRowSelect = True
        lvNews.Columns.Add("日期", 100)
        lvNews.Columns.Add("最新消息", 600)
        pnlNews.Height = 120
        pnlNews.Dock = DockStyle.Bottom
        pnlNews.Controls.Add(lvNews)
        pnlNews.Controls.Add(butCloseNews)
        pnlNews.Controls.Add(butCloseAllNews)
        Me.Controls.Add(pnlNews)
        Me.Controls.Add(mnuMain)
        Me.MainMenuStrip = mnuMain
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objMenu As New QBIDDAL.QBIDMenu
        Dim mnuGroup As ToolStripMenuItem = Nothing
        For Each dr As DataRow In objMenu.CreateDataSet().Rows
            If mnuGroup Is Nothing OrElse mnuGroup.Text <> CStr(dr("MenuGroup")) Then
                mnuGroup = New ToolStripMenuItem(CStr(dr("MenuGroup")))
                mnuMain.Items.Add(mnuGroup)
            End If
            Dim mnuItem As New ToolStripMenuItem(CStr(dr("Caption")))
            mnuItem.Tag = CStr(dr("ClassName"))
            AddHandler mnuItem.Click, AddressOf mnuItem_Click
            mnuGroup.DropDownItems.Add(mnuItem)
        Next
        LoadNews()
    End Sub

    ''' <summary>Opens the screen whose class the menu row names.</summary>
    Private Sub mnuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As Form = OpenScreen(CStr(CType(sender, ToolStripMenuItem).Tag))
        If TypeOf frm Is WINBase.PrintFormBase Then
            frm.ShowDialog(Me)
        Else
            frm.MdiParent = Me
            frm.Show()
        End If
    End Sub

    Public Shared Function OpenScreen(ByVal className As String) As Form
        For Each asm As [Assembly] In New [Assembly]() {GetType(frmMain).Assembly, GetType(TelveNor.ReportForm).Assembly}
            Dim t As Type = asm.GetType(className)
            If Not t Is Nothing Then Return CType(Activator.CreateInstance(t), Form)
        Next
        Throw New ArgumentException(className)
    End Function

    Private Sub LoadNews()
        lvNews.Items.Clear()
        For Each dr As DataRow In objNews.CreateDataset().Tables("DorneVexNews").Rows
            Dim item As ListViewItem = lvNews.Items.Add(Format(dr("News_Date"), "yyyy/MM/dd"))
            item.SubItems.Add(CStr(dr("News_Description")))
            item.Tag = dr("News_ID")
        Next
    End Sub

    Private Sub butCloseNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCloseNews.Click
        If lvNews.SelectedItems.Count = 0 Then Exit Sub
        objNews.Original_News_ID = lvNews.SelectedItems(0).Tag
        objNews.UpdateNews_Closed()
        LoadNews()
    End Sub

    Private Sub butCloseAllNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCloseAllNews.Click
        objNews.DeleteAll()
        LoadNews()
    End Sub
End Class
