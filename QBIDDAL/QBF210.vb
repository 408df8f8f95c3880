' Reads and writes rows of table QBF210 (BrandNo, BrandName, Notes) through the single
' SqlDataAdapter held in sdaQBF210. A caller sets the write-only criteria and calls CreateDataSet,
' which fills a dsQBF210 and then has SetSqlCommand attach insert, delete and update commands to
' that same adapter. The edited dataset then goes to RunAddData, RunDeleteData or RunModifyData,
' which all save through UpdateDataSet. AddBrandNo proposes the next BrandNo from the current
' maximum. Errors in these paths are recorded with SetErrorMsg rather than thrown.
Imports System.Data.SqlClient
Imports System.Text

Public Class QBF210
Inherits DALBase
Private Const MasterTableName As String = "QBF210"
Private sdaQBF210 As New SqlDataAdapter
'Criteria--------------------------------------------------
Private mStrBegID As String = ""
''' <summary>
''' Default upper bound for the BrandNo range: when EndID is never set, ordinary IDs compare below
''' Chr(255), so the range has no top.
''' </summary>
Private mStrEndID As String = Chr(255)
Private mStrBrandName As String = ""
'=============================================================
WriteOnly Property BegID() As String
Set(ByVal Value As String)
mStrBegID = Value
End Set
End Property

WriteOnly Property EndID() As String
Set(ByVal Value As String)
' Chr(255) is appended so that IDs which start with the given value stay in range. For example,
' EndID "B10" keeps "B105", because "B105" <= "B10" & Chr(255) when Chr(255) sorts after the other
' characters.
mStrEndID = Value & Chr(255)
End Set
End Property

WriteOnly Property BrandName() As Object
Set(ByVal Value As Object)
mStrBrandName = Value
End Set
End Property

'==============================================================
Public Overrides Function CreateDataSet() As DataSet
Dim ds As New dsQBF210
Dim sbSql As New StringBuilder
With sbSql
.Remove(0, sbSql.Length)
.Append("SELECT BrandNo,BrandName,Notes FROM QBF210 ")
.Append("WHERE BrandNo >=@BegID And BrandNo <=@EndID ")
.Append("And BrandName LIKE @BrandName ")
.Append("ORDER BY BrandNo ")
' A new adapter replaces the previous one on each call, so the commands from an earlier
' SetSqlCommand call are lost and must be built again below.
sdaQBF210 = New SqlDataAdapter(.ToString, ConnectionString)
End With

With sdaQBF210.SelectCommand.Parameters
.Add("@BegID", SqlDbType.VarChar, 10).Value = mStrBegID
.Add("@EndID", SqlDbType.VarChar, 10).Value = mStrEndID
' The name is wrapped in % for a contains match. An empty BrandName gives "%%", which matches
' every non-NULL name but no row whose BrandName is NULL.
.Add("@BrandName", SqlDbType.VarChar, 100).Value = "%" & mStrBrandName & "%"
End With
sdaQBF210.Fill(ds, QBF210.MasterTableName)
' This call must come after the adapter is constructed above, because the commands are attached to
' whichever adapter sdaQBF210 holds at that moment.
SetSqlCommand()
Return ds
End Function

