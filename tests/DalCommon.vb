Imports System.Data.SqlClient
Imports QBIDDAL
Imports Xunit

''' <summary>
''' Helpers of the data-layer tests: rows that a test needs but does not test are written with
''' plain parameterised SQL; the jobs themselves go through QBIDDAL's classes. Every code the
''' tests make starts with "DAL", so they meet no other test's rows.
''' </summary>
Friend Module DalDb
    ''' <summary>Runs SQL whose values are @p0, @p1, … in order; gives the rows affected.</summary>
    Function Exec(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using cn As New SqlConnection(New DataObject().ConnectionString), cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cn As New SqlConnection(New DataObject().ConnectionString), cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Sub AddItem(ByVal itemNo As String, ByVal itemName As String, Optional ByVal categoryNo As Object = Nothing, Optional ByVal brandNo As Object = Nothing)
        Exec("INSERT INTO QBF220 (ItemNo, ItemName, Unit, CategoryNo, BrandNo, SalePrice, Notes) VALUES (@p0, @p1, '個', @p2, @p3, 100, '')", itemNo, itemName, categoryNo, brandNo)
    End Sub

    Sub AddCustomer(ByVal customerID As String, ByVal name As String)
        Exec("INSERT INTO QBF110 (CustomerID, CustomerName, FM, Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, RankNo, Notes) " &
             "VALUES (@p0, @p1, '0', '', '', '', '', '', '', '', '4', '')", customerID, name)
    End Sub

    ''' <summary>A bill on site 1 (state 0, ARAMT 10) with one line per SaleAMT given, numbered 1, 2, ….</summary>
    Sub AddBill(ByVal billNo As String, ByVal billDate As Date, ByVal customerID As Object, ByVal itemNo As String, ByVal ParamArray saleAMT() As Integer)
        Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, ARAMT, SiteNo) VALUES (@p0, @p1, @p2, '0', 10, '1')", billNo, billDate, customerID)
        For i As Integer = 0 To saleAMT.Length - 1
            Exec("INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, LotNo) VALUES (@p0, @p1, @p2, @p3, 1, @p3, '')", billNo, i + 1, itemNo, saleAMT(i))
        Next
    End Sub

    ''' <summary>Adds a row to a table of a loaded DataSet: column, value, column, value, ….</summary>
    Function NewRow(ByVal table As DataTable, ByVal ParamArray pairs() As Object) As DataRow
        Dim r As DataRow = table.NewRow()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            r(CStr(pairs(i))) = pairs(i + 1)
        Next
        table.Rows.Add(r)
        Return r
    End Function

    ''' <summary>Saves through an IDAL entry point as the forms do: on success the DataSet takes the changes.</summary>
    Sub Save(ByVal ok As Boolean, ByVal dal As DALBase, ByVal ds As DataSet)
        Assert.True(ok, dal.ErrorMessage)
        ds.AcceptChanges()
    End Sub

    ''' <summary>
    ''' One maintenance table's job as its form runs it: search (the range alone finds nothing),
    ''' add, check the key is taken, search with the class's filters (hit finds the row, miss does
    ''' not), modify the name and the key, delete. make gives a fresh instance; filters are set on
    ''' it late-bound, as each class has its own.
    ''' </summary>
    Sub MasterCycle(ByVal make As Func(Of Object), ByVal table As String, ByVal key As String, ByVal nameCol As String,
                    ByVal k1 As String, ByVal k2 As String, ByVal row() As Object,
                    ByVal hit As Action(Of Object), ByVal miss As Action(Of Object), ByVal afterAdd As Action(Of Object))
        Dim dal As Object = make()
        dal.BegID = k1
        dal.EndID = k1
        Dim ds As DataSet = dal.CreateDataSet()
        Assert.Equal(0, ds.Tables(table).Rows.Count)
        Dim r As DataRow = NewRow(ds.Tables(table), New Object() {key, k1}.Concat(row).ToArray())
        Save(dal.AddData(ds), dal, ds)
        Assert.False(dal.CheckDuplicate(k1))
        Assert.True(dal.CheckDuplicate(k2))
        afterAdd(dal)

        Dim found As DataTable = Find(make, table, k1, hit)
        Assert.Equal(1, found.Rows.Count)
        For i As Integer = 0 To row.Length - 1 Step 2
            Assert.Equal(CStr(row(i + 1)), CStr(found.Rows(0)(CStr(row(i)))))
        Next
        Assert.Equal(0, Find(make, table, k1, miss).Rows.Count)

        r(key) = k2
        r(nameCol) = "改" & CStr(r(nameCol))
        Save(dal.ModifyData(ds), dal, ds)
        Assert.Equal(0, Find(make, table, k1, Nothing).Rows.Count)
        Assert.Equal(CStr(r(nameCol)), CStr(Find(make, table, k2, Nothing).Rows(0)(nameCol)))

        r.Delete()
        Save(dal.DeleteData(ds), dal, ds)
        Assert.Equal(0, Find(make, table, k2, Nothing).Rows.Count)
        Assert.True(dal.CheckDuplicate(k2))
    End Sub

    Private Function Find(ByVal make As Func(Of Object), ByVal table As String, ByVal k As String, ByVal filters As Action(Of Object)) As DataTable
        Dim dal As Object = make()
        dal.BegID = k
        dal.EndID = k
        If filters IsNot Nothing Then filters(dal)
        Return CType(dal.CreateDataSet(), DataSet).Tables(table)
    End Function
End Module
