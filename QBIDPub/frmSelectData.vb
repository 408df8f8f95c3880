''' <summary>
''' The lookup popup behind the drop buttons: it opens at the given screen point, lists the rows
''' QBIDDAL.SelectData gives for the kind of data asked for, and hands back the picked row's code
''' (DataID) and name (DataName). A double-click, Enter or 確定 picks; Esc or 取消 cancels.
''' </summary>
Public Class frmSelectData
    Inherits Form

    Friend WithEvents grdData As DataGridView
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents bnOK As Button
    Friend WithEvents bnCancel As Button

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
        InitializeComponent()
        mKey = SelectKey(kind)
        Dim rectArea As Rectangle = Screen.GetWorkingArea(New Point(left, top))
        Me.Location = New Point(Math.Max(rectArea.Left, Math.Min(left, rectArea.Right - Me.Width)), Math.Max(rectArea.Top, Math.Min(top, rectArea.Bottom - Me.Height)))
    End Sub

    Private Sub InitializeComponent()
        Me.grdData = New DataGridView
        Me.pnlButtons = New Panel
        Me.bnOK = New Button
        Me.bnCancel = New Button
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.Dock = DockStyle.Fill
        Me.grdData.MultiSelect = False
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersVisible = False
        Me.grdData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.pnlButtons.Controls.Add(Me.bnOK)
        Me.pnlButtons.Controls.Add(Me.bnCancel)
        Me.pnlButtons.Dock = DockStyle.Bottom
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New Size(412, 36)
        Me.bnOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.bnOK.Location = New Point(236, 4)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.Size = New Size(80, 28)
        Me.bnOK.Text = "確定"
        Me.bnCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.bnCancel.DialogResult = DialogResult.Cancel
        Me.bnCancel.Location = New Point(324, 4)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Size = New Size(80, 28)
        Me.bnCancel.Text = "取消"
        Me.CancelButton = Me.bnCancel
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.Size = New Size(420, 280)
        Me.Name = "frmSelectData"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "資料選擇"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ' The SelectData key of a kind: Beg/End are dropped and a name asks for its code's list.
    Private Shared Function SelectKey(ByVal kind As String) As String
        If kind.StartsWith("Beg") OrElse kind.StartsWith("End") Then kind = kind.Substring(3)
        Select Case kind
            Case "RankName"
                Return "RankNo"
            Case "CustomerName"
                Return "CustomerID"
            Case "SupplierName"
                Return "SupplierID"
            Case "SiteName"
                Return "SiteNo"
            Case "CategoryName"
                Return "CategoryNo"
            Case "BrandName"
                Return "BrandNo"
            Case "ItemName"
                Return "ItemNo"
            Case "RName", "RTel"
                Return "rData"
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
        Dim objSelectData As New QBIDDAL.SelectData
        If mKey = "OpenPurchase" Then objSelectData.DataID = mOriDataID
        Dim ds As DataSet = objSelectData.CreateDataSet(mKey)
        If ds.Tables.Count > 0 Then ShowTable(ds.Tables(0))
    End Sub

    Private Sub ShowTable(ByVal dt As DataTable)
        grdData.DataSource = dt
        If dt.Columns.Count = 0 Then Exit Sub

        ' The code is the key's own column (the lot for OpenPurchase, else the first); the name
        ' is the first other column called ...Name, else the column after the code.
        mIDColumn = dt.Columns(0).ColumnName
        If mKey = "OpenPurchase" AndAlso dt.Columns.Contains("LotNo") Then
            mIDColumn = "LotNo"
        ElseIf dt.Columns.Contains(mKey) Then
            mIDColumn = dt.Columns(mKey).ColumnName
        End If
        Dim intID As Integer = dt.Columns(mIDColumn).Ordinal
        mNameColumn = mIDColumn
        If intID + 1 < dt.Columns.Count Then mNameColumn = dt.Columns(intID + 1).ColumnName
        For Each dc As DataColumn In dt.Columns
            If dc.Ordinal <> intID AndAlso dc.ColumnName.EndsWith("Name") Then
                mNameColumn = dc.ColumnName
                Exit For
            End If
        Next

        ' Start on the row whose code or name is OriDataID.
        Dim strOri As String = mOriDataID.Trim
        If strOri = "" Then Exit Sub
        For Each dgvRow As DataGridViewRow In grdData.Rows
            Dim drv As DataRowView = CType(dgvRow.DataBoundItem, DataRowView)
            If Convert.ToString(drv(mIDColumn)).Trim = strOri OrElse Convert.ToString(drv(mNameColumn)).Trim = strOri Then
                grdData.CurrentCell = dgvRow.Cells(0)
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
