' Reads, numbers and saves customer rows in QBF110. Write-only filter properties feed
' CreateDataSet, which fills the customers through the shared adapter and then has SetSqlCommand
' attach the write commands to it. CreateDataSet also loads the whole QBF100 rank table into the
' same DataSet through a separate read-only adapter, so each customer's RankNo can be matched
' against rank rows. The Run*Data methods send back only the QBF110 table through UpdateDataSet.
' AddCustomerID proposes the next key from the highest existing one.
Imports System.Data.SqlClient

Public Class QBF110
    Inherits DALBase


    Private Const MasterTableName As String = "QBF110"

    ''' <summary>
    ''' Holds the select adapter from the last CreateDataSet call. After SetSqlCommand it also holds
    ''' the write commands that UpdateDataSet relies on.
    ''' </summary>
    Dim sdaQBF110 As New SqlDataAdapter

    Dim mStrBegID As String = ""
    Dim mStrEndID As String = Chr(255)
    Dim mStrCustomerName As String = ""
    Dim mStrEmail As String = ""
    Dim mStrTEL As String = ""
    Dim mStrMobile As String = ""
    Dim mStrAddress As String = ""
    Dim mStrRankNo As String = ""

    Public WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property

    Public WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Appending Chr(255) keeps IDs that start with the end value in range, so under
            ' ordinary ordering EndID "C01" still reaches "C0150".
            mStrEndID = Value & Chr(255)
        End Set
    End Property

    Public WriteOnly Property CustomerName()
        Set(ByVal Value)
            mStrCustomerName = Value
        End Set
    End Property

    Public WriteOnly Property TEL() As String
        Set(ByVal Value As String)
            mStrTEL = Value
        End Set
    End Property

    Public WriteOnly Property Mobile() As String
        Set(ByVal Value As String)
            mStrMobile = Value
        End Set
    End Property

    Public WriteOnly Property Address() As String
        Set(ByVal Value As String)
            mStrAddress = Value
        End Set
    End Property

    Public WriteOnly Property Email() As String
        Set(ByVal Value As String)
            mStrEmail = Value
        End Set
    End Property

    Public WriteOnly Property RankNo() As String
        Set(ByVal Value As String)
            mStrRankNo = Value
        End Set
    End Property

    Public Overrides Function CreateDataSet() As DataSet
        Dim ds As DataSet = New dsQBF110
        Dim strSQL As New System.Text.StringBuilder
        Dim sdaType As SqlDataAdapter

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT CustomerID, CustomerName, FM, Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, RankNo, Notes FROM QBF110 ")
            .Append("WHERE CustomerID >=@BegID And CustomerID <=@EndID ")
            .Append("And CustomerName LIKE @CustomerName ")
            .Append("And Email LIKE @Email ")
            ' @TEL is used twice, so a row matches when either phone column contains the value.
            .Append("And (TEL1 LIKE @TEL OR TEL2 LIKE @TEL ) ")
            ' Mobile and RankNo are exact matches that are skipped when their filter is empty. The
            ' LIKE filters behave differently: an empty filter matches any non-null column but
            ' never a NULL one.
            .Append("And (Mobile = @Mobile OR @Mobile ='') ")
            .Append("And (Address1 LIKE @Address OR Address2 LIKE @Address) ")
            .Append("And (RankNo = @RankNo OR @RankNo = '' ) ")
            .Append("ORDER BY CustomerID ")

            sdaQBF110 = New SqlDataAdapter(.ToString, ConnectionString)
        End With
        With sdaQBF110.SelectCommand.Parameters
            .Add("@BegID", SqlDbType.VarChar, 16).Value = mStrBegID
            .Add("@EndID", SqlDbType.VarChar, 16).Value = mStrEndID
            ' Contains-matches are sized at column width plus two for the wildcards: 20+2 for name
            ' and phone, and 100+2 for Email and address.
            .Add("@CustomerName", SqlDbType.VarChar, 22).Value = "%" & mStrCustomerName & "%"
            .Add("@Email", SqlDbType.VarChar, 102).Value = "%" & mStrEmail & "%"
            .Add("@TEL", SqlDbType.VarChar, 22).Value = "%" & mStrTEL & "%"
            .Add("@Mobile", SqlDbType.VarChar, 10).Value = mStrMobile
            .Add("@Address", SqlDbType.VarChar, 102).Value = "%" & mStrAddress & "%"
            ' Size 1 matches the RankNo column parameter in AddMasterParameters.
            .Add("@RankNo", SqlDbType.VarChar, 1).Value = mStrRankNo
        End With

        sdaQBF110.Fill(ds, MasterTableName)

        ' Runs after the adapter rebuild so the commands land on the current adapter. The rank
        ' adapter below gets no write commands, so QBF100 rows in this DataSet are never saved
        ' from here.
        SetSqlCommand()

        '---- 取得會員等級對照表 -----
        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT * FROM QBF100 ORDER BY RankNo")
            ' Loads every rank row, without applying the customer filters.
            sdaType = New SqlDataAdapter(.ToString, ConnectionString)
            sdaType.Fill(ds, "QBF100")
        End With

        Return ds
    End Function
    ''' <summary>
    ''' Attaches the insert, delete and update commands, all on one connection that is closed again
    ''' before returning; the adapter opens it itself when Update runs.
    ''' </summary>
    Protected Overrides Sub SetSqlCommand()
        Dim SQLcon As New SqlConnection(ConnectionString)
        Dim cmd As New SqlCommand
        Dim strSQL As New System.Text.StringBuilder

        SQLcon.Open()

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("INSERT INTO QBF110(CustomerID, CustomerName, FM, Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, RankNo, Notes) ")
            .Append("VALUES (@CustomerID, @CustomerName, @FM, @Email, @TEL1, @TEL2, @Mobile, @Address1, @Address2, @Fax, @RankNo, @Notes ) ")

            cmd = New SqlCommand(.ToString, SQLcon)
        End With
        AddMasterParameters(cmd)
        sdaQBF110.InsertCommand = cmd

        '------------------------------------------------------------------------------------------

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("DELETE FROM QBF110 WHERE CustomerID = @CustomerID")
            cmd = New SqlCommand(.ToString, SQLcon)
        End With
        With cmd.Parameters
            .Add("@CustomerID", SqlDbType.VarChar, 16, "CustomerID")
            ' Delete uses the CustomerID as originally loaded, not any edited value.
            .Item("@CustomerID").SourceVersion = DataRowVersion.Original
        End With
        sdaQBF110.DeleteCommand = cmd
        '------------------------------------------------------------------------------------------
        With strSQL
            .Remove(0, strSQL.Length)
            .Append("UPDATE QBF110 SET CustomerID = @CustomerID, CustomerName = @CustomerName, ")
            .Append("FM = @FM, Email = @Email, TEL1 = @TEL1, TEL2 = @TEL2, Mobile = @Mobile, ")
            .Append("Address1 = @Address1, Address2 = @Address2, Fax = @Fax, RankNo = @RankNo, Notes = @Notes ")
            .Append("WHERE(CustomerID = @oldCustomerID) ")

            cmd = New SqlCommand(.ToString, SQLcon)
        End With
        AddMasterParameters(cmd)
        ' The update finds the row by its original CustomerID while SET writes the current one.
        ' Changing an ID from C001 to C002 therefore renames the stored row instead of missing it.
        cmd.Parameters.Add(New SqlParameter("@oldCustomerID", SqlDbType.VarChar, 16, ParameterDirection.Input, _
               False, 0, 0, "CustomerID", DataRowVersion.Original, Nothing))

        sdaQBF110.UpdateCommand = cmd

        SQLcon.Close()
    End Sub

    Protected Overrides Sub AddMasterParameters(ByVal cmd As SqlCommand)
        ' Each parameter is tied to its source column, so the adapter fills it from each row's
        ' current values. The sizes match the column widths the select filters assume.
        cmd.Parameters.Add(New SqlParameter("@CustomerID", SqlDbType.VarChar, 16, "CustomerID"))
        cmd.Parameters.Add(New SqlParameter("@CustomerName", SqlDbType.VarChar, 20, "CustomerName"))
        cmd.Parameters.Add(New SqlParameter("@FM", SqlDbType.VarChar, 1, "FM"))
        cmd.Parameters.Add(New SqlParameter("@Email", SqlDbType.VarChar, 100, "Email"))
        cmd.Parameters.Add(New SqlParameter("@TEL1", SqlDbType.VarChar, 20, "TEL1"))
        cmd.Parameters.Add(New SqlParameter("@TEL2", SqlDbType.VarChar, 20, "TEL2"))
        cmd.Parameters.Add(New SqlParameter("@Mobile", SqlDbType.VarChar, 10, "Mobile"))
        cmd.Parameters.Add(New SqlParameter("@Address1", SqlDbType.VarChar, 100, "Address1"))
        cmd.Parameters.Add(New SqlParameter("@Address2", SqlDbType.VarChar, 100, "Address2"))
        cmd.Parameters.Add(New SqlParameter("@Fax", SqlDbType.VarChar, 20, "Fax"))
        cmd.Parameters.Add(New SqlParameter("@RankNo", SqlDbType.VarChar, 1, "RankNo"))
        cmd.Parameters.Add(New SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
    End Sub

    ''' <summary>
    ''' Adds no parameters; only the customer table is written by this class.
    ''' </summary>
    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlCommand)
    End Sub

    ''' <summary>
    ''' Returns the next CustomerID. The highest existing ID, or the highest one starting with the
    ''' trimmed prefix, is passed to Utility.AutoIncreseNo; if none is found or the query fails, the
    ''' fallback at the end applies.
    ''' </summary>
    Function AddCustomerID(ByVal strCriterial As String) As String
        Dim cmd As SqlCommand
        Dim sdrCustomerID As SqlDataReader = Nothing
        Dim objUtility As New Utility()
        Dim SQLcon As New SqlConnection(ConnectionString)
        Dim strSQL As New System.Text.StringBuilder

        Dim strReturn As String = ""

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT MAX(CustomerID) AS MaxID  From QBF110  ")
        End With

        strCriterial = strCriterial.Trim
        If strCriterial <> "" Then
            ' Only the prefix length enters the SQL text. For prefix "C0" the condition is
            ' LEFT(CustomerID,2)=@Criterial, with "C0" sent as the parameter.
            strSQL.Append("WHERE LEFT(CustomerID," & strCriterial.Length.ToString & ")=@Criterial")
        End If

        Try
            SQLcon.Open()
            cmd = New SqlCommand(strSQL.ToString, SQLcon)
            If strCriterial <> "" Then
                cmd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
            End If
            sdrCustomerID = cmd.ExecuteReader(CommandBehavior.SingleRow)
            With sdrCustomerID
                If .Read Then
                    ' MAX with no matching rows yields one NULL row, which leaves strReturn empty
                    ' and leads to the fallback.
                    If Not TypeOf .Item("MaxID") Is System.DBNull Then
                        strReturn = CStr(.Item("MaxID")).Trim
                        strReturn = objUtility.AutoIncreseNo(strReturn)
                    End If
                End If
                .Close()
            End With

            SQLcon.Close()

        Catch Err As SqlException
            ' Errors are recorded, not rethrown, so the method still returns a fallback key.
            SetErrorMsg(Err.Message, Err.Number)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
        Finally
            If Not sdrCustomerID Is Nothing Then sdrCustomerID.Close()
            SQLcon.Close()
        End Try
        ' Fallback is "0001" when there is no prefix; otherwise it is the prefix run through
        ' Utility.FullString with 10.
        If strReturn = "" Then
            If strCriterial = "" Then
                strReturn = "0001"
            Else
                strReturn = strCriterial
                strReturn = objUtility.FullString(strReturn, 10)
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Add, delete and modify share UpdateDataSet, since the adapter picks the command for each row
    ''' from its RowState.
    ''' </summary>
    Protected Overrides Function RunAddData(ByRef inDS As DataSet) As Boolean
        Dim bolAddData As Boolean
        Try
            bolAddData = UpdateDataSet(inDS)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
            bolAddData = False
        End Try
        Return bolAddData
    End Function
    Protected Overrides Function RunDeleteData(ByRef inDS As DataSet) As Boolean
        Dim bolDeleteData As Boolean
        Try
            bolDeleteData = UpdateDataSet(inDS)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
            bolDeleteData = False
        End Try
        Return bolDeleteData
    End Function

    Protected Overrides Function RunModifyData(ByRef inDS As DataSet) As Boolean
        Dim bolModifyData As Boolean
        Try
            bolModifyData = UpdateDataSet(inDS)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
            bolModifyData = False
        End Try
        Return bolModifyData
    End Function

    Protected Overrides Function UpdateDataSet(ByRef inDS As DataSet) As Boolean
        Const TableName As String = MasterTableName
        Dim bolReturn As Boolean = False

        ' Returns False for a missing DataSet.
        If inDS Is Nothing Then Exit Function

        Try
            If sdaQBF110 Is Nothing Then CreateDataSet()
            ' Only the QBF110 table is written; the rank table loaded by CreateDataSet is left
            ' out. The method returns True only if the update raises no exception.
            sdaQBF110.Update(inDS, TableName)
            bolReturn = True
        Catch Err As SqlException
            SetErrorMsg(Err.Message, Err.Number)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
        End Try

        Return bolReturn
    End Function

    ''' <summary>
    ''' Delegates the key check to Utility along with this table's name.
    ''' </summary>
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim objU As New Utility
        Return objU.RunCheckDuplicate(MasterTableName, xValue)
    End Function

End Class
