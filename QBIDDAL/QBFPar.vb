''' <summary>
''' Reads and writes named parameter values and fetches reminder rows through the stored procedures
''' sp_GetParValue, sp_UpdatePar and sp_GetRemind. Each method opens its own connection and closes
''' it before returning. GetParValue and GetRemind let database errors reach the caller, while
''' UpdatePar returns an error message as its result.
''' </summary>
Public Class QBFPar
    Inherits DataObject

    Public Function GetParValue(ByVal xParName As String) As String
        Dim objCmd As SqlClient.SqlCommand
        Dim objDR As SqlClient.SqlDataReader
        Dim cn As SqlClient.SqlConnection

        cn = New SqlClient.SqlConnection(ConnectionString)
        objCmd = New SqlClient.SqlCommand("sp_GetParValue", cn)
        Dim m_ParValue As String = ""

        Try
            cn.Open()
            With objCmd
                .CommandType = CommandType.StoredProcedure
                .Parameters.Add("@ParName", SqlDbType.VarChar, 20).Value = xParName

                objDR = .ExecuteReader
            End With
            ' Only the first row's ParValue is read. No row or a null value leaves the result as
            ' an empty string.
            If objDR.Read AndAlso Not IsDBNull(objDR("ParValue")) Then
                m_ParValue = CStr(objDR("ParValue"))
            End If
        Finally
            cn.Close()
        End Try
        Return m_ParValue
    End Function

    Public Function UpdatePar(ByVal xParName As String, ByVal xParValue As String) As String
        Dim objCmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection

        cn = New SqlClient.SqlConnection(ConnectionString)
        objCmd = New SqlClient.SqlCommand("sp_UpdatePar", cn)

        cn.Open()
        Dim UpdateResult As String
        Dim ex As Exception
        With objCmd
            .CommandType = CommandType.StoredProcedure
            .Parameters.Add("@ParName", SqlDbType.VarChar, 20).Value = xParName
            .Parameters.Add("@ParValue", SqlDbType.VarChar, 200).Value = xParValue

            Try
                ' The result is a message, not a flag: at least one affected row gives the success
                ' text, none gives the failure text, and an exception gives its message.
                UpdateResult = CStr(IIf(.ExecuteNonQuery >= 1, "更新成功!!", "更新失敗!!"))
            Catch ex
                UpdateResult = ex.Message
            End Try
        End With
        cn.Close()
        Return UpdateResult

    End Function

    Public Function GetRemind(ByVal OriValue As String) As DataView
        Dim cn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        cn = New SqlClient.SqlConnection(ConnectionString)
        cmd = New SqlClient.SqlCommand("sp_GetRemind", cn)
        cmd.CommandType = CommandType.StoredProcedure

        Try
            cn.Open()
            ' @OriValue is declared as two characters.
            cmd.Parameters.Add("@OriValue", SqlDbType.VarChar, 2).Value = OriValue

            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds)
        Finally
            cn.Close()
        End Try

        ' Returns the default view of the first result table from the procedure.
        Return ds.Tables(0).DefaultView

    End Function

End Class
