' Loads one order by bill number into an object graph. The constructor reads the master row
' through sp_GetOrderMaster and copies its columns into private fields. It then builds the
' ordering Customer and a list of BillDetail lines, and each BillDetail constructs its own
' Products. Loading a bill with n detail lines therefore issues n + 3 queries; with 4 lines that
' is the master, customer and detail queries plus 4 product queries, 7 in all. All loading happens
' in the constructor, so the properties only expose values already read, and setting them writes
' nothing back to the database.
Imports System.Data.SqlClient
Public Class Bill
    Inherits baseClass
#Region "財產"
    ''' <summary>
    ''' These initial values are what a caller sees when the bill number finds no row, because the
    ''' constructor then leaves every field untouched.
    ''' </summary>
    Private _BillNo As String = ""
    ''' <summary>
    ''' BillDate is always overwritten when a row is found, while the four later dates may keep
    ''' their Date.Today default.
    ''' </summary>
    Private _BillDate As Date = Date.Today
    Private _CustomerID As String = ""
    ''' <summary>
    ''' Set only by the constructor and exposed read-only through Custom; it stays Nothing unless a
    ''' master row was found.
    ''' </summary>
    Private _Custom As Customer
    Private _PayMode As String = ""
    Private _PayData As String = ""
    Private _BillState As String = ""
    Private _ContactDate As Date = Date.Today
    Private _ReceiveDate As Date = Date.Today
    Private _SendDate As Date = Date.Today
    Private _FinishDate As Date = Date.Today
    Private _rName As String = ""
    Private _rAddress As String = ""
    Private _rTel As String = ""
    Private _rMobile As String = ""
    Private _rEmail As String = ""
    Private _SumFreight As Integer = 0
    Private _ForBuyer As Boolean = True
    Private _SumSaleAMT As Integer = 0
    Private _SumAMT As Integer = 0
    Private _BillAppraise As String = ""
    Private _Description As String = ""
    Private _CustAppraise As String = ""
    Private _CustComment As String = ""
    Private _ARAMT As Integer = 0
    Private _Notes As String = ""
    Private _FreightMode As String = ""
    ''' <summary>
    ''' Starts as an empty list so Item is never Nothing; GetDetail appends BillDetail objects to
    ''' this same instance.
    ''' </summary>
    Private _BillDetail As New ArrayList
    Property BillNo() As String
        Get
            Return Me._BillNo
        End Get
        Set(ByVal Value As String)
            Me._BillNo = Value
        End Set
    End Property
    Property BillDate() As Date
        Get
            Return Me._BillDate
        End Get
        Set(ByVal Value As Date)
            Me._BillDate = Value
        End Set
    End Property

    Property CustomerID() As String
        Get
            Return Me._CustomerID
        End Get
        Set(ByVal Value As String)
            Me._CustomerID = Value
        End Set
    End Property


    Property PayMode() As String
        Get
            Return Me._PayMode
        End Get
        Set(ByVal Value As String)
            Me._PayMode = Value
        End Set
    End Property

    Property PayData() As String
        Get
            Return Me._PayData
        End Get
        Set(ByVal Value As String)
            Me._PayData = Value
        End Set
    End Property

    Property BillState() As String
        Get
            Return Me._BillState
        End Get
        Set(ByVal Value As String)
            Me._BillState = Value
        End Set
    End Property

    Property ContactDate() As Date
        Get
            Return Me._ContactDate
        End Get
        Set(ByVal Value As Date)
            Me._ContactDate = Value
        End Set
    End Property

    Property ReceiveDate() As Date
        Get
            Return Me._ReceiveDate
        End Get
        Set(ByVal Value As Date)
            Me._ReceiveDate = Value
        End Set
    End Property
    Property SendDate() As Date
        Get
            Return Me._SendDate
        End Get
        Set(ByVal Value As Date)
            Me._SendDate = Value
        End Set
    End Property

    Property FinishDate() As Date
        Get
            Return Me._FinishDate
        End Get
        Set(ByVal Value As Date)
            Me._FinishDate = Value
        End Set
    End Property
    Property rName() As String
        Get
            Return Me._rName
        End Get
        Set(ByVal Value As String)
            Me._rName = Value
        End Set
    End Property

    Property rAddress() As String
        Get
            Return Me._rAddress
        End Get
        Set(ByVal Value As String)
            Me._rAddress = Value
        End Set
    End Property
    Property rTel() As String
        Get
            Return Me._rTel
        End Get
        Set(ByVal Value As String)
            Me._rTel = Value
        End Set
    End Property
    Property rMobile() As String
        Get
            Return Me._rMobile
        End Get
        Set(ByVal Value As String)
            Me._rMobile = Value
        End Set
    End Property
    Property rEmail() As String
        Get
            Return Me._rEmail
        End Get
        Set(ByVal Value As String)
            Me._rEmail = Value
        End Set
    End Property

    Property SumFreight() As Integer
        Get
            Return Me._SumFreight
        End Get
        Set(ByVal Value As Integer)
            Me._SumFreight = Value
        End Set
    End Property
    Property ForBuyer() As Boolean
        Get
            Return Me._ForBuyer
        End Get
        Set(ByVal Value As Boolean)
            Me._ForBuyer = Value
        End Set
    End Property
    Property SumSaleAMT() As Integer
        Get
            Return Me._SumSaleAMT
        End Get
        Set(ByVal Value As Integer)
            Me._SumSaleAMT = Value
        End Set
    End Property
    Property SumAMT() As Integer
        Get
            Return Me._SumAMT
        End Get
        Set(ByVal Value As Integer)
            Me._SumAMT = Value
        End Set
    End Property

    Property BillAppraise() As String
        Get
            Return Me._BillAppraise
        End Get
        Set(ByVal Value As String)
            Me._BillAppraise = Value
        End Set
    End Property
    Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property

    Property CustAppraise() As String
        Get
            Return Me._CustAppraise
        End Get
        Set(ByVal Value As String)
            Me._CustAppraise = Value
        End Set
    End Property
    Property CustComment() As String
        Get
            Return Me._CustComment
        End Get
        Set(ByVal Value As String)
            Me._CustComment = Value
        End Set
    End Property

    Property ARAMT() As Integer
        Get
            Return Me._ARAMT
        End Get
        Set(ByVal Value As Integer)
            Me._ARAMT = Value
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

    Property FreightMode() As String
        Get
            Return Me._FreightMode
        End Get
        Set(ByVal Value As String)
            Me._FreightMode = Value
        End Set
    End Property
