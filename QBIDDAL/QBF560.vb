' Reads and writes return documents, held as a QBF560 master table and QBF570 detail lines,
' filtered by a range of document numbers, a range of dates and a customer name. The write-only
' properties set filter fields, and AddSelectCommand_parm turns them into parameters for the WHERE
' clause from SetSQL, which both select queries in CreateDataSet use. CreateDataSet must run
' before any update, because it replaces both adapters and then calls SetSqlCommand to give them
' insert, delete and update commands. UpdateDataSet sends detail changes before master changes,
' and AddBackNo proposes the next document number under a date or a given prefix.
Imports System.Text

Public Class QBF560
    Inherits DALBase
    Private Const MasterTableName As String = "QBF560"
    Private Const DetailTableName As String = "QBF570"

    Private sdaQBF560 As New SqlClient.SqlDataAdapter
    Private sdaQBF570 As New SqlClient.SqlDataAdapter

    ''' <summary>
    ''' These are the filter bounds used by AddSelectCommand_parm. The defaults run from the empty
    ''' string up to Chr(&amp;HFF) for BackNo and from 1911/1/1 to 9999/12/31 for dates, so
    ''' properties that are never set do not narrow the query.
    ''' </summary>
    Private mStrBegID As String = ""
    Private mStrEndID As String = Chr(&HFF)
    Private mStrBegDate As String = "1911/1/1"
    Private mstrEndDate As String = "9999/12/31"
    Private mStrCustomerName As String = ""

    Public WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property

    Public WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Chr(&HFF) is appended to the upper bound, the same character used as the default
            ' bound. For example, EndID "R0010" stores "R0010" followed by Chr(&HFF) for the
            ' inclusive BackNo <= @EndID test.
            mStrEndID = Value & Chr(&HFF)
        End Set
    End Property

    Public WriteOnly Property BegDate() As String
        Set(ByVal Value As String)
            ' A value that is not a date falls back to the widest lower bound, so a blank entry
            ' leaves the date filter open. The result is then reformatted with the Short Date
            ' named format.
            mStrBegDate = CStr(IIf(IsDate(Value), Value, "1911/1/1"))
            mStrBegDate = Format(mStrBegDate, "Short Date")
        End Set
    End Property

    Public WriteOnly Property EndDate() As String
        Set(ByVal Value As String)
            ' This uses the same fallback as BegDate, with 9999/12/31 as the open upper bound.
            mstrEndDate = CStr(IIf(IsDate(Value), Value, "9999/12/31"))
            mstrEndDate = Format(mstrEndDate, "Short Date")
        End Set
    End Property

    Public WriteOnly Property CustomerName() As String
        Set(ByVal Value As String)
            ' The name is stored raw, and AddSelectCommand_parm wraps it in % wildcards.
            mStrCustomerName = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the filtered master rows and their detail lines into one DataSet, links them by BackNo
    ''' and prepares both adapters for saving. Both queries share the WHERE text from SetSQL, so the
    ''' detail lines are limited to the same set of documents.
    ''' </summary>
    Public Overrides Function CreateDataSet() As DataSet
        Dim objDS As New DataSet()
        Dim objDTMaster As DataTable
        Dim objDTDetail As DataTable
        Dim strParentTabName As String
        Dim objDataRelation As DataRelation
        Dim objSB As New System.Text.StringBuilder
        ' One WHERE string serves both queries because the detail query also joins QBF560 and
        ' QBF110, which the conditions reference.
        Dim strSQL As String = SetSQL()
        With objSB
            .Remove(0, objSB.Length)
            .Append("SELECT BackNo,CONVERT (varchar,QBF560.BackDate,111) AS BackDate, QBF560.CustomerID, QBF110.CustomerName,SumAMT, QBF560.Notes  ")
            ' The LEFT JOIN keeps documents whose CustomerID has no QBF110 row, and their
            ' CustomerName is null.
            .Append("FROM QBF560 LEFT JOIN QBF110 ON QBF560.CustomerID = QBF110.CustomerID ")
            .Append(strSQL)
            sdaQBF560 = New SqlClient.SqlDataAdapter(.ToString, ConnectionString)
        End With
        ' Each adapter's select command needs its own parameter set, so the filter parameters are
        ' added once per command.
        AddSelectCommand_parm(sdaQBF560.SelectCommand)
        sdaQBF560.Fill(objDS, MasterTableName)

        With objSB
            .Remove(0, objSB.Length)
            .Append("SELECT QBF570.BackNo, SEQ, QBF570.ItemNo,QBF220.ItemName, QTY, AMT, BillLotNo, QBF570.Notes ")
            ' The INNER JOIN to QBF220 drops detail lines whose ItemNo has no item row, so such
            ' lines are not loaded.
            .Append("FROM QBF570 INNER JOIN QBF220 ON QBF570.ItemNo = QBF220.ItemNo ")
            .Append("INNER JOIN QBF560 ON QBF570.BackNo = QBF560.BackNo ")
            .Append("LEFT JOIN QBF110 ON QBF560.CustomerID = QBF110.CustomerID ")
            .Append(strSQL)
            sdaQBF570 = New SqlClient.SqlDataAdapter(.ToString(), ConnectionString)
        End With
        AddSelectCommand_parm(sdaQBF570.SelectCommand)
        sdaQBF570.Fill(objDS, DetailTableName)

        objDTMaster = objDS.Tables(MasterTableName)
        objDTDetail = objDS.Tables(DetailTableName)

        strParentTabName = "BackNo"
        ' The relation is named BackOrder and runs from the master's BackNo to the detail's
        ' BackNo. It is built by the base class helper.
        objDataRelation = CreateDataRelation(objDTMaster, objDTDetail, strParentTabName, "BackOrder")
        objDS.Relations.Add(objDataRelation)

        ' Fills the detail query again into a separate table named "QBF560.BackOrder", apart from
        ' the related QBF570 table.
        sdaQBF570.Fill(objDS, "QBF560.BackOrder")

        ' This must come after both adapters are recreated above, since SetSqlCommand assigns its
        ' commands to the current adapter instances.
        SetSqlCommand()
        Return objDS
    End Function

    ''' <summary>
    ''' Builds the insert, delete and update commands for both adapters. Parameters are bound to
    ''' DataRow columns by SourceColumn, so DataAdapter.Update fills them for each changed row.
    ''' </summary>
    Protected Overrides Sub SetSqlCommand()
        Dim objCmd As SqlClient.SqlCommand
        Dim cnUS As New SqlClient.SqlConnection(ConnectionString)
        objCmd = New SqlClient.SqlCommand
        Dim objSB As New StringBuilder
        cnUS.Open()

        With objSB
            'QBF560
            '新增
            .Remove(0, objSB.Length)
            .Append("INSERT INTO QBF560(BackNo, BackDate, CustomerID, SumAMT, Notes) ")
            .Append("VALUES (@BackNo, @BackDate, @CustomerID, @SumAMT, @Notes) ")

            objCmd = New SqlClient.SqlCommand(.ToString(), cnUS)
            AddMasterParameters(objCmd)
            sdaQBF560.InsertCommand = objCmd

            '刪除
            .Remove(0, objSB.Length)
            .Append("DELETE FROM QBF560 WHERE (BackNo = @BackNo) ")

            objCmd = New SqlClient.SqlCommand(.ToString(), cnUS)
            objCmd.Parameters.Add("@BackNo", SqlDbType.VarChar, 12, "BackNo")
            ' The Original version is used so that a row whose BackNo was edited before deletion
            ' still deletes the stored key.
            objCmd.Parameters("@BackNo").SourceVersion = DataRowVersion.Original
            sdaQBF560.DeleteCommand = objCmd

            '修改
            .Remove(0, objSB.Length)
            .Append("UPDATE QBF560 SET BackNo = @BackNo, BackDate = @BackDate, CustomerID = @CustomerID, SumAMT = @SumAMT, Notes = @Notes ")
            .Append("WHERE(BackNo = @oldBackNo) ")

            objCmd = New SqlClient.SqlCommand(.ToString(), cnUS)
            AddMasterParameters(objCmd)
            ' @oldBackNo reads the Original BackNo, so an update can change the key. A row loaded
            ' as R001 and edited to R002 is updated WHERE BackNo = 'R001'.
            objCmd.Parameters.Add(New SqlClient.SqlParameter("@oldBackNo", SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BackNo", DataRowVersion.Original, Nothing))
            sdaQBF560.UpdateCommand = objCmd

            'QBF570
            '新增
            .Remove(0, objSB.Length)
            .Append("INSERT INTO QBF570(BackNo, SEQ, ItemNo, QTY, AMT, BillLotNo, Notes) ")
            .Append("VALUES (@BackNo, @SEQ, @ItemNo, @QTY, @AMT, @BillLotNo, @Notes) ")

            objCmd = New SqlClient.SqlCommand(.ToString(), cnUS)
            AddDetailParameters(objCmd)
            sdaQBF570.InsertCommand = objCmd

            '刪除
            .Remove(0, objSB.Length)
            .Append("DELETE FROM QBF570 WHERE BackNo = @BackNo And SEQ = @SEQ")

            objCmd = New SqlClient.SqlCommand(.ToString(), cnUS)
            objCmd.Parameters.Add("@BackNo", SqlDbType.VarChar, 12, "BackNo")
            objCmd.Parameters.Add("@SEQ", SqlDbType.Int, 4, "SEQ")
            sdaQBF570.DeleteCommand = objCmd

            '修改
            .Remove(0, objSB.Length)
            .Append("UPDATE QBF570 SET BackNo = @BackNo, SEQ = @SEQ, ItemNo = @ItemNo, QTY = @QTY, AMT = @AMT, BillLotNo = @BillLotNo, Notes = @Notes ")
            .Append("WHERE (BackNo = @oldBackNo) AND  (SEQ = @oldSEQ) ")

            objCmd = New SqlClient.SqlCommand(.ToString(), cnUS)
            AddDetailParameters(objCmd)
            objCmd.Parameters.Add("@oldBackNo", SqlDbType.VarChar, 12, "BackNo")
            objCmd.Parameters.Add("@oldSEQ", SqlDbType.Int, 4, "SEQ")
            sdaQBF570.UpdateCommand = objCmd
        End With
        cnUS.Close()
    End Sub

    ''' <summary>
    ''' Maps the five master columns to parameters by name and SourceColumn. The insert and update
    ''' commands share it, so both use the same names and sizes.
    ''' </summary>
    Protected Overrides Sub AddMasterParameters(ByVal cmd As SqlClient.SqlCommand)
        cmd.Parameters.Add(New SqlClient.SqlParameter("@BackNo", SqlDbType.VarChar, 12, "BackNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@BackDate", SqlDbType.DateTime, 4, "BackDate"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@CustomerID", SqlDbType.VarChar, 16, "CustomerID"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SumAMT", SqlDbType.Int, 4, "SumAMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"))
    End Sub

    ''' <summary>
    ''' Does the same mapping for the seven detail columns, for the detail insert and update
    ''' commands.
    ''' </summary>
    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlClient.SqlCommand)
        cmd.Parameters.Add(New SqlClient.SqlParameter("@BackNo", SqlDbType.VarChar, 12, "BackNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SEQ", SqlDbType.Int, 4, "SEQ"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ItemNo", SqlDbType.VarChar, 20, "ItemNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@QTY", SqlDbType.Int, 4, "QTY"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@AMT", SqlDbType.Int, 4, "AMT"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@BillLotNo", SqlDbType.VarChar, 15, "BillLotNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 100, "Notes"))
    End Sub

    ''' <summary>
    ''' Builds inclusive range tests on BackNo and BackDate plus a customer name match. The
    ''' parameters it names are supplied by AddSelectCommand_parm.
    ''' </summary>
    Private Function SetSQL() As String
        Dim sbSQL As New System.Text.StringBuilder()

        With sbSQL
            .Append("WHERE QBF560.BackNo >=@BegID And QBF560.BackNo <=@EndID ")
            .Append("And QBF560.BackDate>=@BegDate And QBF560.BackDate<=@EndDate ")
            ' With no customer name set, the parameter is '%%', which makes this condition true
            ' even for rows whose joined CustomerName is null. A name such as "Lin" becomes
            ' '%Lin%' and matches as a substring.
            .Append("And (QBF110.CustomerName LIKE @CustomerName OR @CustomerName = '%%' ) ")
        End With
        Return sbSQL.ToString
    End Function

    Private Sub AddSelectCommand_parm(ByVal cmd As SqlClient.SqlCommand)
        With cmd.Parameters
            .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
            .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
            .Add("@BegDate", SqlDbType.DateTime, 4).Value = mStrBegDate
            .Add("@EndDate", SqlDbType.DateTime, 4).Value = mstrEndDate
            ' Wrapping the name in % on both sides turns the LIKE into a contains test. An empty
            ' name gives '%%', which SetSQL treats as no filter.
            .Add("@CustomerName", SqlDbType.VarChar, 100).Value = "%" & mStrCustomerName & "%"
        End With
    End Sub

    ''' <summary>
    ''' Returns a proposed next BackNo under a prefix. Blank input uses today's date, a date string
    ''' is converted by Utility.AutoDateToString, and any other text is used as the prefix
    ''' unchanged. With no matching number it returns the prefix followed by 001; otherwise the
    ''' largest existing number with that prefix is passed to Utility.AutoIncreseNo.
    ''' </summary>
    Public Function AddBackNo(ByVal strCriterial As String) As String
        Dim objCmd As SqlClient.SqlCommand
        Dim objDR As SqlClient.SqlDataReader
        Dim cn As SqlClient.SqlConnection
        Dim sbSQL As New System.Text.StringBuilder()
        Dim lenCriterial As Integer
        Dim objUtility As Utility
        Dim m_Return As String = ""

        objUtility = New Utility()

        If strCriterial = "" Then
            strCriterial = objUtility.AutoDateToString(Today)
        Else
            If IsDate(strCriterial) Then
                strCriterial = objUtility.AutoDateToString(CDate(strCriterial))
            End If
        End If
        ' This default result is kept when no BackNo starts with the prefix or when the query
        ' fails.
        m_Return = strCriterial & "001"
        lenCriterial = Len(strCriterial)
        Try
            cn = New SqlClient.SqlConnection(ConnectionString)
            cn.Open()

            With sbSQL
                .Remove(0, sbSQL.Length)
                .Append("SELECT Max(BackNo) As MaxID FROM QBF560 ")
                If strCriterial <> "" Then
                    ' LEFT with the prefix length compares only the leading characters, so an
                    ' 8-character prefix matches any BackNo whose first 8 characters equal it.
                    ' Only the prefix text goes in as a parameter; the length is an integer.
                    .Append("WHERE LEFT(BackNo," & lenCriterial.ToString & ") = @Criterial ")
                End If
                objCmd = New SqlClient.SqlCommand(.ToString, cn)
                If strCriterial <> "" Then
                    objCmd.Parameters.Add("@Criterial", SqlDbType.VarChar).Value = strCriterial
                End If

                objDR = objCmd.ExecuteReader(CommandBehavior.CloseConnection)
                If objDR.Read() Then
                    ' MAX over no rows still returns one row holding NULL, so the null test
                    ' decides whether any matching number exists, not Read.
                    If Not (TypeOf (objDR("MaxID")) Is DBNull) Then
                        m_Return = objDR.GetString(0)
                        m_Return = objUtility.AutoIncreseNo(m_Return)
                    End If
                End If
                objDR.Close()
                cn.Close()
            End With
        Catch exp As Exception
            ' Errors are recorded through SetErrorMsg, and the default prefix plus 001 is still
            ' returned.
            SetErrorMsg(exp.Message)
        Finally
            If Not cn Is Nothing Then cn.Close()
        End Try
        Return m_Return

    End Function

    ''' <summary>
    ''' Add, delete and modify all go through UpdateDataSet, since the adapters' commands handle
    ''' each row state. Any exception is recorded and reported as False.
    ''' </summary>
    Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean
        Dim m_Return As Boolean

        Try
            m_Return = UpdateDataSet(inDS)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
            m_Return = False
        End Try
        Return m_Return
    End Function

    Protected Overrides Function RunDeleteData(ByRef inDS As System.Data.DataSet) As Boolean
        Dim m_Return As Boolean

        Try
            m_Return = UpdateDataSet(inDS)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
            m_Return = False
        End Try
        Return m_Return
    End Function

    Protected Overrides Function RunModifyData(ByRef inDS As System.Data.DataSet) As Boolean
        Dim m_Return As Boolean

        Try
            m_Return = UpdateDataSet(inDS)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
            m_Return = False
        End Try
        Return m_Return
    End Function

    Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean
        ' Exit Function with no assignment returns False for a null DataSet.
        If inDS Is Nothing Then Exit Function

        Dim m_Return As Boolean = False
        Try
            If sdaQBF560 Is Nothing Then CreateDataSet()
            ' Detail changes are sent before master changes, so detail rows are removed before the
            ' master row they belong to is deleted. GetChanges returns Nothing when a table has no
            ' pending changes, which skips the round trip.
            If Not inDS.Tables(DetailTableName).GetChanges Is Nothing Then
                sdaQBF570.Update(inDS, DetailTableName)
            End If
            If Not inDS.Tables(MasterTableName).GetChanges Is Nothing Then
                sdaQBF560.Update(inDS, MasterTableName)
            End If
            m_Return = True
        Catch SqlExp As SqlClient.SqlException
            ' SQL Server errors also pass their error number to SetErrorMsg.
            SetErrorMsg(SqlExp.Message, SqlExp.Number)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
        End Try
        Return m_Return
    End Function


    ''' <summary>
    ''' Saves only the master table with the master adapter, whose commands exist only after
    ''' CreateDataSet has run. Returns True only when at least one row was affected, so a table with
    ''' no pending changes gives False.
    ''' </summary>
    Public Function UpdateMaster(ByRef inDS As System.Data.DataSet) As Boolean
        Dim dtMaster As DataTable
        Dim intCount As Integer
        Dim blnSuccess As Boolean

        Try
            dtMaster = inDS.Tables(MasterTableName)
            If Not dtMaster Is Nothing Then intCount = sdaQBF560.Update(dtMaster)
            blnSuccess = (intCount > 0)
        Catch exp As Exception
            SetErrorMsg(exp.Message)
        End Try

        Return blnSuccess
    End Function
    ''' <summary>
    ''' Duplicate checking is delegated to Utility with the master table name.
    ''' </summary>
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim utl As New Utility

        Return utl.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
