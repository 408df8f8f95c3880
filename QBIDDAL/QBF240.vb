' Loads and saves bills kept as a master row in QBF240 with line rows in QBF250, filtered by
' criteria set through the write-only properties before CreateDataSet runs. CreateDataSet takes
' one WHERE clause from SetSQL and binds the same filter values to both the master and the detail
' SELECT. It then fills both tables, links them by BillNo and calls SetSqlCommand to give both
' adapters their insert, update and delete commands. Those write commands exist only after that
' call, so CreateDataSet must run before UpdateDataSet or UpdateMaster saves changes through the
' two adapters. The other methods run their own queries or stored procedures on separate
' connections, for bill numbering, existence checks, lot lookups and shifting a bill back.
Imports System.Data.SqlClient
Imports System.Text

Public Class QBF240
	Inherits DALBase

#Region " Class Member Declarations "
	Private Const MasterTableName As String = "QBF240"
	Private Const DetailTableName As String = "QBF250"
	''' <summary>
	''' CreateDataSet replaces this adapter with one for the filtered master query, and
	''' SetSqlCommand then attaches the write commands that UpdateDataSet and UpdateMaster use.
	''' </summary>
	Private sdaQBF240 As New SqlClient.SqlDataAdapter
	Private sdaQBF250 As New SqlClient.SqlDataAdapter
	''' <summary>
	''' An empty start and a Chr(255) end leave the bill-number range open when BegID and EndID are
	''' never set.
	''' </summary>
	Private mStrBegID As String = ""
	Private mStrEndID As String = Chr(255)
	''' <summary>
	''' These default bounds leave the BillDate filter open until BegDate or EndDate is set.
	''' </summary>
	Private mStrBegDate As String = "1911/1/1"
	Private mstrEndDate As String = "9999/12/31"
	''' <summary>
	''' Empty text filters become '%%' in AddSelectCommand_parm, which SetSQL treats as no filter;
	''' an empty SiteNo or BillState likewise turns its filter off.
	''' </summary>
	Private mStrCustomerName As String = ""
	Private mStrSiteNo As String = ""
	Private mStrBillState As String = ""
	Private mStrRName As String = ""
	Private mStrRTel As String = ""
	Private bShowHasAR As Boolean = False
#End Region

	Public Sub New()
	End Sub

#Region " Property Procedures "
	''' <summary>
	''' This is the inclusive lower bound, compared as text against BillNo.
	''' </summary>
	Public WriteOnly Property BegID() As String
		Set(ByVal Value As String)
			mStrBegID = Value
		End Set
	End Property

	Public WriteOnly Property EndID() As String
		Set(ByVal Value As String)
			' Chr(255) is appended so that, where the collation sorts it after the characters that
			' follow, bill numbers starting with the given end ID (e.g. EndID "A05" keeping
			' "A051") still fall at or below the bound.
			mStrEndID = Value & Chr(255)
		End Set
	End Property

	Public WriteOnly Property BegDate() As String
		Set(ByVal Value As String)
			' Any value IsDate rejects, including an empty string, falls back to the open lower
			' bound 1911/1/1 before the Short Date formatting.
			mStrBegDate = IIf(IsDate(Value), Value, "1911/1/1").ToString
			mStrBegDate = Format(mStrBegDate, "Short Date")
		End Set
	End Property

	Public WriteOnly Property EndDate() As String
		Set(ByVal Value As String)
			' Any value IsDate rejects falls back to the open upper bound 9999/12/31.
			mstrEndDate = IIf(IsDate(Value), Value, "9999/12/31").ToString
			mstrEndDate = Format(mstrEndDate, "Short Date")
		End Set
	End Property

	Public WriteOnly Property CustomerName() As String
		Set(ByVal Value As String)
			mStrCustomerName = Value
		End Set
	End Property

	Public WriteOnly Property SiteNo() As String
		Set(ByVal Value As String)
			mStrSiteNo = Value
		End Set
	End Property

	Public WriteOnly Property BillState() As String
		Set(ByVal Value As String)
			' This is a single-character code, sent as a one-character parameter; an empty value
			' turns the state filter off.
			mStrBillState = Value
		End Set
	End Property

	Public WriteOnly Property rName() As String
		Set(ByVal Value As String)
			mStrRName = Value
		End Set
	End Property

	Public WriteOnly Property rTel() As String
		Set(ByVal Value As String)
			' The value is matched with LIKE against both rTel and rMobile, so a few digits find
			' bills whose phone or mobile contains them.
			mStrRTel = Value
		End Set
	End Property

	''' <summary>
	''' When True, SetSQL adds ARAMT &gt; 0, keeping only bills with a positive ARAMT.
	''' </summary>
	Public WriteOnly Property ShowHasAR() As Boolean
		Set(ByVal Value As Boolean)
			bShowHasAR = Value
		End Set
	End Property

#End Region

#Region " Method Implementation "
	''' <summary>
	''' Both SELECTs use the same filter text and values, so the detail rows come from bills
	''' matching the same conditions; the detail query joins QBF240 and QBF110 only so the filter's
	''' columns resolve.
	''' </summary>
	Public Overrides Function CreateDataSet() As DataSet
		Dim oDS As New DataSet
		Dim oDR As DataRelation

		Dim strMbrCol As String

		Dim strSQL As New StringBuilder
		Dim tmpSQL As String = SetSQL()

		With strSQL
			.Remove(0, strSQL.Length)
			.Append("SELECT BillNo, CONVERT (varchar,QBF240.BillDate,111) AS  BillDate, QBF240.CustomerID,QBF110.CustomerName, PayMode, PayData, BillState, ContactDate, ReceiveDate, SendDate, FinishDate, rName, rAddress, rTel, rMobile, rEmail, SumFreight, ForBuyer, SumSaleAMT, SumAMT, BillAppraise, ")
			.Append("Description, CustAppraise, CustComment, ARAMT, QBF240.Notes, IsFirstTran, QBF240.SiteNo,QBF130.SiteName,QBF240.FreightMode ")
			.Append("FROM QBF240 LEFT JOIN QBF110 ON QBF240.CustomerID = QBF110.CustomerID  ")
			.Append("INNER JOIN QBF130 ON QBF240.SiteNo = QBF130.SiteNo ")
			.Append(tmpSQL)

			' Each call replaces the adapter, dropping any earlier write commands until
			' SetSqlCommand runs again at the end of this method.
			sdaQBF240 = New SqlClient.SqlDataAdapter(.ToString(), ConnectionString)
		End With

		' The filter parameters are added to each command separately, because a SqlParameter can
		' belong to only one command's collection.
		AddSelectCommand_parm(sdaQBF240.SelectCommand)
		sdaQBF240.Fill(oDS, MasterTableName)

		With strSQL
			.Remove(0, strSQL.Length)
			.Append("SELECT QBF250.BillNo, SEQ, QBF250.ItemNo,QBF220.ItemName, Price, QTY, SaleAMT, Freight, ADExpense, OtherExpense, StockCost, CostAMT, ProfitAMT, LotNo, QBF250.Notes ")
			.Append("FROM QBF250 ")
			.Append("INNER JOIN QBF220 ON QBF250.ItemNo = QBF220.ItemNo ")
			.Append("INNER JOIN QBF240 ON QBF250.BillNo = QBF240.BillNo ")
			.Append("LEFT JOIN QBF110 ON QBF240.CustomerID = QBF110.CustomerID ")
			.Append(tmpSQL)
			sdaQBF250 = New SqlClient.SqlDataAdapter(.ToString(), ConnectionString)
		End With

		AddSelectCommand_parm(sdaQBF250.SelectCommand)
		sdaQBF250.Fill(oDS, DetailTableName)

		strMbrCol = "BillNo"

		' The relation BillOrder ties each QBF250 row to its QBF240 row by BillNo.
		oDR = CreateDataRelation(oDS.Tables(MasterTableName), oDS.Tables(DetailTableName), strMbrCol, "BillOrder")

		oDS.Relations.Add(oDR)

		' The same detail rows are filled a second time into a separate table named
		' QBF240.BillOrder.
		sdaQBF250.Fill(oDS, "QBF240.BillOrder")
		' The write commands are attached only now, to the adapters created in this call.
		SetSqlCommand()

		Return oDS
	End Function

	''' <summary>
	''' Builds the insert, delete and update commands for both adapters on one shared connection,
	''' opened here and closed at the end; DataAdapter.Update opens and closes a closed connection
	''' itself on each save.
	''' </summary>
	Protected Overrides Sub SetSqlCommand()
		Dim cn As New SqlConnection(ConnectionString)
		Dim cmd As New SqlCommand
		Dim strSQL As New StringBuilder
		cn.Open()

		With strSQL
			.Remove(0, .Length)
			.Append("INSERT INTO QBF240(BillNo, BillDate, CustomerID, PayMode, PayData, BillState, ContactDate, ReceiveDate, SendDate, FinishDate, rName, rAddress, rTel, rMobile, rEmail, SumFreight, ForBuyer, SumSaleAMT, SumAMT, BillAppraise, Description, CustAppraise, CustComment, ARAMT, Notes, IsFirstTran, SiteNo,FreightMode) ")
			.Append("VALUES (@BillNo, @BillDate, @CustomerID, @PayMode, @PayData, @BillState, @ContactDate, @ReceiveDate, @SendDate, @FinishDate, @rName, @rAddress, @rTel, @rMobile, @rEmail, @SumFreight, @ForBuyer, @SumSaleAMT, @SumAMT, @BillAppraise, @Description, @CustAppraise, @CustComment, @ARAMT, @Notes, @IsFirstTran, @SiteNo,@FreightMode) ")
			cmd = New SqlCommand(.ToString(), cn)
		End With

		AddMasterParameters(cmd)
		sdaQBF240.InsertCommand = cmd

		With strSQL
			.Remove(0, .Length)
			.Append("DELETE FROM QBF240 WHERE (BillNo = @BillNo) ")
			cmd = New SqlCommand(.ToString(), cn)
		End With

		With cmd
			' A master delete needs only the BillNo key.
			.Parameters.Add("@BillNo", SqlDbType.VarChar, 12, "BillNo")
		End With
		sdaQBF240.DeleteCommand = cmd

		With strSQL
			.Remove(0, .Length)
			.Append("UPDATE QBF240 SET BillNo = @BillNo, BillDate = @BillDate, CustomerID = @CustomerID, ")
			.Append("PayMode = @PayMode, PayData = @PayData, BillState = @BillState, ContactDate = @ContactDate, ")
			.Append("ReceiveDate = @ReceiveDate, SendDate = @SendDate, FinishDate = @FinishDate, rName = @rName, rAddress = @rAddress, rTel = @rTel, rMobile = @rMobile, rEmail = @rEmail, SumFreight = @SumFreight, ForBuyer = @ForBuyer, SumSaleAMT = @SumSaleAMT, SumAMT = @SumAMT, BillAppraise = @BillAppraise, Description = @Description, CustAppraise = @CustAppraise, CustComment = @CustComment, ARAMT = @ARAMT, Notes = @Notes, IsFirstTran = @IsFirstTran, SiteNo = @SiteNo,FreightMode = @FreightMode ")
			.Append("WHERE(BillNo = @oldBillNo) ")
			cmd = New SqlCommand(.ToString(), cn)
		End With

		AddMasterParameters(cmd)
		' @oldBillNo reads the row's original BillNo, so an edit that changes the bill number
		' still finds the stored row.
		cmd.Parameters.Add(New SqlClient.SqlParameter("@oldBillNo", SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, "BillNo", DataRowVersion.Original, Nothing))
		sdaQBF240.UpdateCommand = cmd

		With strSQL
			.Remove(0, .Length)
			.Append("INSERT INTO QBF250(BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, Freight, ADExpense, OtherExpense, StockCost, CostAMT, ProfitAMT, LotNo, Notes) ")
			.Append("VALUES (@BillNo, @SEQ, @ItemNo, @Price, @QTY, @SaleAMT, @Freight, @ADExpense, @OtherExpense, @StockCost, @CostAMT, @ProfitAMT, @LotNo, @Notes) ")
			cmd = New SqlCommand(.ToString(), cn)
		End With

		AddDetailParameters(cmd)
		sdaQBF250.InsertCommand = cmd

		With strSQL
			.Remove(0, .Length)
			' A detail row is identified by BillNo together with SEQ.
			.Append("DELETE FROM QBF250 WHERE BillNo = @BillNo And SEQ = @SEQ")
			cmd = New SqlCommand(.ToString(), cn)
		End With

		With cmd
			.Parameters.Add("@BillNo", SqlDbType.VarChar, 12, "BillNo")
			.Parameters.Add("@SEQ", SqlDbType.Int, 4, "SEQ")
		End With
		sdaQBF250.DeleteCommand = cmd

		With strSQL
			.Remove(0, .Length)
			.Append("UPDATE QBF250 SET BillNo = @BillNo, SEQ = @SEQ, ItemNo = @ItemNo, Price = @Price, QTY = @QTY, SaleAMT = @SaleAMT, Freight = @Freight, ADExpense = @ADExpense, OtherExpense = @OtherExpense, StockCost = @StockCost, CostAMT = @CostAMT, ProfitAMT = @ProfitAMT, LotNo = @LotNo, Notes = @Notes ")
			.Append("WHERE (BillNo = @oldBillNo) AND  (SEQ = @oldSEQ) ")
			cmd = New SqlCommand(.ToString(), cn)
		End With

		AddDetailParameters(cmd)
		cmd.Parameters.Add("@oldBillNo", SqlDbType.VarChar, 12, "BillNo")
		cmd.Parameters.Add("@oldSEQ", SqlDbType.Int, 4, "SEQ")
		sdaQBF250.UpdateCommand = cmd
		cn.Close()
	End Sub

	''' <summary>
	''' Each parameter takes its value from the DataTable column of the same name, and the string
	''' sizes bound the lengths sent; SqlClient matches parameters by name, so their order need not
	''' follow the SQL.
	''' </summary>
	Protected Overrides Sub AddMasterParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
		With cmd
			.Parameters.Add(New SqlClient.SqlParameter("@BillNo", SqlDbType.VarChar, 12, "BillNo"))
			.Parameters.Add(New SqlClient.SqlParameter("@BillDate", SqlDbType.DateTime, 4, "BillDate"))
			.Parameters.Add(New SqlClient.SqlParameter("@CustomerID", SqlDbType.VarChar, 16, "CustomerID"))
			.Parameters.Add(New SqlClient.SqlParameter("@PayMode", SqlDbType.VarChar, 1, "PayMode"))
			.Parameters.Add(New SqlClient.SqlParameter("@PayData", SqlDbType.VarChar, 2000, "PayData"))
			.Parameters.Add(New SqlClient.SqlParameter("@BillState", SqlDbType.VarChar, 1, "BillState"))
			.Parameters.Add(New SqlClient.SqlParameter("@ContactDate", SqlDbType.DateTime, 8, "ContactDate"))
			.Parameters.Add(New SqlClient.SqlParameter("@ReceiveDate", SqlDbType.DateTime, 8, "ReceiveDate"))
			.Parameters.Add(New SqlClient.SqlParameter("@SendDate", SqlDbType.DateTime, 8, "SendDate"))
			.Parameters.Add(New SqlClient.SqlParameter("@FinishDate", SqlDbType.DateTime, 8, "FinishDate"))
			.Parameters.Add(New SqlClient.SqlParameter("@rName", SqlDbType.VarChar, 20, "rName"))
			.Parameters.Add(New SqlClient.SqlParameter("@rAddress", SqlDbType.VarChar, 100, "rAddress"))
			.Parameters.Add(New SqlClient.SqlParameter("@rTel", SqlDbType.VarChar, 20, "rTel"))
			.Parameters.Add(New SqlClient.SqlParameter("@rMobile", SqlDbType.VarChar, 10, "rMobile"))
			.Parameters.Add(New SqlClient.SqlParameter("@rEmail", SqlDbType.VarChar, 50, "rEmail"))
			.Parameters.Add(New SqlClient.SqlParameter("@SumFreight", SqlDbType.Int, 4, "SumFreight"))
			.Parameters.Add(New SqlClient.SqlParameter("@ForBuyer", SqlDbType.Bit, 1, "ForBuyer"))
			.Parameters.Add(New SqlClient.SqlParameter("@SumSaleAMT", SqlDbType.Int, 4, "SumSaleAMT"))
			.Parameters.Add(New SqlClient.SqlParameter("@SumAMT", SqlDbType.Int, 4, "SumAMT"))
			.Parameters.Add(New SqlClient.SqlParameter("@BillAppraise", SqlDbType.VarChar, 1, "BillAppraise"))
			.Parameters.Add(New SqlClient.SqlParameter("@Description", SqlDbType.VarChar, 200, "Description"))
			.Parameters.Add(New SqlClient.SqlParameter("@CustAppraise", SqlDbType.VarChar, 1, "CustAppraise"))
			.Parameters.Add(New SqlClient.SqlParameter("@CustComment", SqlDbType.VarChar, 200, "CustComment"))
			.Parameters.Add(New SqlClient.SqlParameter("@ARAMT", SqlDbType.Int, 4, "ARAMT"))
			.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"))
			.Parameters.Add(New SqlClient.SqlParameter("@IsFirstTran", SqlDbType.Bit, 1, "IsFirstTran"))
			.Parameters.Add(New SqlClient.SqlParameter("@SiteNo", SqlDbType.VarChar, 1, "SiteNo"))
			.Parameters.Add(New SqlClient.SqlParameter("@FreightMode", SqlDbType.VarChar, 1000, "FreightMode"))

		End With
	End Sub

	''' <summary>
	''' The detail parameters follow the same name-to-column mapping as the master ones.
	''' </summary>
	Protected Overrides Sub AddDetailParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
		With cmd
			.Parameters.Add(New SqlClient.SqlParameter("@BillNo", SqlDbType.VarChar, 12, "BillNo"))
			.Parameters.Add(New SqlClient.SqlParameter("@SEQ", SqlDbType.Int, 4, "SEQ"))
			.Parameters.Add(New SqlClient.SqlParameter("@ItemNo", SqlDbType.VarChar, 20, "ItemNo"))
			.Parameters.Add(New SqlClient.SqlParameter("@Price", SqlDbType.Int, 4, "Price"))
			.Parameters.Add(New SqlClient.SqlParameter("@QTY", SqlDbType.Int, 4, "QTY"))
			.Parameters.Add(New SqlClient.SqlParameter("@SaleAMT", SqlDbType.Int, 4, "SaleAMT"))
			.Parameters.Add(New SqlClient.SqlParameter("@Freight", SqlDbType.Int, 4, "Freight"))
			.Parameters.Add(New SqlClient.SqlParameter("@ADExpense", SqlDbType.Int, 4, "ADExpense"))
			.Parameters.Add(New SqlClient.SqlParameter("@OtherExpense", SqlDbType.Int, 4, "OtherExpense"))
			.Parameters.Add(New SqlClient.SqlParameter("@StockCost", SqlDbType.Int, 4, "StockCost"))
			.Parameters.Add(New SqlClient.SqlParameter("@CostAMT", SqlDbType.Int, 4, "CostAMT"))
			.Parameters.Add(New SqlClient.SqlParameter("@ProfitAMT", SqlDbType.Int, 4, "ProfitAMT"))
			.Parameters.Add(New SqlClient.SqlParameter("@LotNo", SqlDbType.VarChar, 15, "LotNo"))
			.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
		End With
	End Sub

	''' <summary>
	''' Returns the WHERE text shared by both SELECTs; each optional condition has an OR branch that
	''' is true when its parameter holds the empty marker, so an unset customer name sends '%%' and
	''' passes every row.
	''' </summary>
	Private Function SetSQL() As String
		Dim tmpSQL As New StringBuilder
		With tmpSQL
			.Append("WHERE QBF240.BillNo >=@BegID And QBF240.BillNo <=@EndID ")
			.Append("And QBF240.BillDate>=@BegDate And QBF240.BillDate<=@EndDate ")
			.Append("And (QBF110.CustomerName LIKE @CustomerName OR @CustomerName = '%%' ) ")
			.Append("And (QBF240.SiteNo = @SiteNo OR @SiteNo ='' ) ")
			.Append("And (BillState = @BillState OR @BillState ='' ) ")
			.Append("And (rName LIKE @rName OR @rName ='%%') ")
			.Append("And (rTel LIKE @rTel OR rMobile LIKE @rTel OR @rTel ='%%') ")
			' ShowHasAR is the only filter that changes the SQL text itself instead of a parameter
			' value.
			If bShowHasAR = True Then
				.Append("And ARAMT >0 ")
			End If
		End With

		Return tmpSQL.ToString()
	End Function

	''' <summary>
	''' Binds the filter fields as they are at call time, so a property set after CreateDataSet
	''' takes effect only on its next run; text filters are wrapped in % for LIKE.
	''' </summary>
	Private Sub AddSelectCommand_parm(ByVal cmd As SqlCommand)
		With cmd.Parameters
			.Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
			.Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
			.Add("@BegDate", SqlDbType.DateTime, 4).Value = mStrBegDate
			.Add("@EndDate", SqlDbType.DateTime, 4).Value = mstrEndDate
			' The parameter size follows the value, so the whole name and both % signs reach the
			' query.
			.Add("@CustomerName", SqlDbType.VarChar).Value = "%" & mStrCustomerName & "%"
			.Add("@SiteNo", SqlDbType.VarChar, 1).Value = mStrSiteNo
			.Add("@BillState", SqlDbType.VarChar, 1).Value = mStrBillState
			.Add("@rName", SqlDbType.VarChar).Value = "%" & mStrRName & "%"
			.Add("@rTel", SqlDbType.VarChar).Value = "%" & mStrRTel & "%"
		End With
	End Sub

	''' <summary>
	''' Returns the next bill number for a prefix by finding the largest existing BillNo with that
	''' prefix and passing it to Utility.AutoIncreseNo.
	''' </summary>
	Public Function AddBillNo(ByVal strCriterial As String) As String
		Dim cmd As SqlCommand
		Dim cn As SqlConnection
		Dim strSQL As New StringBuilder
		Dim dtrBillNo As SqlDataReader
		Dim tmpNo As String = ""
		Dim intPrefix As Integer
		Dim Utilty As New Utility

		' Empty input uses today's date as the prefix, a date string is converted through
		' Utility.AutoDateToString, and any other text is used as the prefix unchanged.
		If strCriterial = "" Then
			strCriterial = Utilty.AutoDateToString(Today)
		ElseIf IsDate(strCriterial) Then
			strCriterial = Utilty.AutoDateToString(CDate(strCriterial))
		End If
		' This is the result when no bill has this prefix or the query fails; for example, prefix
		' "Q" gives "Q001".
		tmpNo = strCriterial & "001"
		intPrefix = Len(strCriterial)

		Try
			cn = New SqlConnection(ConnectionString)
			cn.Open()
			With strSQL
				.Remove(0, .Length)
				.Append("SELECT Max(BillNo) As MaxID FROM QBF240 ")
				If strCriterial <> "" Then
					' The prefix length is written into the SQL as a number, and MAX compares
					' BillNo as strings, so only suffixes of equal width order numerically ("Q9"
					' sorts above "Q10").
					.Append("WHERE LEFT(BillNo," & intPrefix.ToString & ") = @Criterial ")
				End If
				cmd = New SqlCommand(.ToString(), cn)
			End With
			If strCriterial <> "" Then
				cmd.Parameters.Add("@Criterial", SqlDbType.VarChar).Value = strCriterial
			End If

			' CommandBehavior.CloseConnection makes closing the reader also close cn.
			dtrBillNo = cmd.ExecuteReader(CommandBehavior.CloseConnection)
			If dtrBillNo.Read Then
				' MAX returns one NULL row when nothing matches, which keeps the fallback number.
				If Not TypeOf (dtrBillNo("MaxID")) Is System.DBNull Then
					tmpNo = dtrBillNo.GetString(0)
					tmpNo = Utilty.AutoIncreseNo(tmpNo)
				End If
			End If
			dtrBillNo.Close()
			cn.Close()
		Catch err As Exception
		Finally
			' Any exception is swallowed and the current tmpNo is returned; on success the reader
			' and connection are closed twice, which both types allow.
			If dtrBillNo IsNot Nothing Then dtrBillNo.Close()
			If cn IsNot Nothing Then cn.Close()
		End Try

		Return tmpNo
	End Function

	''' <summary>
	''' Returns True when the scalar from sp_CheckBillNo is 0; no result gives Nothing, which CInt
	''' also turns into 0. Exceptions propagate after the connection closes.
	''' </summary>
	Public Function CheckBillNo(ByVal CurrentNo As String) As Boolean
		Dim cmd As SqlCommand
		Dim cn As SqlConnection
		Dim blnNoExist As Boolean = False

		cn = New SqlConnection(ConnectionString)
		cmd = New SqlCommand("sp_CheckBillNo", cn)
		cn.Open()
		With cmd
			.CommandType = CommandType.StoredProcedure
			.Parameters.Add("@BillNo", SqlDbType.VarChar, 12)
			.Parameters("@BillNo").Value = CurrentNo
		End With
		Try
			blnNoExist = CInt(cmd.ExecuteScalar()) = 0
		Finally
			cn.Close()
		End Try

		Return blnNoExist
	End Function

	''' <summary>
	''' Errors during Fill are swallowed, so a failure returns an empty or partly filled DataSet
	''' instead of throwing.
	''' </summary>
	Public Function GetLotPurchaseData(ByVal LotNo As String) As DataSet
		Dim cn As SqlConnection
		Dim cmd As SqlCommand

		cn = New SqlConnection(ConnectionString)
		cmd = New SqlCommand("sp_GetLotPurchase", cn)
		Dim ad As New SqlDataAdapter(cmd)
		Dim ds As New DataSet
		cn.Open()
		With cmd
			.CommandType = CommandType.StoredProcedure
			' This Add overload infers the SQL type from the string value.
			.Parameters.Add("@LotNo", LotNo)
		End With
		Try
			ad.Fill(ds)
		Catch ex As Exception

		End Try
		cn.Close()

		Return ds
	End Function

	Public Function ShiftBack(ByVal xBillNo As String) As Boolean
		Dim cmd As SqlCommand
		Dim cn As SqlConnection
		Dim Status As Boolean = False
		Dim strDate As String
		Dim strNo As String
		Dim BackUp As New QBF560

		strDate = Today.ToShortDateString
		' The back number comes from QBF560.AddBackNo for today's date string, and the same string
		' is sent as @BackDate.
		strNo = BackUp.AddBackNo(strDate)

		cn = New SqlConnection(ConnectionString)
		cmd = New SqlCommand("sp_ShiftBack", cn)
		cmd.CommandType = CommandType.StoredProcedure

		cn.Open()
		With cmd.Parameters
			.Add("@BackNo", SqlDbType.VarChar, 12).Value = strNo
			.Add("@BackDate", SqlDbType.SmallDateTime, 4).Value = strDate
			.Add("@BillNo", SqlDbType.VarChar, 12).Value = xBillNo
		End With

		Try
			' Success needs at least three rows affected by the procedure; fewer, or -1 when no
			' count is reported, gives False, and exceptions propagate.
			Status = cmd.ExecuteNonQuery >= 3
		Finally
			cn.Close()
		End Try


		Return Status
	End Function

	''' <summary>
	''' The add, delete and modify entry points all call UpdateDataSet, which traps and records its
	''' own errors; the catch here records anything that still escapes.
	''' </summary>
	Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean
		Dim status As Boolean
		Try
			status = UpdateDataSet(inDS)
		Catch ex As Exception
			SetErrorMsg(ex.Message)
			status = False
		End Try
		Return status
	End Function

	Protected Overrides Function RunDeleteData(ByRef inDS As System.Data.DataSet) As Boolean
		Dim status As Boolean
		Try
			status = UpdateDataSet(inDS)
		Catch ex As Exception
			SetErrorMsg(ex.Message)
			status = False
		End Try
		Return status
	End Function

	Protected Overrides Function RunModifyData(ByRef inDS As System.Data.DataSet) As Boolean
		Dim status As Boolean
		Try
			status = UpdateDataSet(inDS)
		Catch ex As Exception
			SetErrorMsg(ex.Message)
			status = False
		End Try
		Return status
	End Function

	''' <summary>
	''' Writes QBF250 changes before QBF240 changes through the commands SetSqlCommand attached, so
	''' CreateDataSet must have run first. A Nothing DataSet exits with the default False.
	''' </summary>
	Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean
		If inDS Is Nothing Then Exit Function

		Dim status As Boolean = False

		Try
			If sdaQBF240 Is Nothing Then CreateDataSet()
			' GetChanges returns Nothing when a table has no added, modified or deleted rows, so
			' an unchanged table is skipped.
			If inDS.Tables(DetailTableName).GetChanges Is Nothing = False Then
				sdaQBF250.Update(inDS, DetailTableName)
			End If
			If inDS.Tables(MasterTableName).GetChanges Is Nothing = False Then
				sdaQBF240.Update(inDS, MasterTableName)

			End If
			status = True
		Catch ex As SqlClient.SqlException
			' SQL errors are recorded with their server error number as well as the message.
			SetErrorMsg(ex.Message, ex.Number)
		Catch ex As Exception
			SetErrorMsg(ex.Message)

		End Try

		Return status

	End Function

	''' <summary>
	''' Saves only the master table and returns True only when at least one row was affected; a
	''' missing table or an exception yields False, and an exception also has its message recorded.
	''' </summary>
	Public Function UpdateMaster(ByRef inDS As DataSet) As Boolean
		Try
			Dim tmpDT As DataTable = inDS.Tables(MasterTableName)
			Dim i As Integer
			If tmpDT Is Nothing = False Then
				i = sdaQBF240.Update(tmpDT)
			End If
			Return (i > 0)
		Catch ex As Exception
			SetErrorMsg(ex.Message)
		End Try
	End Function

	''' <summary>
	''' Delegates to Utility.RunCheckDuplicate with the master table name.
	''' </summary>
	Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
		Dim Utilty As New Utility
		Return Utilty.RunCheckDuplicate(MasterTableName, xValue)
	End Function

#End Region

End Class
