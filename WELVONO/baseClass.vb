''' <summary>
''' Gives every derived data class one shared connection string, read once.
''' </summary>
Public Class baseClass
    Protected Shared connstring As String = AppHelper.ConnectionString

End Class
