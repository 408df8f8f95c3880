''' <summary>
''' Exposes the ConnectSQLString application setting as the database connection string.
''' </summary>
Public Class AppHelper
    Public Shared ReadOnly Property ConnectionString() As String
        Get
            Return System.Configuration.ConfigurationSettings.AppSettings("ConnectSQLString")
        End Get
    End Property
End Class
