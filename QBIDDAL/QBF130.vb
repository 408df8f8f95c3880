' Reads sites from table QBF130 into a typed dataset, saves changes back, and proposes the next
' SiteNo. The keys are handled as single characters throughout: the range, delete, update and
' insert parameters all have size 1. The write-only properties feed filter values to
' CreateDataSet, which fills the dataset and then calls SetSqlCommand to attach INSERT, UPDATE and
' DELETE commands to the adapter. UpdateDataSet depends on those commands, so CreateDataSet must
' run first, and failures go to SetErrorMsg instead of being thrown.
Imports System.Data.SqlClient
Imports QBOSSIDAL
Public Class QBF130
    Inherits DALBase
    ' *****************************************************************
    ' *  Table Name :QBF130 (Sites)                                   *
    ' *****************************************************************
    Private Const MasterTableName As String = "QBF130"
    Private sdaQBF130 As System.Data.SqlClient.SqlDataAdapter = New SqlDataAdapter
    ' Begin Code and End Code varible
    Private mStrBegID As String = ""
    ''' <summary>
    ''' An unset EndID leaves Chr(255) as the upper bound of the SiteNo range.
    ''' </summary>
    Private mStrEndID As String = Chr(255)
    Private mStrSiteName As String = ""
    ' Begin_Code and End_Code attributes
    WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property
    WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' The Chr(255) suffix lets SiteNo values that begin with the given end value still
            ' compare as less than or equal to it.
            mStrEndID = Value & Chr(255)
        End Set
    End Property
    WriteOnly Property SiteName()
        Set(ByVal Value)
            mStrSiteName = Value
        End Set
    End Property
    ' Create and fetch a dataset
    Public Overrides Function CreateDataSet() As DataSet
        Dim inDs As New dsQBF130
        Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim prmCollection As SqlParameterCollection

        ' Dont code here
        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT SiteNo,SiteName,Notes FROM QBF130 ")
            ' The range is inclusive, and an empty BegID puts no lower limit on SiteNo.
            .Append("WHERE SiteNo >=@BegID And SiteNo <=@EndID ")
            .Append("And SiteName LIKE @SiteName ")
            .Append("ORDER BY SiteNo ")
        End With
        ' A fresh adapter replaces the previous one each time, so SetSqlCommand has to run
        ' afterwards to give it write commands again.
        sdaQBF130 = New SqlDataAdapter(strSQL.ToString, ConnectionString)
        prmCollection = sdaQBF130.SelectCommand.Parameters
        With inDs
            prmCollection.Add("@BegID", SqlDbType.NVarChar, 1).Value = mStrBegID
            prmCollection.Add("@EndID", SqlDbType.NVarChar, 1).Value = mStrEndID
            ' The % wildcards on both sides make an empty SiteName filter match every non-null
            ' name.
            prmCollection.Add("@SiteName", SqlDbType.NVarChar, 22).Value = "%" & mStrSiteName & "%"
            sdaQBF130.Fill(inDs, MasterTableName)
        End With
        ' Don't modify the syntax
        SetSqlCommand()
        Return inDs
    End Function
    ' Set the InsertCommand,UpdateCommand and DeleteCommand of Master Table
    Protected Overrides Sub SetSqlCommand()
        ' One connection is shared by all three commands and is closed when this method ends. The
        ' adapter reopens it for each Update.
        Dim cnt As New System.Data.SqlClient.SqlConnection(ConnectionString)
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As New System.Text.StringBuilder
        'Insert Command
        cnt.Open()
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("INSERT INTO QBF130(SiteNo, SiteName,Notes) ")
        strSQL.Append("VALUES (@SiteNo, @SiteName,@Notes ) ")
        cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
        AddMasterParameters(cmd)
        sdaQBF130.InsertCommand = cmd

        'Delete Command
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("DELETE FROM QBF130 WHERE SiteNo = @SiteNo")
        cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
        cmd.Parameters.Add("@SiteNo", SqlDbType.NVarChar, 1, "SiteNo")
        ' Deleting uses the Original SiteNo so that a row whose key was changed in memory is still
        ' matched in the table.
        cmd.Parameters("@SiteNo").SourceVersion = System.Data.DataRowVersion.Original
        sdaQBF130.DeleteCommand = cmd

        'Update Command
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("UPDATE QBF130 SET SiteNo = @SiteNo, SiteName = @SiteName , Notes = @Notes ")
        ' Because SiteNo is also set, an edited key is written through @SiteNo while the row is
        ' found by its loaded value in @oldSiteNo.
        strSQL.Append("WHERE(SiteNo = @oldSiteNo) ")
        cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
        AddMasterParameters(cmd)
        ' @oldSiteNo reads the Original version of SiteNo, the value the row had when it was
        ' filled.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@oldSiteNo", SqlDbType.NVarChar, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SiteNo", System.Data.DataRowVersion.Original, Nothing))
        sdaQBF130.UpdateCommand = cmd
        ' Close the dataconnection 
        cnt.Close()
    End Sub
    ' Add Master table parameter
    Protected Overrides Sub AddMasterParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
        ' These mappings let the adapter copy each changed row's current column values into the
        ' INSERT and UPDATE commands.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SiteNo", SqlDbType.NVarChar, 1, "SiteNo"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SiteName", SqlDbType.NVarChar, 20, "SiteName"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.NVarChar, 50, "Notes"))
    End Sub
    'Add detail table parameter
    Protected Overrides Sub AddDetailParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
    End Sub
    ' Add the master table key and return the key
    Public Function AddSiteNo(ByVal strCriterial As String) As String
        Dim mUtility As New Utility
        Dim cnt As New SqlConnection(ConnectionString)
        Dim strSQL As New System.Text.StringBuilder
        Dim sdr As SqlClient.SqlDataReader = Nothing
        Dim cmd As SqlClient.SqlCommand
        Dim strID As String = ""
        strSQL.Remove(0, strSQL.Length)
        ' This finds the largest SiteNo overall, or only among values starting with the given
        ' prefix when one is passed.
        strSQL.Append("SELECT MAX(SiteNo) AS MaxID  From QBF130  ")
        strCriterial = strCriterial.Trim
        If strCriterial <> "" Then
            ' The prefix length is placed in the SQL text and the prefix value travels as
            ' @Criterial.
            strSQL.Append("WHERE LEFT(SiteNo," & strCriterial.Length.ToString & ")=@Criterial")
        End If
        Try
            cnt.Open()
            cmd = New SqlCommand(strSQL.ToString, cnt)
            If strCriterial <> "" Then
                cmd.Parameters.Add("@Criterial", SqlDbType.NVarChar, strCriterial.Length).Value = strCriterial
            End If
            ' Closing the reader also closes the connection because of CloseConnection.
            sdr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If sdr.Read Then
                ' A NULL maximum means no row matched, which leaves strID empty for the fallback
                ' below.
                If Not TypeOf sdr("MaxID") Is System.DBNull Then
                    strID = CStr(sdr("MaxID")).Trim
                    strID = mUtility.AutoIncreseNo(strID)
                End If
            End If
            sdr.Close()
            cnt.Close()
        Catch myerror As System.Data.SqlClient.SqlException
            ' Errors are recorded and execution continues, so the caller still gets a fallback ID.
            SetErrorMsg(myerror.Message, myerror.Number)
        Catch e As Exception
            SetErrorMsg(e.Message)
        Finally
            If Not sdr Is Nothing Then sdr.Close()
            cnt.Close()
        End Try
        If strID = "" Then
            If strCriterial = "" Then
                ' For an empty table with no prefix, the proposed SiteNo is "1".
                strID = "1"
            Else
                strID = strCriterial
                ' When a prefix matches nothing, it is passed through FullString with a length of
                ' 1 to form the ID.
                strID = mUtility.FullString(strID, 1)
            End If
        End If
        Return strID

    End Function
    Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            ' Add, delete and modify all reach the same adapter Update, which picks the command
            ' from each row's state.
            RunAddData = UpdateDataSet(inDS)
        Catch e As Exception
            SetErrorMsg(e.Message)
            RunAddData = False
        End Try
    End Function
    Protected Overrides Function RunDeleteData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            Return UpdateDataSet(inDS)
        Catch e As Exception
            SetErrorMsg(e.Message)
            RunDeleteData = False
        End Try
    End Function

    Protected Overrides Function RunModifyData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            Return UpdateDataSet(inDS)
        Catch e As Exception
            SetErrorMsg(e.Message)
            RunModifyData = False
        End Try
    End Function

    'Update the record(s) to Database
    Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean
        ' A missing dataset returns False without touching the database.
        If inDS Is Nothing Then
            Exit Function
        End If
        Dim SourceTable As String
        Dim bolOK As Boolean = False

        SourceTable = MasterTableName
        Try
            If sdaQBF130 Is Nothing Then
                CreateDataSet()
            End If
            ' Only Added, Modified and Deleted rows of the QBF130 table are sent to the database.
            sdaQBF130.Update(inDS, SourceTable)
            bolOK = True
        Catch myerror As System.Data.SqlClient.SqlException
            SetErrorMsg(myerror.Message, myerror.Number)
        Catch e As Exception
            SetErrorMsg(e.Message)
        End Try
        Return bolOK
    End Function
    ' Check whether the SiteNo exists
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim mUtility As New Utility
        ' Utility performs the check using this table's name and the given value.
        Return mUtility.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
