' Reads and writes categories in the QBF200 table and hands out the next category number. BegID,
' EndID and CategoryName store filters that CreateDataSet binds into its SELECT. CreateDataSet
' then calls SetSqlCommand so the shared adapter sdaQBF200 also has insert, delete and update
' commands. The add, delete and modify entry points all go through UpdateDataSet, which builds
' those commands first when CreateDataSet has not yet run.
Imports System.Text
Imports System.Data.SqlClient


Public Class QBF200
	Inherits DALBase

    Private Const MasterTableName As String = "QBF200"

    Dim sdaQBF200 As New System.Data.SqlClient.SqlDataAdapter
    Dim mStrBegID As String = ""
    ''' <summary>
    ''' Default upper bound for CategoryNo, used until EndID is set.
    ''' </summary>
    Dim mStrEndID As String = Chr(255)
    Dim mStrCategoryName As String = ""

    WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property

    WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Adding Chr(255) keeps category numbers that start with the given value in range:
            ' EndID "05" becomes "05" & Chr(255), so "0512" still falls under it.
            mStrEndID = Value & Chr(255)
        End Set
    End Property

    ''' <summary>
    ''' Takes an Object but stores it in a string field, so the value is converted to a string on
    ''' assignment.
    ''' </summary>
    WriteOnly Property CategoryName() As Object
        Set(ByVal Value As Object)
            mStrCategoryName = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the QBF200 table of a dsQBF200 dataset with categories in the CategoryNo range whose
    ''' name contains CategoryName, in number order, then prepares the write commands.
    ''' </summary>
    Public Overrides Function CreateDataSet() As System.Data.DataSet

        Dim ds As New dsQBF200
        Dim strSqlCmd As New StringBuilder

        With strSqlCmd
            .Remove(0, strSqlCmd.Length)
            .Append("SELECT CategoryNo,CategoryName,Notes FROM QBF200 ")
            .Append("WHERE CategoryNo >=@BegID And CategoryNo <=@EndID ")
            .Append("And CategoryName LIKE @CategoryName ")
            .Append("ORDER BY CategoryNo ")

            sdaQBF200 = New SqlDataAdapter(.ToString, ConnectionString)


            With sdaQBF200.SelectCommand.Parameters
                .Add("@BegID", SqlDbType.VarChar, 10).Value = mStrBegID
                .Add("@EndID", SqlDbType.VarChar, 10).Value = mStrEndID
                ' An empty CategoryName gives '%%', which matches every non-NULL name.
                .Add("@CategoryName", SqlDbType.VarChar, 100).Value = "%" & mStrCategoryName & "%"
            End With

            sdaQBF200.Fill(ds, MasterTableName)

            ' Must follow the adapter replacement above, since SetSqlCommand attaches its commands
            ' to the current sdaQBF200.
            SetSqlCommand()
            Return ds
        End With
    End Function

#Region "SQL Command"
    Protected Overrides Sub SetSqlCommand()
        Dim cmd As New SqlCommand
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim strSqlCmd As New StringBuilder

        cn.Open()

        With strSqlCmd

            'Insert command
            .Remove(0, strSqlCmd.Length)
            .Append("INSERT INTO QBF200(CategoryNo, CategoryName,Notes) ")
            .Append("VALUES (@CategoryNo, @CategoryName,@Notes ) ")
            cmd = New SqlCommand(strSqlCmd.ToString, cn)
            AddMasterParameters(cmd)
            sdaQBF200.InsertCommand = cmd


            'Delete command
            .Remove(0, strSqlCmd.Length)
            ' The key is bound to the original CategoryNo so the row that was loaded is the one
            ' deleted.
            .Append("DELETE FROM QBF200 WHERE CategoryNo = @CategoryNo")
            cmd = New SqlCommand(strSqlCmd.ToString, cn)
            With cmd.Parameters
                .Add("@CategoryNo", SqlDbType.VarChar, 10, "CategoryNo")
                .Item("@CategoryNo").SourceVersion = DataRowVersion.Original
            End With
            sdaQBF200.DeleteCommand = cmd

            'UPDATE command
            .Remove(0, strSqlCmd.Length)
            ' CategoryNo itself may change. The WHERE clause uses @oldCategoryNo, bound to the
            ' original version, so a renumbered row is still found by its previous key.
            .Append("UPDATE QBF200 SET CategoryNo = @CategoryNo, CategoryName = @CategoryName , Notes = @Notes ")
            .Append("WHERE(CategoryNo = @oldCategoryNo) ")
            cmd = New SqlCommand(strSqlCmd.ToString, cn)
            AddMasterParameters(cmd)
            With cmd.Parameters
                .Add(New SqlParameter("@oldCategoryNo", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CategoryNo", DataRowVersion.Original, Nothing))
            End With
            sdaQBF200.UpdateCommand = cmd

            cn.Close()

        End With

    End Sub

    ''' <summary>
    ''' Used by both insert and update; each parameter reads the current value of the column with
    ''' the same name.
    ''' </summary>
    Protected Overrides Sub AddMasterParameters(ByVal cmd As SqlCommand)
        With cmd.Parameters
            .Add(New SqlParameter("@CategoryNo", SqlDbType.VarChar, 10, "CategoryNo"))
            .Add(New SqlParameter("@CategoryName", SqlDbType.VarChar, 100, "CategoryName"))
            .Add(New SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
        End With
    End Sub

    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlCommand)
        'Not applicable
    End Sub

#End Region

    ''' <summary>
    ''' Returns the next CategoryNo: the largest number with the given prefix, passed through
    ''' AutoIncreseNo.
    ''' </summary>
    Public Function AddCategoryNo(ByVal strCriterial As String) As String
        'The following are the method for Business Object to call
        'in order to get the latest No
        'use the proper select command to find the latest No
        'if the id is number: (1) Add '0' in front of it until the length is 10
        '                     (2) Add 1 to the ID

        Dim objUtility As New Utility

        Dim strSqlCmd As New StringBuilder
        Dim strNewID As String = ""
        Dim cmdAdd As SqlCommand
        Dim rstData As SqlDataReader

        Dim cn As SqlConnection = New SqlConnection(ConnectionString)

        With strSqlCmd
            .Remove(0, strSqlCmd.Length)
            .Append("SELECT MAX(CategoryNo) AS MaxID " & " From QBF200  ")
            strCriterial = strCriterial.Trim
            If strCriterial <> "" Then
                ' A prefix such as "C" adds WHERE LEFT(CategoryNo,1)=@Criterial, so only numbers
                ' starting with it count toward the maximum.
                .Append("WHERE LEFT(CategoryNo," & strCriterial.Length.ToString & ")=@Criterial")
            End If
        End With

        Try

            cn.Open()

            cmdAdd = New SqlCommand(strSqlCmd.ToString, cn)
            If strCriterial <> "" Then
                cmdAdd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
            End If
            rstData = cmdAdd.ExecuteReader(System.Data.CommandBehavior.CloseConnection)

            If rstData.Read Then
                ' MAX returns NULL when no row matches, which leaves strNewID empty.
                If TypeOf rstData.Item("MaxID") Is DBNull Then
                   Else
                    strNewID = CStr(rstData("MaxID")).Trim
                    strNewID = objUtility.AutoIncreseNo(strNewID)
                End If
            End If
            rstData.Close()
            ' Close can be called on an already closed SqlConnection without error, so the Finally
            ' close also covers the error paths.
            cn.Close()

        Catch oSqlException As System.Data.SqlClient.SqlException
            SetErrorMsg(oSqlException.Message, oSqlException.Number)

        Catch ex As Exception
            SetErrorMsg(ex.Message)
        Finally
            cn.Close()
        End Try

        ' strNewID is also empty after a caught error, so a number is returned even when the query
        ' failed. With no prefix it is "0001"; otherwise it is built from the prefix by FullString
        ' with length 10.
        If strNewID = "" Then
            If strCriterial = "" Then
                strNewID = "0001"
            Else
                strNewID = strCriterial
                strNewID = objUtility.FullString(strNewID, 10)
            End If
        End If

        Return strNewID
    End Function

#Region " Update DB "
    ''' <summary>
    ''' Add, delete and modify all share UpdateDataSet; any exception that escapes it is recorded
    ''' and reported as False.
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

        ' A missing dataset returns False without a database call.
        If inDS Is Nothing Then Exit Function

        Dim strTableName As String

        strTableName = MasterTableName

        blnDone = False
        Try
            ' The commands are built on first use by calling CreateDataSet and discarding its
            ' dataset; this also runs the category query with the stored filters.
            If sdaQBF200.InsertCommand Is Nothing Then
                CreateDataSet()
            End If
            ' Update picks the insert, delete or update command from each row's state in the
            ' QBF200 table.
            sdaQBF200.Update(inDS, strTableName)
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
    ''' Passes this table's name and the value to Utility.RunCheckDuplicate.
    ''' </summary>
    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim obj As New Utility
        Return obj.RunCheckDuplicate(MasterTableName, xValue)
    End Function
End Class
