''' <summary>
''' Base of every data class: it carries the connection string, which comes from the program's
''' ConnectSQLString setting.
''' </summary>
Public Class DataObject
    Private mStrConnectionString As String = System.Configuration.ConfigurationSettings.AppSettings("ConnectSQLString")

    Public ReadOnly Property ConnectionString() As String
        Get
            Return mStrConnectionString
        End Get
    End Property
End Class
