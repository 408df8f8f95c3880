' Loads a customer record by ID through sp_GetCustomerData and copies the first returned row into
' string fields exposed as read/write properties. Bill builds one of these for its CustomerID. The
' parameterless constructor gives an all-empty customer without touching the database, and no
' setter writes anything back.
Imports System.Data.SqlClient
Public Class Customer
    Inherits baseClass

#Region "財產"
    ''' <summary>
    ''' Every field defaults to an empty string, which is what callers see when the ID matches no
    ''' row.
    ''' </summary>
    Private _CustomerID As String = ""
    Private _CustomerName As String = ""
    Private _FM As String = ""
    Private _Email As String = ""
    Private _TEL1 As String = ""
    Private _TEL2 As String = ""
    Private _Mobile As String = ""
    Private _Address1 As String = ""
    Private _Address2 As String = ""
    Private _Fax As String = ""
    Private _RankNo As String = ""
    Private _Notes As String = ""

    Property CustomerID() As String
        Get
            Return Me._CustomerID
        End Get
        Set(ByVal Value As String)
            Me._CustomerID = Value
        End Set
    End Property
    Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(ByVal Value As String)
            Me._CustomerName = Value
        End Set
    End Property
    Property FM() As String
        Get
            Return Me._FM
        End Get
        Set(ByVal Value As String)
            Me._FM = Value
        End Set
    End Property
    Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal Value As String)
            Me._Email = Value
        End Set
    End Property
    Property TEL1() As String
        Get
            Return Me._TEL1
        End Get
        Set(ByVal Value As String)
            Me._TEL1 = Value
        End Set
    End Property

    Property TEL2() As String
        Get
            Return Me._TEL2
        End Get
        Set(ByVal Value As String)
            Me._TEL2 = Value
        End Set
    End Property

    Property Mobile() As String
        Get
            Return Me._Mobile
        End Get
        Set(ByVal Value As String)
            Me._Mobile = Value
        End Set
    End Property
    Property Address1() As String
        Get
            Return Me._Address1
        End Get
        Set(ByVal Value As String)
            Me._Address1 = Value
        End Set
    End Property

    Property Address2() As String
        Get
            Return Me._Address2
        End Get
        Set(ByVal Value As String)
            Me._Address2 = Value
        End Set
    End Property


    Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set(ByVal Value As String)
            Me._Fax = Value
        End Set
    End Property


    Property RankNo() As String
        Get
            Return Me._RankNo
        End Get
        Set(ByVal Value As String)
            Me._RankNo = Value
        End Set
    End Property


    Property Notes() As String
        Get
            Return Me._Notes
        End Get
        Set(ByVal Value As String)
            Me._Notes = Value
        End Set
    End Property
#End Region

#Region "建構式"
    ''' <summary>
    ''' Only the first row is read, and with no rows every field stays empty with nothing to signal
    ''' the miss. Each column is converted to String implicitly, so a null in any of them throws
    ''' InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal CustomerID As String)
        Dim dt As DataTable = SelectQBF110(CustomerID)
        If dt.Rows.Count > 0 Then
            ' The stored ID comes from the returned row, not from the argument.
            Me._CustomerID = dt.Rows(0).Item("CustomerID")
            Me._CustomerName = dt.Rows(0).Item("CustomerName")
            Me._FM = dt.Rows(0).Item("FM")
            Me._Email = dt.Rows(0).Item("Email")
            Me._TEL1 = dt.Rows(0).Item("TEL1")
            Me._TEL2 = dt.Rows(0).Item("TEL2")
            Me._Mobile = dt.Rows(0).Item("Mobile")
            Me._Address1 = dt.Rows(0).Item("Address1")
            Me._Address2 = dt.Rows(0).Item("Address2")
            Me._Fax = dt.Rows(0).Item("Fax")
            Me._RankNo = dt.Rows(0).Item("RankNo")
            Me._Notes = dt.Rows(0).Item("Notes")
        End If
    End Sub
    ''' <summary>
    ''' Performs no query and leaves every field at its empty-string default for the caller to fill
    ''' in.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "SQL方法"
    Public Shared Function SelectQBF110(ByVal id As String) As DataTable
        Dim sqlcmd As New SqlCommand
        sqlcmd.Parameters.Add("@CustomerID", id)
        Return SQLHelper.DataHelper.getDatatable(connstring, "sp_GetCustomerData", sqlcmd)
    End Function
#End Region
End Class