Protected Overrides Sub SetSqlCommand()
Dim ConnectionCmd As New SqlConnection(ConnectionString)
Dim sqlCmd As New SqlCommand
Dim sbSql As New StringBuilder
ConnectionCmd.Open()
With sbSql
.Remove(0, sbSql.Length)
.Append("INSERT INTO QBF210(BrandNo, BrandName,Notes) ")
.Append("VALUES (@BrandNo, @BrandName,@Notes ) ")
sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
End With
AddMasterParameters(sqlCmd)
sdaQBF210.InsertCommand = sqlCmd
With sbSql
.Remove(0, sbSql.Length)
.Append("DELETE FROM QBF210 WHERE BrandNo = @BrandNo")
sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
End With
With sqlCmd.Parameters
' A deleted row carries only its Original values, so the key is bound to DataRowVersion.Original.
.Add("@BrandNo", SqlDbType.VarChar, 10, "BrandNo").SourceVersion = DataRowVersion.Original
End With
sdaQBF210.DeleteCommand = sqlCmd
With sbSql
.Remove(0, sbSql.Length)
.Append("UPDATE QBF210 SET BrandNo = @BrandNo, BrandName = @BrandName , Notes = @Notes ")
.Append("WHERE(BrandNo = @oldBrandNo) ")
sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
End With
AddMasterParameters(sqlCmd)
' @oldBrandNo reads the Original BrandNo, while @BrandNo from AddMasterParameters reads the
' Current one. A row whose key was edited is therefore found by its stored key and given the new
' key.
sqlCmd.Parameters.Add(New SqlParameter("@oldBrandNo", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BrandNo", DataRowVersion.Original, Nothing))
sdaQBF210.UpdateCommand = sqlCmd
ConnectionCmd.Close()
End Sub

    Protected Overrides Sub AddMasterParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
        cmd.Parameters.Add(New SqlParameter("@BrandNo", SqlDbType.VarChar, 10, "BrandNo"))
        cmd.Parameters.Add(New SqlParameter("@BrandName", SqlDbType.VarChar, 100, "BrandName"))
        cmd.Parameters.Add(New SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
    End Sub

    Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlClient.SqlCommand)
    End Sub

    Public Function AddBrandNo(ByVal strCriterial As String) As String
        Dim sqlCmd As SqlCommand
        Dim sqlCnn As New SqlConnection(ConnectionString)
        Dim Util As New QBIDDAL.Utility
        Dim sbSql As New StringBuilder
        Dim rd As SqlDataReader = Nothing
        Dim strNewID As String = ""
        With sbSql
            .Remove(0, sbSql.Length)
            .Append("SELECT MAX(BrandNo) AS MaxID  From QBF210  ")
        End With
        ' A trimmed prefix narrows the search. For "AB" the query becomes WHERE
        ' LEFT(BrandNo,2)=@Criterial, so only IDs that start with "AB" feed MAX.
        strCriterial = strCriterial.Trim
        If strCriterial <> "" Then
            sbSql.Append("WHERE LEFT(BrandNo," & strCriterial.Length.ToString & ")=@Criterial")
        End If
        Try
            sqlCnn.Open()
            sqlCmd = New SqlCommand(sbSql.ToString, sqlCnn)
            If strCriterial <> "" Then sqlCmd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
            rd = sqlCmd.ExecuteReader(CommandBehavior.SingleRow)
            If rd.Read Then
                If Not TypeOf rd("MaxID") Is DBNull Then
                    strNewID = CType(rd("MaxID"), String).Trim
                    strNewID = Util.AutoIncreseNo(strNewID)
                End If
            End If
            rd.Close()
            sqlCnn.Close()
        Catch oExcept As SqlException
            SetErrorMsg(oExcept.Message, oExcept.Number)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
        Finally
            If Not rd Is Nothing Then rd.Close()
            sqlCnn.Close()
        End Try
        ' Reached when no ID matched or the query failed. With no prefix the result is "0001";
        ' otherwise the prefix is passed with 10 to Util.FullString.
        If strNewID = "" Then
            If strCriterial = "" Then
                strNewID = "0001"
            Else
                strNewID = strCriterial
                strNewID = Util.FullString(strNewID, 10)
            End If
        End If
        Return strNewID
    End Function

    Protected Overrides Function RunAddData(ByRef inDS As DataSet) As Boolean
        'declare local variables
        Dim blnRtn As Boolean
        '------------------------------
        Try
            blnRtn = UpdateDataSet(inDS)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
            blnRtn = False
        End Try
        Return blnRtn
    End Function

    Protected Overrides Function RunDeleteData(ByRef inDS As DataSet) As Boolean
        'declare local variables
        Dim blnRtn As Boolean
        '------------------------------
        Try
            blnRtn = UpdateDataSet(inDS)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
            blnRtn = False
        End Try
        Return blnRtn
    End Function

    Protected Overrides Function RunModifyData(ByRef inDS As DataSet) As Boolean
        'declare local variables
        Dim blnRtn As Boolean
        '------------------------------
        Try
            blnRtn = UpdateDataSet(inDS)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
            blnRtn = False
        End Try
        Return blnRtn
    End Function

    Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean
        If inDS Is Nothing Then Exit Function

        Dim strTableName As String = QBF210.MasterTableName
        Dim blnRtn As Boolean = False
        Try
            ' Update relies on the commands set by SetSqlCommand, so CreateDataSet must have run
            ' on this instance before changes are saved.
            If sdaQBF210 Is Nothing Then CreateDataSet()
            ' Each row of table QBF210 goes through the insert, update or delete command that
            ' matches its RowState. A Nothing dataset has already returned the default False
            ' above.
            sdaQBF210.Update(inDS, strTableName)
            blnRtn = True
        Catch oExcept As SqlException
            SetErrorMsg(oExcept.Message, oExcept.Number)
        Catch ex As Exception
            SetErrorMsg(ex.Message)
        End Try
        Return blnRtn
    End Function

    Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
        Dim qbf As New QBIDDAL.Utility
        Return qbf.RunCheckDuplicate(QBF210.MasterTableName, xValue)
    End Function
End Class