#End Region

#Region "集合明细"
    ''' <summary>
    ''' Returns the live list rather than a copy, so callers that add or remove entries change the
    ''' bill's detail collection directly; entries are BillDetail objects in the order
    ''' sp_GetOrderDetail returned them.
    ''' </summary>
    ReadOnly Property Item() As ArrayList
        Get
            Return Me._BillDetail
        End Get
    End Property
    ''' <summary>
    ''' Nothing when the constructor found no master row.
    ''' </summary>
    ReadOnly Property Custom() As Customer
        Get
            Return Me._Custom
        End Get
    End Property
#End Region

#Region "建構式"
    ''' <summary>
    ''' Only the first row of the result is used. With no rows the object keeps its field defaults,
    ''' Custom stays Nothing and Item stays empty, and no exception signals the miss.
    ''' </summary>
    Public Sub New(ByVal BillNo As String)
        Dim dt As DataTable = SelectQBF240(BillNo)
        If dt.Rows.Count > 0 Then
            ' Columns assigned without Convert.ToString must be non-null, because an implicit
            ' conversion of DBNull to String, Date, Integer or Boolean throws
            ' InvalidCastException; Convert.ToString instead turns DBNull into an empty string, as
            ' it does for CustomerID below.
            Me._BillNo = dt.Rows(0).Item("BillNo")
            Me._BillDate = dt.Rows(0).Item("BillDate")
            Me._CustomerID = Convert.ToString(dt.Rows(0).Item("CustomerID"))
            Me._PayMode = dt.Rows(0).Item("PayMode")
            Me._PayData = dt.Rows(0).Item("PayData")
            Me._BillState = dt.Rows(0).Item("BillState")

            ' Each of these four dates is optional, and a null leaves the field at its Date.Today
            ' default rather than an empty value.
            If Not IsDBNull(dt.Rows(0).Item("ContactDate")) Then
                Me._ContactDate = dt.Rows(0).Item("ContactDate")
            End If
            If Not IsDBNull(dt.Rows(0).Item("ReceiveDate")) Then
                Me._ReceiveDate = dt.Rows(0).Item("ReceiveDate")
            End If
            If Not IsDBNull(dt.Rows(0).Item("SendDate")) Then
                Me._SendDate = dt.Rows(0).Item("SendDate")
            End If
            If Not IsDBNull(dt.Rows(0).Item("FinishDate")) Then
                Me._FinishDate = dt.Rows(0).Item("FinishDate")
            End If
            Me._rName = dt.Rows(0).Item("rName")
            Me._rAddress = dt.Rows(0).Item("rAddress")
            Me._rTel = dt.Rows(0).Item("rTel")
            Me._rMobile = dt.Rows(0).Item("rMobile")
            Me._rEmail = dt.Rows(0).Item("rEmail")
            ' The amount columns are converted to Integer implicitly, so a fractional value is
            ' rounded to the nearest even integer; 12.5 becomes 12.
            Me._SumFreight = dt.Rows(0).Item("SumFreight")
            Me._ForBuyer = dt.Rows(0).Item("ForBuyer")
            Me._SumSaleAMT = dt.Rows(0).Item("SumSaleAMT")
            Me._SumAMT = dt.Rows(0).Item("SumAMT")
            Me._BillAppraise = dt.Rows(0).Item("BillAppraise")
            Me._Description = dt.Rows(0).Item("Description")
            Me._CustAppraise = dt.Rows(0).Item("CustAppraise")
            Me._CustComment = dt.Rows(0).Item("CustComment")
            Me._ARAMT = dt.Rows(0).Item("ARAMT")
            ' Notes and FreightMode tolerate nulls and come back as empty strings.
            Me._Notes = Convert.ToString(dt.Rows(0).Item("Notes"))
            Me._FreightMode = Convert.ToString(dt.Rows(0).Item("FreightMode"))

            '訂單客戶
            Me._Custom = GetCustomer(Me._CustomerID)
            '訂單明細
            Me._BillDetail = GetDetail(Me._BillNo)
        End If
    End Sub
