' Reads and writes expense rows in the QBF140 table and spreads an expense amount across sale-item
' rows. Write-only properties store filter values that CreateDataSet binds into its SELECT. After
' filling, CreateDataSet calls SetSqlCommand so the shared adapter sdaQBF140 also carries insert,
' delete and update commands, which UpdateDataSet later runs through Update. ShareExpense works
' separately: it reads a sales total and item rows through stored procedures using the bill-date,
' item-number and item-name properties, writes each row's share, and then calls UpdaetIsShare for
' the expense set by CurrExNo. The properties must be set before CreateDataSet or ShareExpense is
' called.
Imports System.Text
Imports System.Data.SqlClient
Public Class QBF140
    Inherits DALBase

    Private Const MasterTableName As String = "QBF140"
    ''' <summary>
    ''' Shared by CreateDataSet, SetSqlCommand and UpdateDataSet; it has no select command until
    ''' CreateDataSet replaces it, and UpdateDataSet uses that to decide whether the commands still
    ''' need to be built.
    ''' </summary>
    Dim sdaQBF140 As New System.Data.SqlClient.SqlDataAdapter
    Dim mStrExpenseName As String = ""
    ''' <summary>
    ''' Default bounds for the expense date range, used until BegDate or EndDate is set.
    ''' </summary>
    Dim mStrBegDate As String = "1911/1/1"
    Dim mStrEndDate As String = "2070/1/1"
    Dim iExpenseAMT As Long = 0
    Dim mStrExpenseType As String = ""
    Dim mStrBegItemNo As String = ""
    ''' <summary>
    ''' Default upper bound for item numbers in the item queries, used until EndItemNo is set.
    ''' </summary>
    Dim mStrEndItemNo As String = Chr(255)
    Dim mStrItemName As String = ""
    Dim mStrBegBillDate As String = "1911/1/1"
    Dim mStrEndBillDate As String = "2070/1/1"
    Dim mStrShareType As String = ""
    Dim mStrExNo As Integer

    WriteOnly Property ExpenseName() As String
        Set(ByVal Value As String)
            mStrExpenseName = Value
        End Set
    End Property

    WriteOnly Property BegDate() As String
        Set(ByVal Value As String)
            ' Any value IsDate rejects, including an empty string, falls back to the default start
            ' date, so the field always holds a date string.
            mStrBegDate = IIf(IsDate(Value), Value, "1911/1/1").ToString
            mStrBegDate = Format(mStrBegDate, "Short Date")
        End Set
    End Property

    WriteOnly Property EndDate() As String
        Set(ByVal Value As String)
            ' Same fallback as BegDate, using the default end date instead.
            mStrEndDate = IIf(IsDate(Value), Value, "2070/1/1").ToString
            mStrEndDate = Format(mStrEndDate, "Short Date")
        End Set
    End Property

    WriteOnly Property ExpenseAMT() As Long
        Set(ByVal Value As Long)
            iExpenseAMT = Value
        End Set
    End Property

    WriteOnly Property ExpenseType() As String
        Set(ByVal Value As String)
            mStrExpenseType = Value
        End Set
    End Property

    WriteOnly Property CurrExNo() As Integer
        Set(ByVal Value As Integer)
            mStrExNo = Value
        End Set
    End Property

    WriteOnly Property ShareType() As String
        Set(ByVal Value As String)
            mStrShareType = Value
        End Set
    End Property


    WriteOnly Property BegBillDate() As String
        Set(ByVal Value As String)
            ' The bill-date bounds feed only the stored procedures used by ShareExpense, not
            ' CreateDataSet.
            mStrBegBillDate = IIf(IsDate(Value), Value, "1911/1/1").ToString
            mStrBegBillDate = Format(mStrBegBillDate, "Short Date")
        End Set
    End Property

    WriteOnly Property EndBillDate() As String
        Set(ByVal Value As String)
            mStrEndBillDate = IIf(IsDate(Value), Value, "2070/1/1").ToString
            mStrEndBillDate = Format(mStrEndBillDate, "Short Date")
        End Set
    End Property

    WriteOnly Property BegItemNo() As String
        Set(ByVal Value As String)
            mStrBegItemNo = Value
        End Set
    End Property

    WriteOnly Property EndItemNo() As String
        Set(ByVal Value As String)
            ' Appending Chr(255) lets the bound take in item numbers that start with the given
            ' value: for example EndItemNo "A10" becomes "A10" & Chr(255), so "A105" still falls
            ' under it.
            mStrEndItemNo = Value & Chr(255)
        End Set
    End Property

    WriteOnly Property ItemName() As String
        Set(ByVal Value As String)
            mStrItemName = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the filtered SELECT, fills the QBF140 table of a dsQBF140 dataset with the newest
    ''' expenses first, then prepares the write commands on the same adapter.
    ''' </summary>
    Public Overrides Function CreateDataSet() As System.Data.DataSet

        Dim ds As New dsQBF140
        Dim strSqlCmd As New StringBuilder

        With strSqlCmd
            .Remove(0, strSqlCmd.Length)
            .Append("SELECT ExNo, ExpenseName, ExpenseType, CONVERT (varchar,QBF140.ExpenseDate,111) AS ExpenseDate, AMT, IsShare, Notes FROM QBF140 ")
            ' When ExpenseName is empty the parameter becomes '%%', which satisfies the second
            ' test and turns the name filter off.
            .Append("WHERE (ExpenseName LIKE @ExpenseName OR @ExpenseName = '%%' ) ")
            .Append("And ExpenseDate>=@BegDate And ExpenseDate<=@EndDate ")
            ' Only expenses whose AMT is at least ExpenseAMT are returned; the default 0 keeps
            ' every non-negative amount.
            .Append("And AMT >= @ExpenseAMT ")
            ' An empty ExpenseType disables the type filter; otherwise the one-character type must
            ' match exactly.
            .Append("And (ExpenseType = @ExpenseType OR @ExpenseType ='' )  ")
            .Append("ORDER BY ExpenseDate Desc, ExNo Desc ")

            sdaQBF140 = New SqlDataAdapter(.ToString, ConnectionString)

            With sdaQBF140.SelectCommand.Parameters
                ' Size 22 leaves room for the two % signs around a name of up to 20 characters.
                .Add("@ExpenseName", SqlDbType.VarChar, 22).Value = "%" & mStrExpenseName & "%"
                .Add("@BegDate", SqlDbType.DateTime, 4).Value = mStrBegDate
                .Add("@EndDate", SqlDbType.DateTime, 4).Value = mStrEndDate
                .Add("@ExpenseAMT", SqlDbType.BigInt, 8).Value = iExpenseAMT
                .Add("@ExpenseType", SqlDbType.VarChar, 1).Value = mStrExpenseType
            End With

            sdaQBF140.Fill(ds, MasterTableName)

            ' Must come after the adapter is replaced above, because SetSqlCommand attaches its
            ' commands to whatever sdaQBF140 currently holds.
            SetSqlCommand()
            Return ds
        End With
    End Function

#Region "SQL Command"
    ''' <summary>
    ''' Builds the insert, delete and update commands on one connection and closes it at the end;
    ''' the adapter opens a closed connection itself while Update runs.
    ''' </summary>
    Protected Overrides Sub SetSqlCommand()
        Dim cmd As New SqlCommand
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim strSqlCmd As New StringBuilder

        cn.Open()

        With strSqlCmd

            'Insert command
            .Remove(0, strSqlCmd.Length)
            ' ExNo is not among the inserted columns; the delete and update commands find rows by
            ' it.
            .Append("INSERT INTO QBF140(ExpenseName, ExpenseType, ExpenseDate, AMT, IsShare, Notes) ")
            .Append("VALUES (@ExpenseName, @ExpenseType, @ExpenseDate, @AMT, @IsShare, @Notes) ")
            cmd = New SqlCommand(strSqlCmd.ToString, cn)
            AddMasterParameters(cmd)
            sdaQBF140.InsertCommand = cmd


            'Delete command
            .Remove(0, strSqlCmd.Length)
            .Append("DELETE FROM QBF140 WHERE (ExNo = @oldExNo) ")
            cmd = New SqlCommand(strSqlCmd.ToString, cn)
            With cmd.Parameters
                .Add("@oldExNo", SqlDbType.Int, 4, "ExNo")
                ' The original ExNo is bound so the row deleted is the one that was loaded.
                .Item("@oldExNo").SourceVersion = DataRowVersion.Original
            End With
            sdaQBF140.DeleteCommand = cmd

            'UPDATE command
            .Remove(0, strSqlCmd.Length)
            .Append("UPDATE QBF140 SET ExpenseName = @ExpenseName, ExpenseType = @ExpenseType, ExpenseDate = @ExpenseDate, AMT = @AMT, IsShare = @IsShare, Notes = @Notes ")
            .Append("WHERE (ExNo = @oldExNo) ")
            cmd = New SqlCommand(strSqlCmd.ToString, cn)
            AddMasterParameters(cmd)
            With cmd.Parameters
                ' @oldExNo reads the ExNo column of each changed row to locate the row to update.
                .Add(New SqlParameter("@oldExNo", SqlDbType.Int, 4, "ExNo"))
            End With
            sdaQBF140.UpdateCommand = cmd

            cn.Close()

        End With

    End Sub

    ''' <summary>
    ''' Each parameter is mapped to the dataset column of the same name, so the adapter fills it
    ''' from every row during Update; used by both the insert and update commands.
    ''' </summary>
    Protected Overrides Sub AddMasterParameters(ByVal cmd As SqlCommand)
        With cmd.Parameters
            .Add(New SqlParameter("@ExpenseName", SqlDbType.VarChar, 20, "ExpenseName"))
            .Add(New SqlParameter("@ExpenseType", SqlDbType.VarChar, 1, "ExpenseType"))
            .Add(New SqlParameter("@ExpenseDate", SqlDbType.DateTime, 4, "ExpenseDate"))
            .Add(New SqlParameter("@AMT", SqlDbType.Int, 4, "AMT"))
            .Add(New SqlParameter("@IsShare", SqlDbType.Bit, 1, "IsShare"))
            .Add(New SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
        End With
    End Sub

    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlCommand)
        'Not applicable
    End Sub

#End Region

    ''' <summary>
    ''' Returns the next SiteNo. It takes the largest SiteNo with the given prefix and passes it
    ''' through AutoIncreseNo, or it falls back to a starting value when nothing is found or the
    ''' query fails.
    ''' </summary>
    Public Function AddSiteNo(ByVal strCriterial As String) As String
        'The following are the method for Business Object to call
        'in order to get the latest No
        'use the proper select command to find the latest No

        Dim objUtility As New Utility

        Dim strSqlCmd As New StringBuilder
        Dim strNewID As String = ""
        Dim cmdAdd As SqlCommand
        Dim rstData As SqlDataReader

        Dim cn As SqlConnection = New SqlConnection(ConnectionString)

        With strSqlCmd
            .Remove(0, strSqlCmd.Length)
            .Append("SELECT MAX(SiteNo) AS MaxID " & " From QBF140  ")
            strCriterial = strCriterial.Trim
            If strCriterial <> "" Then
                ' With prefix "AB" this adds WHERE LEFT(SiteNo,2)=@Criterial, so only numbers
                ' starting with "AB" count toward the maximum.
                .Append("WHERE LEFT(SiteNo," & strCriterial.Length.ToString & ")=@Criterial")
            End If
        End With

        Try
            cn.Open()

            cmdAdd = New SqlCommand(strSqlCmd.ToString, cn)
            If strCriterial <> "" Then
                cmdAdd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
            End If
            ' CloseConnection closes cn when the reader is closed.
            rstData = cmdAdd.ExecuteReader(System.Data.CommandBehavior.CloseConnection)

            If rstData.Read Then
                ' A NULL maximum means no matching row and leaves strNewID empty for the fallback
                ' below.
                If TypeOf rstData.Item("MaxID") Is DBNull Then
                Else
                    strNewID = CStr(rstData("MaxID")).Trim
                    strNewID = objUtility.AutoIncreseNo(strNewID)
                End If
            End If
            rstData.Close()

        Catch oSqlException As System.Data.SqlClient.SqlException
            SetErrorMsg(oSqlException.Message, oSqlException.Number)

        Catch ex As Exception
            SetErrorMsg(ex.Message)
        End Try

        cn.Close()

        ' Errors are caught above, so a failed query also reaches this fallback: "1" with no
        ' prefix, otherwise the prefix passed to FullString with length 1.
        If strNewID = "" Then
            If strCriterial = "" Then
                strNewID = "1"
            Else
                strNewID = strCriterial
                strNewID = objUtility.FullString(strNewID, 1)
            End If
        End If

        Return strNewID
    End Function

    ''' <summary>
    ''' Splits TotalAMT across the item rows in proportion to each row's SaleAMT and writes each
    ''' share. Returns True only when at least one row was updated, after calling UpdaetIsShare.
    ''' </summary>
    Public Function ShareExpense(ByVal TotalAMT As Integer) As Boolean
        Dim SumSaleAMT, SaleAMT, ShareAMT, RestAMT, SEQ As Integer
        Dim objUtility As New Utility
        Dim BillNo As String
        Dim rtnNum As Integer

        rtnNum = 0
        SumSaleAMT = 0
        RestAMT = TotalAMT
        SaleAMT = 0
        ShareAMT = 0

        BillNo = ""

        ' A zero total skips the split entirely, so nothing is written and the method returns
        ' False.
        SumSaleAMT = GetSumSaleAMT()
        If SumSaleAMT <> 0 Then
            With GetItemData()
                For i As Integer = 0 To .Count - 1
                    ' Guards the division below; once the remaining sales total reaches zero,
                    ' later rows get no share.
                    If Math.Abs(SumSaleAMT) > 0.0001 Then
                        BillNo = .Item(i)("BillNo")
                        SEQ = .Item(i)("SEQ")
                        SaleAMT = .Item(i)("SaleAMT")
                        ' RestAMT * SaleAMT is taken as Long so the product stays within range.
                        ShareAMT = objUtility.RoundValue((CLng(RestAMT) * SaleAMT) / SumSaleAMT, 0)
                        If UpdateExpense(BillNo, SEQ, ShareAMT) Then
                            rtnNum = rtnNum + 1
                        End If
                        ' Each share comes from what is left rather than the original total, so
                        ' rounding is absorbed by later rows. With TotalAMT 100 and rows of
                        ' SaleAMT 30 and 70, the first share is 100*30/100 = 30, leaving 70 of 70,
                        ' and the second is 70*70/70 = 70. The shares then add up to 100 whenever
                        ' the rows sum to the reported total.
                        SumSaleAMT = SumSaleAMT - SaleAMT
                        RestAMT = RestAMT - ShareAMT
                    End If
                Next
            End With
        End If

        If rtnNum >= 1 Then
            ' Called only when a share was written; its result is not checked.
            UpdaetIsShare()
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns the sales total for the bill-date and item filters from sp_shGetSumSaleAMT; Finally
    ''' closes the connection even if the call throws.
    ''' </summary>
    Private Function GetSumSaleAMT() As Integer
        Dim cmd As SqlCommand
        Dim rtnNum As Integer = 0
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)

        cmd = New SqlCommand("sp_shGetSumSaleAMT", cn)
        cmd.CommandType = CommandType.StoredProcedure
        cn.Open()


        With cmd.Parameters
            .Add("@BegDate", SqlDbType.SmallDateTime, 4).Value = mStrBegBillDate
            .Add("@EndDate", SqlDbType.SmallDateTime, 4).Value = mStrEndBillDate
            .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
            .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
            ' The item name is wrapped in % signs in the same way CreateDataSet wraps ExpenseName.
            .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & mStrItemName & "%"
        End With

        Try
            rtnNum = cmd.ExecuteScalar
        Finally
            cn.Close()
        End Try

        Return rtnNum

    End Function


    ''' <summary>
    ''' Passes the same five filter values as GetSumSaleAMT and returns the default view of the
    ''' first result table, which ShareExpense walks row by row.
    ''' </summary>
    Private Function GetItemData() As DataView
        Dim cmd As SqlCommand
        Dim ds As New DataSet
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)

        cmd = New SqlCommand("sp_shGetItemData", cn)
        cmd.CommandType = CommandType.StoredProcedure
        cn.Open()

        With cmd.Parameters
            .Add("@BegDate", SqlDbType.SmallDateTime, 4).Value = mStrBegBillDate
            .Add("@EndDate", SqlDbType.SmallDateTime, 4).Value = mStrEndBillDate
            .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
            .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
            .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & mStrItemName & "%"
        End With

        Dim da As New SqlDataAdapter(cmd)
        Try
            da.Fill(ds)
        Finally
            cn.Close()
        End Try

        Return ds.Tables(0).DefaultView
    End Function

    ''' <summary>
    ''' Writes one share to the row identified by BillNo and SEQ; returns True when the procedure
    ''' reports at least one affected row.
    ''' </summary>
    Private Function UpdateExpense(ByVal BillNo As String, ByVal SEQ As Integer, ByVal ExpenseAMT As Integer) As Boolean

        Dim cmd As SqlCommand
        Dim rtnNum As Integer = 0
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)

        cmd = New SqlCommand("sp_shUpdateExpense", cn)
        cmd.CommandType = CommandType.StoredProcedure

        With cmd.Parameters
            .Add("@ExpenseAMT", SqlDbType.Int, 4).Value = ExpenseAMT
            .Add("@ExpenseString", SqlDbType.Int, 4).Value = mStrShareType
            .Add("@BillNo", SqlDbType.VarChar, 12).Value = BillNo
            .Add("@SEQ", SqlDbType.Int, 4).Value = SEQ
        End With

        cn.Open()
        Try
            rtnNum = cmd.ExecuteNonQuery
        Finally
            cn.Close()
        End Try

        Return rtnNum >= 1
    End Function

    ''' <summary>
    ''' Calls sp_UpdaetIsShare for the expense set through CurrExNo; returns True when a row was
    ''' affected.
    ''' </summary>
    Private Function UpdaetIsShare() As Boolean

        Dim cmd As SqlCommand
        Dim rtnNum As Integer = 0
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)

        cmd = New SqlCommand("sp_UpdaetIsShare", cn)
        cmd.CommandType = CommandType.StoredProcedure

        With cmd.Parameters
            .Add("@ExNo", SqlDbType.Int, 4).Value = mStrExNo
        End With

        cn.Open()
        Try
            rtnNum = cmd.ExecuteNonQuery
        Finally
            cn.Close()
        End Try

        Return rtnNum >= 1
    End Function


