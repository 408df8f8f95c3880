' Reads and writes named parameter values through sp_GetParValue and sp_UpdatePar, using the
' connection string inherited from baseClass.
Imports System.Data.SqlClient
Public Class InfoHelper
    Inherits baseClass
    ''' <summary>
    ''' Returns ParValue from the first row, with a null turned into an empty string. When no row
    ''' matches, the function falls through and returns Nothing.
    ''' </summary>
    Public Shared Function GetParValue(ByVal ParName As String) As String
        Dim sqlcmd As New SqlCommand
        sqlcmd.Parameters.Add("@ParName", ParName)
        Dim dt As DataTable = SQLHelper.DataHelper.getDatatable(connstring, "sp_GetParValue", sqlcmd)
        If dt.Rows.Count > 0 Then
            Return Convert.ToString(dt.Rows(0).Item("ParValue"))
        Else
        End If

    End Function
    ''' <summary>
    ''' Passes both values as parameters and returns the helper's integer result unchanged.
    ''' </summary>
    Public Shared Function CreateUpdateParValue(ByVal ParName As String, ByVal ParValue As String) As Integer
        Dim sqlcmd As New SqlCommand
        sqlcmd.Parameters.Add("@ParName", ParName)
        sqlcmd.Parameters.Add("@ParValue", ParValue)
        Return SQLHelper.DataHelper.updateDatabase(connstring, "sp_UpdatePar", sqlcmd)
    End Function
End Class