#End Region

#Region "方法"
    ''' <summary>
    ''' Called from the constructor only after _CustomerID has been filled. It issues its own
    ''' sp_GetCustomerData query and returns a Customer even when that query finds nothing, in which
    ''' case the Customer holds empty strings.
    ''' </summary>
    Private Function GetCustomer(ByVal CustomerID As String) As Customer
        Return New Customer(CustomerID)
    End Function
    ''' <summary>
    ''' Must run after _BillNo is set. It appends one BillDetail for each row of sp_GetOrderDetail
    ''' to the existing _BillDetail list and returns that same list, so the constructor's assignment
    ''' keeps the instance. A second call would append the rows again.
    ''' </summary>
    Private Function GetDetail(ByVal BillNo As String) As ArrayList
        Dim dt As DataTable = BillDetail.SelectQBF250(BillNo)
        For Each dr As DataRow In dt.Rows
            Me._BillDetail.Add(New BillDetail(dr))
        Next
        Return Me._BillDetail
    End Function
#End Region

#Region "SQL方法"
    Public Shared Function SelectQBF240(ByVal id As String) As DataTable
        Dim sqlcmd As New SqlCommand
        sqlcmd.Parameters.Add("@BillNo", id)
        Return SQLHelper.DataHelper.getDatatable(connstring, "sp_GetOrderMaster", sqlcmd)
    End Function
#End Region


End Class
