' Loads and saves bid records: a master table QBF340 of bids, joined to site and item names, and a
' detail table QBF350 of per-customer bid lines, joined to customer names. Callers set the
' write-only filter properties, then call CreateDataSet, which fills both tables with one shared
' WHERE clause, relates them by BidNo and builds insert, update and delete commands on the two
' adapters. UpdateDataSet, reached through the RunAddData, RunDeleteData and RunModifyData
' overrides, pushes changes through those adapters and rebuilds them first if CreateDataSet has
' not yet run. AddBidNo proposes the next bid number, and ShiftBillNo assigns a new bill number to
' one bid line through a stored procedure.
Imports System.Data.SqlClient
Imports System.Text
Public Class QBF340
    Inherits DALBase
    Private Const MasterTableName As String = "QBF340"
    Private Const DetailTableName As String = "QBF350"
    ''' <summary>
    ''' CreateDataSet replaces both adapters, and SetSqlCommand hangs the write commands on these
    ''' fields, so UpdateDataSet depends on them staying set between calls.
    ''' </summary>
    Private sdaQBF340 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private sdaQBF350 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
#Region "QBF340 'Public Property"
    ''' <summary>
    ''' Filter values for the select built by SetSQL. Empty strings switch off the site and item
    ''' filters, and the defaults of an empty begin ID and a Chr(255) end ID leave the bid number
    ''' range open.
    ''' </summary>
    Private mStrBegID As String = ""
    Private mStrEndID As String = Chr(255)
    Private mStrSiteName As String = ""
    Private mStrBegItemNo As String = ""
    Private mStrEndItemNo As String = ""
    Private iBidQTY As Integer = 0
    Private bNonEnd As Boolean = False
    Public WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property
    Public WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Chr(255) is appended after the value, so bid numbers that begin with the given value
            ' and run longer can still satisfy BidNo <= @EndID.
            mStrEndID = Value & Chr(255)
        End Set
    End Property
    Public WriteOnly Property SiteName() As Object
        Set(ByVal Value As Object)
            ' The value is stored as text by CStr; an empty result makes the site test in SetSQL
            ' true for every row.
            mStrSiteName = CStr(Value)
        End Set
    End Property
    Public WriteOnly Property BegItemNo() As String
        Set(ByVal Value As String)
            mStrBegItemNo = Value
        End Set
    End Property
    Public WriteOnly Property EndItemNo() As String
        Set(ByVal Value As String)
            mStrEndItemNo = Value
        End Set
    End Property
    Public WriteOnly Property BidQTY() As Integer
        Set(ByVal Value As Integer)
            iBidQTY = Value
        End Set
    End Property
    Public WriteOnly Property NonEnd() As Boolean
        Set(ByVal Value As Boolean)
            bNonEnd = Value
        End Set
    End Property
#End Region
    Public Overrides Function CreateDataSet() As DataSet
        Dim dsData As DataSet = New DataSet
        Dim sbSQL As StringBuilder = New StringBuilder
        Dim strParent As String
        Dim drv As DataRelation
        Dim dtMaster, dtDetail As DataTable
        ' The same WHERE text is appended to both selects, so the detail query returns only lines
        ' whose bid passes the master filter.
        Dim strAddSQL As String = SetSQL()
        With sbSQL
            .Remove(0, sbSQL.Length)
            ' CONVERT style 111 renders the dates as yyyy/mm/dd text, so StartDate and EndDate
            ' arrive in the DataSet as strings.
            .Append("SELECT QBF340.SiteNo, QBF130.SiteName, BidNo, QBF340.ItemNo, QBF220.ItemName,QBF220.Unit, Days, CONVERT (varchar,QBF340.StartDate,111) AS StartDate ,CONVERT (varchar,QBF340.EndDate,111) AS EndDate , StartPrice, BidQTY, QBF340.Notes , SumEndAMT, SumEndQTY ")
            .Append("FROM QBF340 INNER JOIN QBF130 ON QBF340.SiteNo =QBF130.SiteNo ")
            .Append("INNER JOIN QBF220 ON QBF340.ItemNo = QBF220.ItemNo ")
            .Append(strAddSQL)
            sdaQBF340 = New SqlClient.SqlDataAdapter(.ToString, ConnectionString)
            AddSelectCommand_parm(sdaQBF340.SelectCommand)
            sdaQBF340.Fill(dsData, MasterTableName)
            .Remove(0, sbSQL.Length)
            .Append("SELECT QBF350.BidNo, SEQ, QBF350.CustomerID,QBF110.CustomerName, QTY, EndPrice, EndAMT, BillNo, QBF350.Notes ")
            ' Joining QBF340 and QBF130 lets the shared WHERE clause test master columns such as
            ' SiteName, ItemNo and BidQTY against each detail line.
            .Append("FROM QBF350 INNER JOIN QBF340 ON QBF350.BidNo = QBF340.BidNo ")
            .Append("INNER JOIN QBF130 ON QBF340.SiteNo = QBF130.SiteNo ")
            .Append("INNER JOIN QBF110 ON QBF350.CustomerID = QBF110.CustomerID ")
            .Append(strAddSQL)
            sdaQBF350 = New SqlClient.SqlDataAdapter(.ToString, ConnectionString)
            AddSelectCommand_parm(sdaQBF350.SelectCommand)
            sdaQBF350.Fill(dsData, DetailTableName)
            dtMaster = dsData.Tables(MasterTableName)
            dtDetail = dsData.Tables(DetailTableName)
            strParent = "BidNo"
            ' Relates master to detail on BidNo under the name BidOrder, so the detail rows of a
            ' loaded bid can be reached from its master row.
            drv = CreateDataRelation(dtMaster, dtDetail, strParent, "BidOrder")
            dsData.Relations.Add(drv)
            sdaQBF350.Fill(dsData, "QBF340.BidOrder")
            ' The commands are built after the fills because each fill above used a newly created
            ' adapter; without this call those adapters would have no insert, update or delete
            ' command.
            Call SetSqlCommand()
        End With
        Return dsData
    End Function

    ''' <summary>
    ''' The connection is opened only while the commands are built; each command keeps the closed
    ''' connection, which the adapter opens itself during Update.
    ''' </summary>
    Protected Overrides Sub SetSqlCommand()
        Dim cmd As SqlClient.SqlCommand
        Dim cnt As SqlConnection = New SqlClient.SqlConnection(ConnectionString)
        cmd = New SqlClient.SqlCommand
        Dim strSQL As StringBuilder = New StringBuilder
        cnt.Open()
        With strSQL
            .Remove(0, strSQL.Length)
            .Append("INSERT INTO QBF340(SiteNo, BidNo, ItemNo, Days, StartDate, EndDate, StartPrice, BidQTY, Notes , SumEndQTY , SumEndAMT ) ")
            .Append("VALUES (@SiteNo, @BidNo, @ItemNo, @Days, @StartDate, @EndDate, @StartPrice, @BidQTY, @Notes ,  @SumEndQTY , @SumEndAMT ) ")
            cmd = New SqlClient.SqlCommand(.ToString, cnt)
            Call AddMasterParameters(cmd)
            sdaQBF340.InsertCommand = cmd
            .Remove(0, strSQL.Length)
            .Append("DELETE FROM QBF340 WHERE BidNo = @BidNo")
            cmd = New SqlClient.SqlCommand(.ToString, cnt)
            cmd.Parameters.Add("@BidNo", SqlDbType.VarChar, 12, "BidNo")
            cmd.Parameters("@BidNo").SourceVersion = DataRowVersion.Original
            sdaQBF340.DeleteCommand = cmd
            .Remove(0, strSQL.Length)
            .Append("UPDATE QBF340 SET SiteNo = @SiteNo, BidNo = @BidNo, ItemNo = @ItemNo, ")
            .Append("Days = @Days, StartDate = @StartDate, EndDate = @EndDate, StartPrice = @StartPrice, ")
            .Append("BidQTY = @BidQTY, Notes = @Notes, ")
            .Append("SumEndQTY=@SumEndQTY , SumEndAMT =@SumEndAMT ")
            .Append("WHERE(BidNo = @oldBidNo) ")
            cmd = New SqlClient.SqlCommand(.ToString, cnt)
            Call AddMasterParameters(cmd)
            ' @oldBidNo reads the Original row version, so the WHERE finds the row under the key
            ' it had before the edit while @BidNo writes the new key.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@oldBidNo", SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BidNo", DataRowVersion.Original, Nothing))
            sdaQBF340.UpdateCommand = cmd
            '----------------------------------------------------------
            .Remove(0, strSQL.Length)
            .Append("INSERT INTO QBF350(BidNo, SEQ, CustomerID, QTY, EndPrice, EndAMT, BillNo, Notes ) ")
            .Append("VALUES (@BidNo, @SEQ, @CustomerID, @QTY, @EndPrice, @EndAMT, @BillNo, @Notes ) ")
            cmd = New SqlClient.SqlCommand(.ToString, cnt)
            Call AddDetailParameters(cmd)
            sdaQBF350.InsertCommand = cmd
            .Remove(0, strSQL.Length)
            ' Detail lines are identified by BidNo and SEQ together.
            .Append("DELETE FROM QBF350 WHERE BidNo = @BidNo And SEQ = @SEQ")
            cmd = New SqlClient.SqlCommand(.ToString, cnt)
            cmd.Parameters.Add("@BidNo", SqlDbType.VarChar, 12, "BidNo")
            cmd.Parameters.Add("@SEQ", SqlDbType.Int, 4, "SEQ")
            sdaQBF350.DeleteCommand = cmd
            .Remove(0, strSQL.Length)
            .Append("UPDATE QBF350 SET BidNo = @BidNo, SEQ = @SEQ, CustomerID = @CustomerID, QTY = @QTY, EndPrice = @EndPrice, EndAMT = @EndAMT, BillNo = @BillNo, Notes = @Notes ")
            .Append("WHERE (BidNo = @oldBidNo) AND  (SEQ = @oldSEQ) ")
            cmd = New SqlClient.SqlCommand(.ToString, cnt)
            Call AddDetailParameters(cmd)
            ' @oldBidNo and @oldSEQ are bound to the same columns as @BidNo and @SEQ and use the
            ' default row version.
            cmd.Parameters.Add("@oldBidNo", SqlDbType.VarChar, 12, "BidNo")
            cmd.Parameters.Add("@oldSEQ", SqlDbType.Int, 4, "SEQ")
            sdaQBF350.UpdateCommand = cmd
        End With
        cnt.Close()
    End Sub
    ''' <summary>
    ''' Names must match the placeholders of the QBF340 insert and update texts; each parameter is
    ''' bound to the DataSet column of the same name, so the adapter fills it from the row being
    ''' saved.
    ''' </summary>
    Protected Overrides Sub AddMasterParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
        '----------------------------QBF340--------------------------------------------
        cmd.Parameters.Add(New SqlParameter("@SiteNo", SqlDbType.VarChar, 1, "SiteNo"))
        cmd.Parameters.Add(New SqlParameter("@BidNo", SqlDbType.VarChar, 12, "BidNo"))
        cmd.Parameters.Add(New SqlParameter("@ItemNo", SqlDbType.VarChar, 20, "ItemNo"))
        cmd.Parameters.Add(New SqlParameter("@Days", SqlDbType.Int, 4, "Days"))
        cmd.Parameters.Add(New SqlParameter("@StartDate", SqlDbType.DateTime, 8, "StartDate"))
        cmd.Parameters.Add(New SqlParameter("@EndDate", SqlDbType.DateTime, 8, "EndDate"))
        cmd.Parameters.Add(New SqlParameter("@StartPrice", SqlDbType.Int, 4, "StartPrice"))
        cmd.Parameters.Add(New SqlParameter("@BidQTY", SqlDbType.Int, 4, "BidQTY"))
        cmd.Parameters.Add(New SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
        cmd.Parameters.Add(New SqlParameter("@SumEndQTY", SqlDbType.Int, 4, "SumEndQTY"))
        cmd.Parameters.Add(New SqlParameter("@SumEndAMT", SqlDbType.Int, 4, "SumEndAMT"))
    End Sub
    ''' <summary>
    ''' Names must match the placeholders of the QBF350 insert and update texts, with each value
    ''' taken from the same-named column of the row being saved.
    ''' </summary>
    Protected Overrides Sub AddDetailParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
        '------------------------------QBF350------------------------------------------
        cmd.Parameters.Add(New SqlParameter("@BidNo", SqlDbType.VarChar, 12, "BidNo"))
        cmd.Parameters.Add(New SqlParameter("@SEQ", SqlDbType.Int, 4, "SEQ"))
        cmd.Parameters.Add(New SqlParameter("@CustomerID", SqlDbType.VarChar, 16, "CustomerID"))
        cmd.Parameters.Add(New SqlParameter("@QTY", SqlDbType.Int, 4, "QTY"))
        cmd.Parameters.Add(New SqlParameter("@EndPrice", SqlDbType.Int, 4, "EndPrice"))
        cmd.Parameters.Add(New SqlParameter("@EndAMT", SqlDbType.Int, 4, "EndAMT"))
        cmd.Parameters.Add(New SqlParameter("@BillNo", SqlDbType.VarChar, 12, "BillNo"))
        cmd.Parameters.Add(New SqlParameter("@Notes", SqlDbType.VarChar, 100, "Notes"))
    End Sub
    Private Function SetSQL() As String
        Dim strAddSQL As StringBuilder = New StringBuilder
        With strAddSQL
            .Append("WHERE QBF340.BidNo >=@BegID And QBF340.BidNo <=@EndID ")
            .Append("And (SiteName = @SiteName OR @SiteName ='') ")
            .Append("And (QBF340.ItemNo >=@BegItemNo OR @BegItemNo='') ")
            .Append("And (QBF340.ItemNo<=@EndItemNo OR @EndItemNo ='') ")
            .Append("And BidQTY>=@BidQTY ")         '(if equ 0 then look for all.)
        End With
        Return strAddSQL.ToString
    End Function

    ''' <summary>
    ''' Called once per adapter because a SqlParameter belongs to a single command. The field values
    ''' are read at call time, so the properties must be set before CreateDataSet, and string values
    ''' longer than the given sizes are cut to those sizes.
    ''' </summary>
    Private Sub AddSelectCommand_parm(ByVal cmd As SqlClient.SqlCommand)
        With cmd.Parameters
            .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
            .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
            .Add("@SiteName", SqlDbType.VarChar, 10).Value = mStrSiteName
            .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
            .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
            .Add("@BidQTY", SqlDbType.Int, 4).Value = iBidQTY
        End With
    End Sub
    ''' <summary>
    ''' Reads the highest bid number, limited to those starting with the trimmed criterion when one
    ''' is given, and passes it to Utility.AutoIncreseNo.
    ''' </summary>
    Public Function AddBidNo(ByVal strCriterial As String) As String
        Dim Utility As Utility = New Utility
        Dim cnt As SqlConnection = New SqlConnection(ConnectionString)
        Dim cmd As SqlClient.SqlCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim dtr As SqlClient.SqlDataReader
        Dim strID As String = ""
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("SELECT MAX(BidNo) AS MaxID  From QBF340  ")
        strCriterial = strCriterial.Trim
        If Not strCriterial = "" Then
            ' Only the criterion length is put into the SQL text, as an integer; the criterion
            ' itself goes in as a parameter, so criterion 'A1' yields WHERE
            ' LEFT(BidNo,2)=@Criterial.
            strSQL.Append("WHERE LEFT(BidNo," & strCriterial.Length.ToString & ")=@Criterial")
        End If
        Try
            cnt.Open()
            cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
            If Not strCriterial = "" Then
                cmd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
            End If
            dtr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dtr.Read Then
                ' MAX returns one row holding NULL when no bid matches, so the DBNull test, not
                ' Read, detects the empty case and leaves strID empty.
                If Not (TypeOf dtr.Item("MaxID") Is System.DBNull) Then
                    strID = CStr(dtr.Item("MaxID")).Trim
                    strID = Utility.AutoIncreseNo(strID)
                End If
            End If
            dtr.Close()
            cnt.Close()
        Catch exSLQ As SqlException
            SetErrorMsg(exSLQ.Message, exSLQ.Number)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
        Finally
            If Not dtr Is Nothing Then dtr.Close()
            cnt.Close()
        End Try
        ' With no existing match, the result is "0001" when there is no criterion, otherwise the
        ' criterion passed through Utility.FullString with a length of 10.
        If strID = "" Then
            If strCriterial = "" Then
                strID = "0001"
            Else
                strID = strCriterial
                strID = Utility.FullString(strID, 10)
            End If
        End If
        Return strID
    End Function
    Public Function ShiftBillNo(ByVal xBidNo As String, ByVal xSEQ As Integer) As String
        '執行山票作業
        Dim cnt As SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim strBillNoDate, strBillNo As String
        Dim bResult As Boolean = False

        ' The bill number is taken before the connection opens, using today's date as short date
        ' text, and the same text is sent as @BillDate.
        Dim dalQBF240 As QBF240 = New QBF240                  '進銷票 
        strBillNoDate = Today.ToShortDateString
        strBillNo = dalQBF240.AddBillNo(strBillNoDate)

        cnt = New SqlClient.SqlConnection(ConnectionString)
        cmd = New SqlClient.SqlCommand("sp_ShiftBillNo", cnt)
        cmd.CommandType = CommandType.StoredProcedure
        ' There is no Catch here, so a database error reaches the caller after Finally closes the
        ' connection.
        Try
            cnt.Open()

            With cmd.Parameters
                .Add("@BidNo", SqlDbType.VarChar, 12).Value = xBidNo
                .Add("@SEQ", SqlDbType.Int, 4).Value = xSEQ
                .Add("@BillNo", SqlDbType.VarChar, 12).Value = strBillNo
                .Add("@BillDate", SqlDbType.DateTime, 12).Value = strBillNoDate
            End With
            ' ExecuteNonQuery counts rows affected across the procedure's statements; fewer than
            ' three is reported as failure.
            bResult = (cmd.ExecuteNonQuery >= 3)

        Finally
            cnt.Close()
        End Try
        ' Returned as text, so callers receive "True" or "False".
        Return CStr(bResult)
    End Function
    Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            ' Add, delete and modify all go through UpdateDataSet, since each adapter chooses
            ' insert, delete or update per row from its RowState.
            Return UpdateDataSet(inDS)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
            Return False
        End Try
    End Function
    Protected Overrides Function RunDeleteData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            Return UpdateDataSet(inDS)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
            Return False
        End Try
    End Function
    Protected Overrides Function RunModifyData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            Return UpdateDataSet(inDS)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
            Return False
        End Try
    End Function
    Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean
        If inDS Is Nothing Then Return False
        Dim bResult As Boolean = False
        Try
            ' CreateDataSet is run only for its side effect of building adapters and commands; it
            ' reruns both selects with the current filter values, and its DataSet is discarded.
            If sdaQBF340.UpdateCommand Is Nothing Then CreateDataSet()
            ' Details are sent before the master, so deleted detail lines reach the database
            ' before the bid they belong to is deleted.
            If Not inDS.Tables(DetailTableName).GetChanges Is Nothing Then
                sdaQBF350.Update(inDS, DetailTableName)
            End If
            If Not inDS.Tables(MasterTableName).GetChanges Is Nothing Then
                sdaQBF340.Update(inDS, MasterTableName)
            End If
            ' True only when no exception occurred; tables without changes are skipped, so a
            ' DataSet with no changes also returns True.
            bResult = True
        Catch exSLQ As SqlException
            SetErrorMsg(exSLQ.Message, exSLQ.Number)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
        End Try
        Return bResult
    End Function
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim Utility As New Utility
        ' Delegates to Utility with the master table name; what counts as a duplicate is decided
        ' there.
        Return Utility.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
