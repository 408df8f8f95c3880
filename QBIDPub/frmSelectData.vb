''' <summary>
''' The lookup popup behind the drop buttons: it opens at the given screen point, lists the rows
''' QBIDDAL.SelectData gives for the kind of data asked for, and hands back the picked row's code
''' (DataID) and name (DataName). A double-click, Enter or 確定 picks; Esc or 取消 cancels.
''' </summary>
Public Class frmSelectData
    Inherits Form

    Private WithEvents grdData As New DataGridView
    Private WithEvents bnOK As New Button
    Private bnCancel As New Button
    Private mKey As String
    Private mIDColumn As String = ""
    Private mNameColumn As String = ""
    Private mOriDataID As String = ""
    Private mDataID As String = ""
    Private mDataName As String = ""

    ''' <summary>kind is the caller's control name without its "cbo", e.g. BegCustomerID,
    ''' SiteName or QBF220Notes, or a SelectData key itself.</summary>
    Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal kind As String)
        MyBase.New()
        mKey = SelectKey(kind)
        Me.Text = "資料選擇"
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(420, 280)
        Dim area As Rectangle = Screen.GetWorkingArea(New Point(left, top))
        Me.Location = New Point(Math.Max(area.Left, Math.Min(left, area.Right - Me.Width)), Math.Max(area.Top, Math.Min(top, area.Bottom - Me.Height)))

        grdData.Dock = DockStyle.Fill
        grdData.ReadOnly = True
        grdData.AllowUserToAddRows = False
        grdData.AllowUserToDeleteRows = False
        grdData.MultiSelect = False
        grdData.RowHeadersVisible = False
        grdData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Dim pnlButtons As New Panel
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Height = 36
        bnOK.Text = "確定"
        bnCancel.Text = "取消"
        bnCancel.DialogResult = DialogResult.Cancel
        bnOK.Size = New Size(80, 28)
        bnCancel.Size = New Size(80, 28)
        bnOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        bnCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        bnOK.Location = New Point(pnlButtons.Width - 176, 4)
        bnCancel.Location = New Point(pnlButtons.Width - 88, 4)
        pnlButtons.Controls.Add(bnOK)
        pnlButtons.Controls.Add(bnCancel)
        Me.Controls.Add(grdData)
        Me.Controls.Add(pnlButtons)
        Me.CancelButton = bnCancel
    End Sub

    ' The SelectData key of a kind: Beg/End are dropped and a name asks for its code's list.
    Private Shared Function SelectKey(ByVal kind As String) As String
        If kind.StartsWith("Beg") OrElse kind.StartsWith("End") Then kind = kind.Substring(3)
        Select Case kind
            Case "RankName" : Return "RankNo"
            Case "CustomerName" : Return "CustomerID"
            Case "SupplierName" : Return "SupplierID"
            Case "SiteName" : Return "SiteNo"
            Case "CategoryName" : Return "CategoryNo"
            Case "BrandName" : Return "BrandNo"
            Case "ItemName" : Return "ItemNo"
            Case "RName", "RTel" : Return "rData"
        End Select
        Return kind
    End Function

    ''' <summary>The form the popup belongs to.</summary>
    Public WriteOnly Property SetParentForm() As Form
        Set(ByVal value As Form)
            If value Is Nothing Then Exit Property
            Me.Font = value.Font
            If Not value.MdiParent Is Nothing Then value = value.MdiParent
            If value.TopLevel Then Me.Owner = value
        End Set
    End Property

    ''' <summary>The code (or name) to start on; for OpenPurchase, the item whose lots to list.</summary>
    Public Property OriDataID() As String
        Get
            Return mOriDataID
        End Get
        Set(ByVal value As String)
            mOriDataID = IIf(value Is Nothing, "", value)
        End Set
    End Property

    Public ReadOnly Property DataID() As String
        Get
            Return mDataID
        End Get
    End Property

    Public ReadOnly Property DataName() As String
        Get
            Return mDataName
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Dim sel As New QBIDDAL.SelectData
        If mKey = "OpenPurchase" Then sel.DataID = mOriDataID
        Dim ds As DataSet = sel.CreateDataSet(mKey)
        If ds.Tables.Count > 0 Then ShowTable(ds.Tables(0))
    End Sub

    Private Sub ShowTable(ByVal table As DataTable)
        grdData.DataSource = table
        If table.Columns.Count = 0 Then Exit Sub

        ' The code is the key's own column (the lot for OpenPurchase, else the first); the name
        ' is the first other column called ...Name, else the column after the code.
        mIDColumn = table.Columns(0).ColumnName
        If mKey = "OpenPurchase" AndAlso table.Columns.Contains("LotNo") Then
            mIDColumn = "LotNo"
        ElseIf table.Columns.Contains(mKey) Then
            mIDColumn = table.Columns(mKey).ColumnName
        End If
        Dim idIndex As Integer = table.Columns(mIDColumn).Ordinal
        mNameColumn = mIDColumn
        If idIndex + 1 < table.Columns.Count Then mNameColumn = table.Columns(idIndex + 1).ColumnName
        For Each col As DataColumn In table.Columns
            If col.Ordinal <> idIndex AndAlso col.ColumnName.EndsWith("Name") Then
                mNameColumn = col.ColumnName
                Exit For
            End If
        Next

        ' Start on the row whose code or name is OriDataID.
        Dim ori As String = mOriDataID.Trim
        If ori = "" Then Exit Sub
        For Each row As DataGridViewRow In grdData.Rows
            Dim drv As DataRowView = CType(row.DataBoundItem, DataRowView)
            If Convert.ToString(drv(mIDColumn)).Trim = ori OrElse Convert.ToString(drv(mNameColumn)).Trim = ori Then
                grdData.CurrentCell = row.Cells(0)
                Exit For
            End If
        Next
    End Sub

    Private Sub Pick()
        If grdData.CurrentRow Is Nothing OrElse mIDColumn = "" Then Exit Sub
        Dim drv As DataRowView = CType(grdData.CurrentRow.DataBoundItem, DataRowView)
        mDataID = Convert.ToString(drv(mIDColumn)).Trim
        mDataName = Convert.ToString(drv(mNameColumn)).Trim
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bnOK.Click
        Pick()
    End Sub

    Private Sub grdData_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdData.CellDoubleClick
        If e.RowIndex >= 0 Then Pick()
    End Sub

    ' Enter picks, instead of moving the grid to the next row.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.Enter Then
            Pick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class

Namespace Global.ALDETECPub

    ''' <summary>The name frmQBF560Dlg uses for the lookup popup: it is QBIDPub.frmSelectData.</summary>
    Public Class frmSelectData
        Inherits QBIDPub.frmSelectData

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal kind As String)
            MyBase.New(left, top, kind)
        End Sub

    End Class

End Namespace
