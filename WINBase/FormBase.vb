''' <summary>
''' The program's plain form, and the root of the other form bases. The forms that inherit it
''' directly (frmActivate, frmSendMail, frmSetRemind, frmShowRemind) lay themselves out. It adds
''' only what makes the forms' list boxes work under Mono as they do on .NET (below).
''' </summary>
Public Class FormBase
    Inherits Form

    Protected Shared ReadOnly OnMono As Boolean = Not Type.GetType("Mono.Runtime") Is Nothing
    Private mPointing As Boolean

    ' Watched as the designer adds them, so that they are pointed before the form's load code
    ' sets their values; and again on Load, for any added otherwise.
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        If OnMono Then WatchLists(e.Control)
        MyBase.OnControlAdded(e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If OnMono AndAlso Not Me.DesignMode Then WatchLists(Me)
        MyBase.OnLoad(e)
    End Sub

    ' The forms give a combo box a DataSet as DataSource and "Table.Column" as its members. .NET
    ' then lists the table's rows through BindingContext(DataSet, "Table"), the manager the form's
    ' other controls on that table share, so picking an item moves the record and moving the
    ' record picks the item. Mono lists the DataSet itself (one meaningless item). So each list
    ' control is pointed at that manager's own list with the plain column names, and the form's
    ' BindingContext is told that this list's manager is that same manager.
    Private Sub WatchLists(ByVal ctl As Control)
        If TypeOf ctl Is ListControl Then
            Dim lst As ListControl = CType(ctl, ListControl)
            RemoveHandler lst.DataSourceChanged, AddressOf ListSourceChanged
            RemoveHandler lst.DisplayMemberChanged, AddressOf ListSourceChanged
            RemoveHandler lst.ValueMemberChanged, AddressOf ListSourceChanged
            AddHandler lst.DataSourceChanged, AddressOf ListSourceChanged
            AddHandler lst.DisplayMemberChanged, AddressOf ListSourceChanged
            AddHandler lst.ValueMemberChanged, AddressOf ListSourceChanged
            PointList(lst)
        Else
            For Each ctlChild As Control In ctl.Controls
                WatchLists(ctlChild)
            Next
        End If
    End Sub

    Private Sub ListSourceChanged(ByVal sender As Object, ByVal e As EventArgs)
        PointList(CType(sender, ListControl))
    End Sub

    Private Sub PointList(ByVal lst As ListControl)
        If mPointing OrElse lst.DataSource Is Nothing Then Exit Sub
        Dim strTable As String
        If TypeOf lst.DataSource Is DataSet Then
            Dim strMember As String = IIf(lst.DisplayMember <> "", lst.DisplayMember, lst.ValueMember)
            If strMember.IndexOf("."c) < 0 Then Exit Sub
            strTable = strMember.Substring(0, strMember.IndexOf("."c))
            If Not CType(lst.DataSource, DataSet).Tables.Contains(strTable) Then Exit Sub
        ElseIf TypeOf lst.DataSource Is DataView Then
            ' Already pointed: a member the form sets afterwards still names the table.
            strTable = CType(lst.DataSource, DataView).Table.TableName
            If Not lst.DisplayMember.StartsWith(strTable & ".") AndAlso Not lst.ValueMember.StartsWith(strTable & ".") Then Exit Sub
        Else
            Exit Sub
        End If
        mPointing = True
        Try
            Dim objSource As Object = lst.DataSource
            If TypeOf objSource Is DataSet Then
                Dim cmTable As CurrencyManager = CType(lst.BindingContext(objSource, strTable), CurrencyManager)
                ' BindingContext.Add (protected) files the manager under the list: without it picking a code in a screen's cboID does not move its record.
                GetType(BindingContext).GetMethod("Add", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lst.BindingContext, New Object() {cmTable.List, cmTable})
                objSource = cmTable.List
            End If
            Dim strDisplay As String = ColumnOf(lst.DisplayMember, strTable)
            Dim strValue As String = ColumnOf(lst.ValueMember, strTable)
            lst.DataSource = objSource
            lst.DisplayMember = strDisplay
            lst.ValueMember = strValue
        Finally
            mPointing = False
        End Try
    End Sub

    Private Shared Function ColumnOf(ByVal strMember As String, ByVal strTable As String) As String
        If strMember.StartsWith(strTable & ".") Then Return strMember.Substring(strTable.Length + 1)
        Return strMember
    End Function

End Class
