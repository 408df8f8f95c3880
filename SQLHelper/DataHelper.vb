Imports System.Data.SqlClient

''' <summary>
''' Runs a stored procedure with the parameters a caller put on an SqlCommand, on a connection
''' made from the given connection string and closed again afterwards.
''' </summary>
Public Class DataHelper
    ''' <summary>Fills a DataTable with the procedure's first result set.</summary>
    Public Shared Function getDatatable(ByVal connString As String, ByVal procName As String, ByVal cmd As SqlCommand) As DataTable
        Dim dt As New DataTable
        Using conn As New SqlConnection(connString)
            PrepareCommand(conn, procName, cmd)
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
            cmd.Connection = Nothing
        End Using
        Return dt
    End Function

    ''' <summary>Runs the procedure and gives the number of rows it changed.</summary>
    Public Shared Function updateDatabase(ByVal connString As String, ByVal procName As String, ByVal cmd As SqlCommand) As Integer
        Using conn As New SqlConnection(connString)
            PrepareCommand(conn, procName, cmd)
            conn.Open()
            Dim intCount As Integer = cmd.ExecuteNonQuery()
            cmd.Connection = Nothing
            Return intCount
        End Using
    End Function

    Private Shared Sub PrepareCommand(ByVal conn As SqlConnection, ByVal procName As String, ByVal cmd As SqlCommand)
        cmd.Connection = conn
        cmd.CommandText = procName
        cmd.CommandType = CommandType.StoredProcedure
    End Sub
End Class
