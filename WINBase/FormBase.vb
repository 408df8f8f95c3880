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
    Private Sub WatchLists(ByVal c As Control)
        If TypeOf c Is ListControl Then
            Dim l As ListControl = CType(c, ListControl)
            RemoveHandler l.DataSourceChanged, AddressOf ListSourceChanged
            RemoveHandler l.DisplayMemberChanged, AddressOf ListSourceChanged
            RemoveHandler l.ValueMemberChanged, AddressOf ListSourceChanged
            AddHandler l.DataSourceChanged, AddressOf ListSourceChanged
            AddHandler l.DisplayMemberChanged, AddressOf ListSourceChanged
            AddHandler l.ValueMemberChanged, AddressOf ListSourceChanged
            PointList(l)
        Else
            For Each child As Control In c.Controls
                WatchLists(child)
            Next
        End If
    End Sub

    Private Sub ListSourceChanged(ByVal sender As Object, ByVal e As EventArgs)
        PointList(CType(sender, ListControl))
    End Sub

    Private Sub PointList(ByVal l As ListControl)
        If mPointing OrElse l.DataSource Is Nothing Then Exit Sub
        Dim table As String
        If TypeOf l.DataSource Is DataSet Then
            Dim member As String = IIf(l.DisplayMember <> "", l.DisplayMember, l.ValueMember)
            If member.IndexOf("."c) < 0 Then Exit Sub
            table = member.Substring(0, member.IndexOf("."c))
            If Not CType(l.DataSource, DataSet).Tables.Contains(table) Then Exit Sub
        ElseIf TypeOf l.DataSource Is DataView Then
            ' Already pointed: a member the form sets afterwards still names the table.
            table = CType(l.DataSource, DataView).Table.TableName
            If Not l.DisplayMember.StartsWith(table & ".") AndAlso Not l.ValueMember.StartsWith(table & ".") Then Exit Sub
        Else
            Exit Sub
        End If
        mPointing = True
        Try
            Dim source As Object = l.DataSource
            If TypeOf source Is DataSet Then
                Dim manager As CurrencyManager = CType(l.BindingContext(source, table), CurrencyManager)
                ' BindingContext.Add is protected: it files a manager under a data source.
                GetType(BindingContext).GetMethod("Add", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(l.BindingContext, New Object() {manager.List, manager})
                source = manager.List
            End If
            Dim display As String = ColumnOf(l.DisplayMember, table)
            Dim value As String = ColumnOf(l.ValueMember, table)
            l.DataSource = source
            l.DisplayMember = display
            l.ValueMember = value
        Finally
            mPointing = False
        End Try
    End Sub

    Private Shared Function ColumnOf(ByVal member As String, ByVal table As String) As String
        If member.StartsWith(table & ".") Then Return member.Substring(table.Length + 1)
        Return member
    End Function

End Class
