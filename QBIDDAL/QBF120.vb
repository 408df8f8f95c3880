' Reads suppliers from table QBF120 into a typed dataset and writes row changes back through the
' same SqlDataAdapter, and also proposes the next SupplierID. The write-only properties hold
' filter values that CreateDataSet binds to its SELECT. CreateDataSet then calls SetSqlCommand,
' which attaches the INSERT, UPDATE and DELETE commands to the adapter. UpdateDataSet relies on
' those commands, so CreateDataSet must run on an instance before RunAddData, RunModifyData or
' RunDeleteData. Errors are passed to SetErrorMsg and reported through a False or fallback result
' instead of being thrown.
Imports System.Data.SqlClient
Imports QBOSSIDAL
Public Class QBF120
    Inherits DALBase
    ' *****************************************************************
    ' *  Table Name :QBF120 (Suppliers)                               *
    ' *****************************************************************
    Private Const MasterTableName As String = "QBF120"
    Private sdaQBF120 As System.Data.SqlClient.SqlDataAdapter = New SqlDataAdapter
    ' Begin Code and End Code varible
    Private mStrBegID As String = ""
    ''' <summary>
    ''' The default upper bound is Chr(255), so if EndID is never set, the range filter in
    ''' CreateDataSet reaches above ordinary text IDs.
    ''' </summary>
    Private mStrEndID As String = Chr(255)
    Private mStrSupplierName As String = ""
    Private mStrEmail As String = ""
    Private mStrTEL As String = ""
    Private mStrMobile As String = ""
    Private mStrAddress As String = ""
    ' Begin_Code and End_Code attributes
    WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property
    WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Appending Chr(255) lets IDs that only start with the end value still pass SupplierID
            ' <= @EndID. For example, an end value of "S01" becomes "S01" & Chr(255), so "S0105"
            ' is included wherever that character sorts after letters and digits.
            mStrEndID = Value & Chr(255)
        End Set
    End Property
    WriteOnly Property SupplierName()
        Set(ByVal Value)
            mStrSupplierName = Value
        End Set
    End Property
    WriteOnly Property TEL() As String
        Set(ByVal Value As String)
            mStrTEL = Value
        End Set
    End Property
    WriteOnly Property Mobile() As String
        Set(ByVal Value As String)
            mStrMobile = Value
        End Set
    End Property
    WriteOnly Property Address() As String
        Set(ByVal Value As String)
            mStrAddress = Value
        End Set
    End Property
    WriteOnly Property Email() As String
        Set(ByVal Value As String)
            mStrEmail = Value
        End Set
    End Property
    ' Create and fetch a dataset
    Public Overrides Function CreateDataSet() As DataSet
        ' Rows are loaded into the MasterTableName table of this typed dataset, and UpdateDataSet
        ' later writes back from that same table name.
        Dim inDs As New dsQBF120
        Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim prmCollection As SqlParameterCollection

        ' Dont code here
        With strSQL
            .Remove(0, strSQL.Length)
            .Append("SELECT SupplierID, SupplierName, " & _
                " Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, " & _
                " Notes FROM QBF120 ")
            ' The ID range is inclusive at both ends; with BegID left empty, the lower bound
            ' admits every ID.
            .Append("WHERE SupplierID >=@BegID And SupplierID <=@EndID ")
            .Append("And SupplierName LIKE @SupplierName ")
            .Append("And Email LIKE @Email ")
            ' One telephone filter is tested against both TEL1 and TEL2, so a match in either
            ' column keeps the row.
            .Append("And (TEL1 LIKE @TEL OR TEL2 LIKE @TEL ) ")
            ' Mobile is an exact match rather than a LIKE, and an empty Mobile value switches this
            ' condition off through the OR.
            .Append("And (Mobile = @Mobile OR @Mobile ='') ")
            .Append("And (Address1 LIKE @Address OR Address2 LIKE @Address) ")
            .Append("ORDER BY SupplierID ")
        End With
        ' A new adapter is built on every call, so any commands attached earlier are lost until
        ' SetSqlCommand runs again below.
        sdaQBF120 = New SqlDataAdapter(strSQL.ToString, ConnectionString)
        prmCollection = sdaQBF120.SelectCommand.Parameters
        With inDs
            prmCollection.Add("@BegID", SqlDbType.NVarChar, 10).Value = mStrBegID
            prmCollection.Add("@EndID", SqlDbType.NVarChar, 10).Value = mStrEndID
            ' Each text filter is wrapped in % wildcards, so an empty filter becomes "%" and
            ' matches any non-null value in that column.
            prmCollection.Add("@SupplierName", SqlDbType.NVarChar, 22).Value = "%" & mStrSupplierName & "%"
            prmCollection.Add("@Email", SqlDbType.NVarChar, 102).Value = "%" & mStrEmail & "%"
            prmCollection.Add("@TEL", SqlDbType.NVarChar, 22).Value = "%" & mStrTEL & "%"
            prmCollection.Add("@Mobile", SqlDbType.NVarChar, 10).Value = mStrMobile
            prmCollection.Add("@Address", SqlDbType.NVarChar, 102).Value = "%" & mStrAddress & "%"

            ' Fill opens and closes the connection itself because it is given a closed one.
            sdaQBF120.Fill(inDs, MasterTableName)
        End With
        ' Don't modify the syntax
        SetSqlCommand()
        Return inDs
    End Function
    ' Set the InsertCommand,UpdateCommand and DeleteCommand of Master Table
    Protected Overrides Sub SetSqlCommand()
        ' All three commands share this one connection. It is closed at the end, and the adapter
        ' opens it again when Update runs.
        Dim cnt As New System.Data.SqlClient.SqlConnection(ConnectionString)
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As New System.Text.StringBuilder
        'Insert Command
        cnt.Open()
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("INSERT INTO QBF120(SupplierID, SupplierName, " & _
            " Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, Notes) ")
        strSQL.Append("VALUES (@SupplierID, @SupplierName, " & _
            " @Email, @TEL1, @TEL2, @Mobile, @Address1, @Address2, @Fax,  @Notes ) ")
        cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
        ' The INSERT takes every column from the current row values through the SourceColumn
        ' mappings added by AddMasterParameters.
        AddMasterParameters(cmd)
        sdaQBF120.InsertCommand = cmd

        'Delete Command
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("DELETE FROM QBF120 WHERE SupplierID = @SupplierID")
        cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
        cmd.Parameters.Add("@SupplierID", SqlDbType.NVarChar, 10, "SupplierID")
        ' The key is read from the Original row version, so a row whose SupplierID was edited
        ' before deletion is still found by its stored key.
        cmd.Parameters("@SupplierID").SourceVersion = System.Data.DataRowVersion.Original
        sdaQBF120.DeleteCommand = cmd

        'Update Command
        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("UPDATE QBF120 SET SupplierID = @SupplierID, SupplierName = @SupplierName, ")
        strSQL.Append("Email = @Email, TEL1 = @TEL1, TEL2 = @TEL2, Mobile = @Mobile, ")
        strSQL.Append("Address1 = @Address1, Address2 = @Address2, Fax = @Fax,  Notes = @Notes ")
        ' SupplierID appears in SET as well as in WHERE, so the key itself can be changed. The new
        ' value comes from the current version and the row is located through @oldSupplierID.
        strSQL.Append("WHERE(SupplierID = @oldSupplierID) ")
        cmd = New SqlClient.SqlCommand(strSQL.ToString, cnt)
        AddMasterParameters(cmd)
        ' @oldSupplierID is bound to the Original version of SupplierID, which is the key as it
        ' was loaded from the database.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@oldSupplierID", SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SupplierID", System.Data.DataRowVersion.Original, Nothing))
        sdaQBF120.UpdateCommand = cmd
        ' Close the dataconnection 
        cnt.Close()
    End Sub
    ' Add Master table parameter
    Protected Overrides Sub AddMasterParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
        ' Each parameter is mapped to a source column with the default Current version, so the
        ' adapter fills it from each changed row during Update.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SupplierID", SqlDbType.NVarChar, 10, "SupplierID"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@SupplierName", SqlDbType.NVarChar, 20, "SupplierName"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Email", SqlDbType.NVarChar, 100, "Email"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@TEL1", SqlDbType.NVarChar, 20, "TEL1"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@TEL2", SqlDbType.NVarChar, 20, "TEL2"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Mobile", SqlDbType.NVarChar, 10, "Mobile"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Address1", SqlDbType.NVarChar, 100, "Address1"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Address2", SqlDbType.NVarChar, 100, "Address2"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Fax", SqlDbType.NVarChar, 20, "Fax"))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.NVarChar, 50, "Notes"))
    End Sub
    'Add detail table parameter
    Protected Overrides Sub AddDetailParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
    End Sub
    ' Add the master table key and return the key
    Public Function AddSupplierID(ByVal strCriterial As String) As String
        Dim mUtility As New Utility
        Dim cnt As New SqlConnection(ConnectionString)
        Dim strSQL As New System.Text.StringBuilder
        Dim sdr As SqlClient.SqlDataReader = Nothing
        Dim cmd As SqlClient.SqlCommand
        Dim strID As String = ""
        strSQL.Remove(0, strSQL.Length)
        ' With no prefix this returns the highest SupplierID in the whole table; with a prefix
        ' only IDs starting with that prefix are considered.
        strSQL.Append("SELECT MAX(SupplierID) AS MaxID  From QBF120  ")
        strCriterial = strCriterial.Trim
        If strCriterial <> "" Then
            ' Only the prefix length is joined into the SQL text, while the prefix itself is
            ' passed as a parameter. For example, "S" gives LEFT(SupplierID,1)=@Criterial.
            strSQL.Append("WHERE LEFT(SupplierID," & strCriterial.Length.ToString & ")=@Criterial")
        End If
        Try
            cnt.Open()
            cmd = New SqlCommand(strSQL.ToString, cnt)
            If strCriterial <> "" Then
                cmd.Parameters.Add("@Criterial", SqlDbType.NVarChar, strCriterial.Length).Value = strCriterial
            End If
            ' CloseConnection makes closing the reader also close cnt. The later Close calls and
            ' the Finally block repeat this on both paths.
            sdr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If sdr.Read Then
                ' MAX returns NULL when no row matches, and strID then stays empty so the fallback
                ' below applies.
                If Not TypeOf sdr("MaxID") Is System.DBNull Then
                    strID = CStr(sdr("MaxID")).Trim
                    strID = mUtility.AutoIncreseNo(strID)
                End If
            End If
            sdr.Close()
            cnt.Close()
        Catch myerror As System.Data.SqlClient.SqlException
            ' Failures are only recorded here, and the method still returns a fallback ID built
            ' below.
            SetErrorMsg(myerror.Message, myerror.Number)
        Catch e As Exception
            SetErrorMsg(e.Message)
        Finally
            If Not sdr Is Nothing Then
                sdr.Close()
            End If
            cnt.Close()
        End Try
        If strID = "" Then
            If strCriterial = "" Then
                ' With no rows and no prefix, the first ID is "0001".
                strID = "0001"
            Else
                strID = strCriterial
                ' With no matching rows under a prefix, the proposed ID is the trimmed prefix
                ' passed through FullString with a length of 10.
                strID = mUtility.FullString(strID, 10)
            End If
        End If
        Return strID

    End Function
    Protected Overrides Function RunAddData(ByRef inDS As System.Data.DataSet) As Boolean
        Try
            ' The adapter chooses INSERT, UPDATE or DELETE from each row's state, so adding,
            ' deleting and modifying all go through the same call.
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
        ' Exit Function leaves the Boolean result at its default, False.
        If inDS Is Nothing Then
            Exit Function
        End If
        Dim SourceTable As String
        Dim bolOK As Boolean = False

        SourceTable = MasterTableName
        Try
            ' The field is assigned at construction and again in CreateDataSet. Until
            ' CreateDataSet has run, the adapter has no insert, update or delete commands.
            If sdaQBF120 Is Nothing Then
                CreateDataSet()
            End If
            ' Update writes only the rows whose state is not Unchanged, in the order the adapter
            ' visits them, and any SQL error stops it and falls to the Catch.
            sdaQBF120.Update(inDS, SourceTable)
            bolOK = True
        Catch myerror As System.Data.SqlClient.SqlException
            SetErrorMsg(myerror.Message, myerror.Number)
        Catch e As Exception
            SetErrorMsg(e.Message)
        End Try
        Return bolOK
    End Function
    ' Check whether the SupplierID exists
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim mUtility As New Utility
        ' The duplicate check is delegated to Utility, keyed by this table's name.
        Return mUtility.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
