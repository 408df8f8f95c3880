' Reads, numbers and saves rows of the QBF100 table, which holds RankNo and RankName pairs.
' Callers set the write-only filter properties and then call CreateDataSet. CreateDataSet fills
' the table through the shared adapter, then has SetSqlCommand attach insert, delete and update
' commands to that same adapter. The Run*Data methods push changed rows back through those
' commands via UpdateDataSet, so CreateDataSet has to run first on the same instance. AddRankNo
' proposes the next key from the highest existing one, and CheckDuplicate hands key checks to
' Utility.
Imports System.Data.SqlClient

Public Class QBF100
    Inherits DALBase


    Private Const MasterTableName As String = "QBF100"

    ''' <summary>
    ''' Shared by CreateDataSet, SetSqlCommand and UpdateDataSet. CreateDataSet replaces it with a
    ''' new select adapter, and its insert, delete and update commands exist only after
    ''' SetSqlCommand has run.
    ''' </summary>
    Dim sdaQBF100 As New SqlDataAdapter

    Dim mStrBegID As String = ""
    ''' <summary>
    ''' With BegID left empty and this default, the range filter takes in every RankNo that sorts
    ''' below Chr(255).
    ''' </summary>
    Dim mStrEndID As String = Chr(255)
    Dim mStrRankName As String = ""

    Public WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property

    Public WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Chr(255) is appended so that keys beginning with the end value stay in range. EndID
            ' "05" becomes "05"+Chr(255), which under ordinary ordering sorts after both "05" and
            ' "0512".
            mStrEndID = Value & Chr(255)
        End Set
    End Property

    Public WriteOnly Property RankName()
        Set(ByVal Value)
            mStrRankName = Value
        End Set
    End Property

    Public Overrides Function CreateDataSet() As DataSet
        Dim ds As DataSet = New dsQBF100
        Dim strSQL As New System.Text.StringBuilder

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT RankNo,RankName FROM QBF100 ")
            .Append("WHERE RankNo >=@BegID And RankNo <=@EndID ")
            .Append("And RankName LIKE @RankName ")
            .Append("ORDER BY RankNo ")

            ' The adapter is rebuilt on every call, so commands from an earlier call are dropped
            ' until SetSqlCommand runs again below.
            sdaQBF100 = New SqlDataAdapter(.ToString, ConnectionString)
        End With
        With sdaQBF100.SelectCommand.Parameters
            .Add("@BegID", SqlDbType.VarChar, 16).Value = mStrBegID
            .Add("@EndID", SqlDbType.VarChar, 16).Value = mStrEndID
            ' The value is wrapped in % for a contains match, so an empty RankName matches every
            ' non-null name. The size 22 leaves room for the column's 20 characters plus the two
            ' wildcards.
            .Add("@RankName", SqlDbType.VarChar, 22).Value = "%" & mStrRankName & "%"
        End With

        ' Filling under MasterTableName lets UpdateDataSet find the same table later.
        sdaQBF100.Fill(ds, MasterTableName)

        ' Must follow the adapter rebuild above, because it attaches the write commands to the
        ' current sdaQBF100.
        SetSqlCommand()
        Return ds
    End Function
    ''' <summary>
    ''' Builds the three write commands on one connection and stores them on sdaQBF100. The
    ''' connection is closed before returning, and the adapter opens it itself when Update runs.
    ''' </summary>
    Protected Overrides Sub SetSqlCommand()
        Dim SQLcon As New SqlConnection(ConnectionString)
        Dim cmd As New SqlCommand
        Dim strSQL As New System.Text.StringBuilder

        SQLcon.Open()

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("INSERT INTO QBF100(RankNo, RankName) ")
            .Append("VALUES (@RankNo, @RankName ) ")

            cmd = New SqlCommand(.ToString, SQLcon)
        End With
        AddMasterParameters(cmd)
        sdaQBF100.InsertCommand = cmd

        '------------------------------------------------------------------------------------------

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("DELETE FROM QBF100 WHERE RankNo = @RankNo")
            cmd = New SqlCommand(.ToString, SQLcon)
        End With
        With cmd.Parameters
            .Add("@RankNo", SqlDbType.VarChar, 16, "RankNo")
            ' Delete locates the row by its key as originally loaded, so a row whose key was
            ' edited before deletion still matches the stored row.
            .Item("@RankNo").SourceVersion = DataRowVersion.Original
        End With
        sdaQBF100.DeleteCommand = cmd
        '------------------------------------------------------------------------------------------
        With strSQL
            .Remove(0, strSQL.Length)
            .Append("UPDATE QBF100 SET RankNo = @RankNo, RankName = @RankName ")
            .Append("WHERE(RankNo = @oldRankNo) ")

            cmd = New SqlCommand(.ToString, SQLcon)
        End With
        AddMasterParameters(cmd)
        ' @RankNo carries the row's current key and @oldRankNo the original one. Renaming A to B
        ' therefore runs SET RankNo = 'B' WHERE RankNo = 'A'.
        cmd.Parameters.Add(New SqlParameter("@oldRankNo", SqlDbType.VarChar, 16, ParameterDirection.Input, _
               False, 0, 0, "RankNo", DataRowVersion.Original, Nothing))

        sdaQBF100.UpdateCommand = cmd

        SQLcon.Close()
    End Sub

    Protected Overrides Sub AddMasterParameters(ByVal cmd As SqlCommand)
        ' Each parameter is bound to its source column, so the adapter copies that column's
        ' current value from every row it sends.
        cmd.Parameters.Add(New SqlParameter("@RankNo", SqlDbType.VarChar, 16, "RankNo"))
        cmd.Parameters.Add(New SqlParameter("@RankName", SqlDbType.VarChar, 20, "RankName"))
    End Sub

    ''' <summary>
    ''' Adds no parameters; only the master table is written by this class.
    ''' </summary>
    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlCommand)
    End Sub

    ''' <summary>
    ''' Returns the next RankNo, optionally within a key prefix. The highest existing key, or the
    ''' highest one with that prefix, goes through Utility.AutoIncreseNo; if none is found or the
    ''' query fails, the fallback at the end applies.
    ''' </summary>
    Function AddRankNo(ByVal strCriterial As String) As String
        Dim cmd As SqlCommand
        Dim sdrRankNo As SqlDataReader = Nothing
        Dim objUtility As New Utility()
        Dim SQLcon As New SqlConnection(ConnectionString)
        Dim strSQL As New System.Text.StringBuilder

        Dim strReturn As String = ""

        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT MAX(RankNo) AS MaxID  From QBF100  ")
        End With

        strCriterial = strCriterial.Trim
        If strCriterial <> "" Then
            ' Only the prefix length enters the SQL text, as a number; the prefix itself is sent
            ' as a parameter. For " 3 " the filter becomes LEFT(RankNo,1)=@Criterial with the
            ' value "3".
            strSQL.Append("WHERE LEFT(RankNo," & strCriterial.Length.ToString & ")=@Criterial")
        End If

        Try
            SQLcon.Open()
            cmd = New SqlCommand(strSQL.ToString, SQLcon)
            If strCriterial <> "" Then
                cmd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
            End If
            sdrRankNo = cmd.ExecuteReader(CommandBehavior.SingleRow)
            With sdrRankNo
                If .Read Then
                    ' MAX over no matching rows still returns one row holding NULL, which leaves
                    ' strReturn empty.
                    If Not TypeOf .Item("MaxID") Is System.DBNull Then
                        strReturn = CStr(.Item("MaxID")).Trim
                        strReturn = objUtility.AutoIncreseNo(strReturn)
                    End If
                End If
                .Close()
            End With

            SQLcon.Close()

        Catch Err As SqlException
            ' Errors are recorded rather than rethrown, so the caller still gets the fallback
            ' value below.
            SetErrorMsg(Err.Message, Err.Number)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
        Finally
            If sdrRankNo IsNot Nothing Then sdrRankNo.Close()
            SQLcon.Close()
        End Try
        ' Fallback is "1" when there is no prefix; otherwise it is the prefix passed through
        ' Utility.FullString with 1.
        If strReturn = "" Then
            If strCriterial = "" Then
                strReturn = "1"
            Else
                strReturn = strCriterial
                strReturn = objUtility.FullString(strReturn, 1)
            End If
        End If
        Return strReturn
    End Function


    ''' <summary>
    ''' Add, delete and modify all go through UpdateDataSet, because the adapter picks the insert,
    ''' delete or update command for each row from its RowState.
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

        ' A missing DataSet returns False without touching the database.
        If inDS Is Nothing Then Exit Function

        Try
            If sdaQBF100 Is Nothing Then CreateDataSet()
            ' Sends only the added, changed or deleted rows of the QBF100 table. The method
            ' returns True only if this raises no exception; errors go to SetErrorMsg and it
            ' returns False.
            sdaQBF100.Update(inDS, TableName)
            bolReturn = True
        Catch Err As SqlException
            SetErrorMsg(Err.Message, Err.Number)
        Catch Err As Exception
            SetErrorMsg(Err.Message)
        End Try

        Return bolReturn
    End Function

    ''' <summary>
    ''' Hands the key check to Utility along with this table's name; what counts as a duplicate is
    ''' decided there.
    ''' </summary>
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim objU As New Utility
        Return objU.RunCheckDuplicate(MasterTableName, xValue)
    End Function

End Class
