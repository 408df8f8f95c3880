' Loads and saves purchase headers (QBF260) together with their item lines (QBF270). The
' write-only properties fill filter fields. SetSQL and AddSelectCommand_parm turn these fields
' into one WHERE clause and one parameter set, which both SELECTs in CreateDataSet share, so lines
' are read only for the selected headers. CreateDataSet must run first: it creates the two
' adapters and then calls SetSqlCommand to attach their insert, update and delete commands, which
' the save methods then use. AddPurchaseNo proposes the next purchase number for a prefix, while
' CheckPurchaseNo and CheckDuplicate run lookups for a given number.
Option Strict Off
Option Explicit On 
Imports QBOSSIDAL

Public Class QBF260
    Inherits DALBase

    ''' <summary>
    ''' These are the table names under which the adapters fill the DataSet. The save methods look
    ''' tables up by the same names, so callers must pass back a DataSet shaped like the one
    ''' CreateDataSet returns.
    ''' </summary>
    Const MasterTableName As String = "QBF260"
    Const DetailTableName As String = "QBF270"

    ' data adaptor
    Private sdaQBF260 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private sdaQBF270 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter

    ' selection parameters
    Private mStrBegID As String = ""
    Private mStrEndID As String = Chr(255)
    Private mStrBegDate As String = "1911/1/1"
    Private mstrEndDate As String = "9999/12/31"
    Private mStrSupplierName As String = ""
    ''' <summary>
    ''' When True, SetSQL adds a condition that keeps only headers whose APAMT is above zero.
    ''' </summary>
    Private bShowStillAP As Boolean = False


    Public WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property

    ''' <summary>
    ''' Appending Chr(255) lets an ID that starts with the given value, such as P0015 for P001,
    ''' compare at or below the upper bound that SetSQL uses.
    ''' </summary>
    Public WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' for LIKE comparation
            mStrEndID = Value & Chr(255)
        End Set
    End Property

    Public WriteOnly Property BegDate() As String
        Set(ByVal Value As String)
            ' Any value IsDate rejects, including an empty string, falls back to 1911/1/1. The
            ' value is then reformatted with the Short Date style and sent as the @BegDate
            ' DateTime parameter.
            mStrBegDate = IIf(IsDate(Value), Value, "1911/1/1").ToString
            mStrBegDate = Format(mStrBegDate, "Short Date")
        End Set
    End Property


    Public WriteOnly Property EndDate() As String
        Set(ByVal Value As String)
            ' This uses the same fallback as BegDate, with 9999/12/31, so an invalid end date
            ' leaves the upper date bound open.
            mstrEndDate = IIf(IsDate(Value), Value, "9999/12/31").ToString
            mstrEndDate = Format(mstrEndDate, "Short Date")
        End Set
    End Property

    Public WriteOnly Property SupplierName() As String
        Set(ByVal Value As String)
            ' The name is matched as a substring because AddSelectCommand_parm wraps it as
            ' %value%, so "ABC" finds any supplier name that contains ABC.
            mStrSupplierName = Value
        End Set
    End Property

    Public WriteOnly Property ShowStillAP() As Boolean
        Set(ByVal Value As Boolean)
            bShowStillAP = Value
        End Set
    End Property

    ' create the dataset
    Public Overrides Function CreateDataSet() As DataSet
        Dim MyDataSet As New DataSet
        Dim dtmaster, dtsub As DataTable
        Dim ParentCol As String
        Dim dsrelation As DataRelation
        Dim sbSql As New System.Text.StringBuilder
        ' The same WHERE text is appended to both SELECTs, and each command gets its own copy of
        ' the filter parameters, so lines are read only for headers that pass the filter.
        Dim strTemp As String = SetSQL()

        ' master data
        With sbSql
            .Remove(0, sbSql.Length)
            ' CONVERT style 111 returns PurchaseDate as yyyy/mm/dd text. The LEFT JOIN keeps
            ' headers whose supplier is missing from QBF120.
            .Append("SELECT PurchaseNo,CONVERT (varchar,QBF260.PurchaseDate,111) AS " & _
                " PurchaseDate, QBF260.SupplierID, QBF120.SupplierName, PurchaseAMT, Fees, PaymentAMT, APAMT, QBF260.Notes ")
            .Append("FROM QBF260 LEFT JOIN QBF120 ON QBF260.SupplierID = QBF120.SupplierID ")
            .Append(strTemp)
        End With
        ' A new adapter replaces the field, which drops any write commands it held. SetSqlCommand
        ' at the end of this method attaches them again.
        sdaQBF260 = New SqlClient.SqlDataAdapter(sbSql.ToString, ConnectionString)
        AddSelectCommand_parm(sdaQBF260.SelectCommand)
        sdaQBF260.Fill(MyDataSet, MasterTableName)

        With sbSql
            .Remove(0, sbSql.Length)
            .Append("SELECT QBF270.PurchaseNo, SEQ, QBF270.ItemNo,QBF220.ItemName, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, QBF270.Notes ")
            ' The detail query joins QBF260 and QBF120 so that the shared WHERE clause, which
            ' names their columns, can be applied. The INNER JOIN to QBF220 leaves out lines whose
            ' ItemNo has no item record.
            .Append("FROM QBF270 INNER JOIN QBF220 ON QBF270.ItemNo = QBF220.ItemNo ")
            .Append("INNER JOIN QBF260 ON QBF270.PurchaseNo = QBF260.PurchaseNo ")
            .Append("LEFT JOIN QBF120 ON QBF260.SupplierID = QBF120.SupplierID ")
            .Append(strTemp)
        End With
        sdaQBF270 = New SqlClient.SqlDataAdapter(sbSql.ToString, ConnectionString)
        AddSelectCommand_parm(sdaQBF270.SelectCommand)
        sdaQBF270.Fill(MyDataSet, DetailTableName)

        dtmaster = MyDataSet.Tables(MasterTableName)
        dtsub = MyDataSet.Tables(DetailTableName)
        ParentCol = "PurchaseNo"

        ' Links each header to its lines through PurchaseNo, under the relation name
        ' PurchaseOrder.
        dsrelation = CreateDataRelation(dtmaster, dtsub, ParentCol, "PurchaseOrder")

        MyDataSet.Relations.Add(dsrelation)
        sdaQBF270.Fill(MyDataSet, "QBF260.PurchaseOrder")
        ' This call must come after the adapter creation above, because the insert, update and
        ' delete commands are set on the adapter instances made here.
        SetSqlCommand()
        Return MyDataSet
    End Function

    ' set update sqlcommand
    Protected Overrides Sub SetSqlCommand()
        ' All six commands share this connection. It is open here only while they are built, and a
        ' DataAdapter opens a closed connection by itself during Update.
        Dim myConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim cmd As New SqlClient.SqlCommand
        Dim sbSql As New System.Text.StringBuilder
        myConnection.Open()
        ' Add Master Command
        With sbSql
            .Remove(0, sbSql.Length)
            .Append("INSERT INTO QBF260(PurchaseNo, PurchaseDate, SupplierID, PurchaseAMT, Fees, PaymentAMT, APAMT, Notes) ")
            .Append("VALUES (@PurchaseNo, @PurchaseDate, @SupplierID, @PurchaseAMT, @Fees, @PaymentAMT, @APAMT, @Notes) ")
        End With

        cmd = New SqlClient.SqlCommand(sbSql.ToString, myConnection)
        AddMasterParameters(cmd)
        sdaQBF260.InsertCommand = cmd

        ' Delete Master Command
        With sbSql
            .Remove(0, sbSql.Length)
            .Append("DELETE FROM QBF260 WHERE (PurchaseNo = @PurchaseNo) ")
        End With
        cmd = New SqlClient.SqlCommand(sbSql.ToString, myConnection)
        ' Deleting a header needs only its key, so only @PurchaseNo is bound.
        cmd.Parameters.Add("@PurchaseNo", SqlDbType.VarChar, 12, "PurchaseNo")


        sdaQBF260.DeleteCommand = cmd

        ' Update Master Command
        With sbSql
            .Remove(0, sbSql.Length)
            .Append("UPDATE QBF260 SET PurchaseNo = @PurchaseNo, PurchaseDate = @PurchaseDate, ")
            .Append("SupplierID = @SupplierID, PurchaseAMT = @PurchaseAMT, Fees = @Fees, PaymentAMT = @PaymentAMT,")
            .Append("APAMT = @APAMT, Notes = @Notes ")
            .Append("WHERE(PurchaseNo = @oldPurchaseNo) ")
        End With
        cmd = New SqlClient.SqlCommand(sbSql.ToString, myConnection)
        AddMasterParameters(cmd)
        ' @oldPurchaseNo reads the row's Original version, so a header whose PurchaseNo was edited
        ' is still found under its stored number.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@oldPurchaseNo", SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PurchaseNo", DataRowVersion.Original, Nothing))
        cmd.Parameters("@oldPurchaseNo").SourceVersion = DataRowVersion.Original
        sdaQBF260.UpdateCommand = cmd

        ' Add Detail Command
        With sbSql
            .Remove(0, sbSql.Length)
            .Append("INSERT INTO QBF270(PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) ")
            .Append("VALUES (@PurchaseNo, @SEQ, @ItemNo, @Price, @QTY, @AMT, @CostAMT, @LotNo, @SaleQTY, @Notes) ")
        End With
        cmd = New SqlClient.SqlCommand(sbSql.ToString, myConnection)
        AddDetailParameters(cmd)
        sdaQBF270.InsertCommand = cmd

        ' Delete Detail Command
        With sbSql
            .Remove(0, sbSql.Length)
            ' Line rows are keyed by PurchaseNo together with SEQ.
            .Append("DELETE FROM QBF270 WHERE PurchaseNo = @PurchaseNo And SEQ = @SEQ")
        End With
        cmd = New SqlClient.SqlCommand(sbSql.ToString, myConnection)
        cmd.Parameters.Add("@PurchaseNo", SqlDbType.VarChar, 12, "PurchaseNo")
        cmd.Parameters.Add("@SEQ", SqlDbType.Int, 4, "SEQ")

        sdaQBF270.DeleteCommand = cmd

        ' Update Detail Command
        With sbSql
            .Remove(0, sbSql.Length)
            .Append("UPDATE QBF270 SET PurchaseNo = @PurchaseNo, SEQ = @SEQ, ItemNo = @ItemNo, " & _
                "Price = @Price, QTY = @QTY, AMT = @AMT, CostAMT = @CostAMT, LotNo = @LotNo, SaleQTY = @SaleQTY, Notes = @Notes ")
            .Append("WHERE (PurchaseNo = @oldPurchaseNo) AND  (SEQ = @oldSEQ) ")
        End With

        cmd = New SqlClient.SqlCommand(sbSql.ToString, myConnection)
        AddDetailParameters(cmd)
        ' These two key parameters are bound to the PurchaseNo and SEQ columns without a
        ' SourceVersion, so they take the row's current values.
        cmd.Parameters.Add("@oldPurchaseNo", SqlDbType.VarChar, 12, "PurchaseNo")
        cmd.Parameters.Add("@oldSEQ", SqlDbType.Int, 4, "SEQ")

        sdaQBF270.UpdateCommand = cmd

        myConnection.Close()
    End Sub

    Protected Overrides Sub AddMasterParameters(ByVal cmd As SqlClient.SqlCommand)
        ' Each parameter is bound to the DataRow column of the same name, so the DataSet must
        ' carry these columns. Amounts travel as Int, and Notes as VarChar(50).
        cmd.Parameters.Add(New SqlClient.SqlParameter("@PurchaseNo", SqlDbType.VarChar, 12, "PurchaseNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@PurchaseDate", SqlDbType.DateTime, 4, "PurchaseDate"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SupplierID", SqlDbType.VarChar, 10, "SupplierID"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@PurchaseAMT", SqlDbType.Int, 4, "PurchaseAMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Fees", SqlDbType.Int, 4, "Fees"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@PaymentAMT", SqlDbType.Int, 4, "PaymentAMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@APAMT", SqlDbType.Int, 4, "APAMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
    End Sub

    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlClient.SqlCommand)
        ' Lines follow the same pattern. The insert and update detail commands both use this set,
        ' with PurchaseNo and SEQ as the row key.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@PurchaseNo", SqlDbType.VarChar, 12, "PurchaseNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SEQ", SqlDbType.Int, 4, "SEQ"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ItemNo", SqlDbType.VarChar, 20, "ItemNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Price", SqlDbType.Int, 4, "Price"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@QTY", SqlDbType.Int, 4, "QTY"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@AMT", SqlDbType.Int, 4, "AMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@CostAMT", SqlDbType.Int, 4, "CostAMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@LotNo", SqlDbType.VarChar, 15, "LotNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SaleQTY", SqlDbType.Int, 4, "SaleQTY"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
    End Sub

    ' create search sql string
    Private Function SetSQL() As String
        Dim sbSql As New System.Text.StringBuilder
        With sbSql
            ' Both ID bounds are inclusive string comparisons on PurchaseNo.
            .Append("WHERE QBF260.PurchaseNo >=@BegID And QBF260.PurchaseNo <=@EndID ")
            .Append("And QBF260.PurchaseDate>=@BegDate And QBF260.PurchaseDate<=@EndDate ")
            ' When no supplier name is given, the pattern is '%%', so the OR branch matches every
            ' header, including those whose SupplierName is NULL from the LEFT JOIN.
            .Append("And (QBF120.SupplierName LIKE @SupplierName OR @SupplierName = '%%' ) ")
            If bShowStillAP Then
                .Append("And QBF260.APAMT>0 ")
            End If
        End With
        Return sbSql.ToString
    End Function

    ' add select parameters
    Private Sub AddSelectCommand_parm(ByVal cmd As SqlClient.SqlCommand)
        With cmd.Parameters
            ' The parameters are created fresh for each command because a SqlParameter can belong
            ' to only one collection at a time.
            .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
            .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
            .Add("@BegDate", SqlDbType.DateTime, 4).Value = mStrBegDate
            .Add("@EndDate", SqlDbType.DateTime, 4).Value = mstrEndDate
            ' For example, SupplierName "ABC" sends %ABC%, and an empty name sends %%, the value
            ' SetSQL tests for.
            .Add("@SupplierName", SqlDbType.VarChar, 100).Value = "%" & mStrSupplierName & "%"
        End With
    End Sub

    Public Function AddPurchaseNo(ByVal strCriterial As String) As String
        Dim sqlConnection As SqlClient.SqlConnection
        Dim sqlCommand As SqlClient.SqlCommand
        Dim sqlDataReader As SqlClient.SqlDataReader
        Dim sbSql As New System.Text.StringBuilder
        Dim nums As Integer
        Dim ReturnStr As String = ""
        Dim U As Utility = New Utility
        ' An empty criterion becomes today's date through AutoDateToString, and any date string is
        ' converted the same way. Other text is kept as the number prefix.
        If strCriterial = "" Then
            strCriterial = U.AutoDateToString(Today)
        ElseIf IsDate(strCriterial) Then
            strCriterial = U.AutoDateToString(CDate(strCriterial))
        End If
        ' This is the result when no stored number has this prefix; for example, prefix X gives
        ' X001. It is also returned if anything in the Try throws, since the Catch is empty.
        ReturnStr = strCriterial & "001"
        nums = Len(strCriterial)
        Try
            sqlConnection = New SqlClient.SqlConnection(ConnectionString)
            sqlConnection.Open()
            With sbSql
                .Remove(0, sbSql.Length)
                .Append("SELECT Max(PurchaseNo) As MaxID FROM QBF260 ")
                If strCriterial <> "" Then
                    ' The prefix length nums is written into the SQL text as a number, while the
                    ' prefix itself goes in as @Criterial, so LEFT compares exactly the first nums
                    ' characters.
                    .Append("WHERE LEFT(PurchaseNo," & nums.ToString & ") = @Criterial ")
                End If
            End With
            sqlCommand = New SqlClient.SqlCommand(sbSql.ToString, sqlConnection)
            If strCriterial <> "" Then
                sqlCommand.Parameters.Add("@Criterial", SqlDbType.VarChar, nums).Value = strCriterial
            End If
            ' CloseConnection means that closing the reader also closes the connection.
            sqlDataReader = sqlCommand.ExecuteReader(CommandBehavior.CloseConnection)
            If sqlDataReader.Read Then
                ' MAX returns NULL when no row matches, which leaves the default in place.
                ' Otherwise the highest stored number is passed to AutoIncreseNo.
                If Not TypeOf (sqlDataReader("MaxID")) Is DBNull Then
                    ReturnStr = sqlDataReader.GetString(0)
                    ReturnStr = U.AutoIncreseNo(ReturnStr)
                End If
            End If
            sqlDataReader.Close()
            sqlConnection.Close()
        Catch expSQL As Exception
        End Try
        Return ReturnStr
    End Function

    Public Function CheckPurchaseNo(ByVal CurrentNo As String) As Boolean
        Dim myConnection As New SqlClient.SqlConnection(ConnectionString)
        ' Runs the sp_CheckPurchaseNo stored procedure and returns True when the first value of
        ' its result converts to 0.
        Dim checkCommand As New SqlClient.SqlCommand("sp_CheckPurchaseNo", myConnection)
        Dim returnval As Boolean = False
        myConnection.Open()
        checkCommand.CommandType = CommandType.StoredProcedure
        checkCommand.Parameters.Add("@PurchaseNo", SqlDbType.VarChar, 12)
        checkCommand.Parameters("@PurchaseNo").Value = CurrentNo
        returnval = (CInt(checkCommand.ExecuteScalar) = 0)
        myConnection.Close()
        Return returnval
    End Function

    ''' <summary>
    ''' Adding delegates to UpdateDataSet. Any exception's message is recorded and the result is
    ''' False.
    ''' </summary>
    Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean
        Dim BResult As Boolean
        Try
            BResult = UpdateDataSet(inDS)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
            BResult = False
        End Try
        Return BResult
    End Function

    Protected Overrides Function RunDeleteData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            ' Lines are sent before the header, so deleted line rows leave the database ahead of
            ' their header row.
            If Not inDS.Tables(DetailTableName).GetChanges Is Nothing Then
                sdaQBF270.Update(inDS, DetailTableName)
            End If
            If Not inDS.Tables(MasterTableName).GetChanges Is Nothing Then
                sdaQBF260.Update(inDS, MasterTableName)
            End If
        Catch exp As Exception
            SetErrorMsg(exp.Message)
            Return False
        End Try
        Return True
    End Function


    Protected Overrides Function RunModifyData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            Dim dtChanges As DataTable
            ' The header's modified rows are sent (a new header is saved at once by UpdateMaster),
            ' then every change of the lines: added, modified and deleted. Update runs on the copies
            ' from GetChanges, so rows in inDS keep their states.
            dtChanges = inDS.Tables(MasterTableName).GetChanges(DataRowState.Modified)
            If Not dtChanges Is Nothing Then
                sdaQBF260.Update(dtChanges)
            End If

            dtChanges = inDS.Tables(DetailTableName).GetChanges()
            If Not dtChanges Is Nothing Then
                sdaQBF270.Update(dtChanges)
            End If

        Catch exp As Exception
            SetErrorMsg(exp.Message)
            Return False
        End Try
        Return True
    End Function

    Protected Overrides Function UpdateDataSet(ByRef inDS As DataSet) As Boolean
        ' A Nothing DataSet exits with the Boolean default, False.
        If inDS Is Nothing Then Exit Function
        Dim BResult As Boolean = False
        Try
            If sdaQBF260 Is Nothing Then CreateDataSet()
            ' Headers are written before lines, so a newly added header exists when its lines are
            ' inserted. Updating inDS directly accepts its changes, so its rows end in the
            ' Unchanged state.
            If Not inDS.Tables(MasterTableName).GetChanges() Is Nothing Then
                sdaQBF260.Update(inDS, MasterTableName)
            End If
            If Not inDS.Tables(DetailTableName).GetChanges() Is Nothing Then
                sdaQBF270.Update(inDS, DetailTableName)
            End If
            BResult = True
        Catch expSQL As SqlClient.SqlException
            ' A SqlException passes its server error number to SetErrorMsg, while other exceptions
            ' pass only their message.
            SetErrorMsg(expSQL.Message, expSQL.Number)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
        End Try
        Return BResult
    End Function


    ''' <summary>
    ''' Saves every change in the header table alone and returns True only when at least one row was
    ''' affected. An exception records its message and returns False.
    ''' </summary>
    Public Function UpdateMaster(ByRef inDS As DataSet) As Boolean
        Dim MyDataTable As DataTable
        Dim BResult As Integer
        Try
            MyDataTable = inDS.Tables(MasterTableName)
            If Not MyDataTable Is Nothing Then
                BResult = sdaQBF260.Update(MyDataTable)
            End If

            Return BResult > 0
        Catch exp As Exception
            SetErrorMsg(exp.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Delegates to Utility.RunCheckDuplicate, passing the QBF260 table name and the given value.
    ''' </summary>
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim U As New Utility
        Return U.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