#Region " Update DB "
    ''' <summary>
    ''' Add, delete and modify all run the same adapter Update, which picks the insert, delete or
    ''' update command from each row's state.
    ''' </summary>
    Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean

        Dim blnDone As Boolean

        Try
            blnDone = UpdateDataSet(inDS)

        Catch ex As Exception
            SetErrorMsg(ex.Message)
            blnDone = False

        End Try

        Return blnDone
    End Function

    Protected Overrides Function RunDeleteData(ByRef inDS As System.Data.DataSet) As Boolean

        Dim blnDone As Boolean

        Try
            blnDone = UpdateDataSet(inDS)

        Catch ex As Exception

            SetErrorMsg(ex.Message)
            blnDone = False

        End Try

        Return blnDone

    End Function

    Protected Overrides Function RunModifyData(ByRef inDS As System.Data.DataSet) As Boolean

        Dim blnDone As Boolean

        Try
            blnDone = UpdateDataSet(inDS)

        Catch ex As Exception

            SetErrorMsg(ex.Message)
            blnDone = False

        End Try

        Return blnDone

    End Function

    Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean

        Dim blnDone As Boolean

        ' A missing dataset returns False without touching the database.
        If inDS Is Nothing Then Exit Function

        Dim strTableName As String

        strTableName = MasterTableName

        blnDone = False
        Try
            ' A fresh instance has no select command, so the first call builds the commands
            ' through CreateDataSet and discards its dataset; that query runs with the stored
            ' filter values.
            If sdaQBF140.SelectCommand Is Nothing Then
                CreateDataSet()
            End If
            sdaQBF140.Update(inDS, strTableName)
            blnDone = True
        Catch oSqlException As SqlException
            SetErrorMsg(oSqlException.Message, oSqlException.Number)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
        End Try

        Return blnDone

    End Function


#End Region

    ''' <summary>
    ''' Delegates to Utility.RunCheckDuplicate with this table's name.
    ''' </summary>
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim obj As New Utility
        Return obj.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
