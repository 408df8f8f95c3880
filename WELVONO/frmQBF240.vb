' Declares the fields and lifetime code of a Windows form built on SingleFormBase. Its controls
' include four tab pages and a DataGrid with text-box column styles. Each control and the dtQBF250
' table is declared WithEvents, so event handlers elsewhere in the class can attach with Handles
' clauses. Data-access objects from QBIDDAL are created once per form instance as field
' initializers. The dataset, binding manager and flags start as Nothing or False until later calls
' set them. The constructor builds the controls, and Dispose releases the designer's component
' container before handing off to the base form.
Imports QBIDDAL
Imports QBIDPUB
Imports WINBase
Imports System.Threading
Imports System.Drawing.Printing
Imports BossWare.Ctrl
Partial Public Class frmQBF240
    Inherits WINBase.SingleFormBase
    Friend WithEvents rOpenPurchase As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rOpenItem As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents butGiveUp As MyXPButton.MyXPButton
    Friend WithEvents txRName As System.Windows.Forms.TextBox
    Friend WithEvents txRTel As System.Windows.Forms.TextBox
    Friend WithEvents cboBillState As System.Windows.Forms.ComboBox
    Friend WithEvents cboSiteNo As WINBase.ucDropButton
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBillStateName As System.Windows.Forms.Label
    Friend WithEvents lblFinishDate As System.Windows.Forms.Label
    Friend WithEvents lblSendDate As System.Windows.Forms.Label
    Friend WithEvents lblReceiveDate As System.Windows.Forms.Label
    Friend WithEvents lblContactDate As System.Windows.Forms.Label
    Friend WithEvents chkFirstTran As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents chkForBuyer As System.Windows.Forms.CheckBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents cboQBF240Notes As WINBase.ucDropButton
    ''' <summary>
    ''' Created at declaration, so it already exists, empty, before the constructor runs. Because it
    ''' is WithEvents, a handler can react to its row or column events directly; replacing the
    ''' reference later moves those handlers to the new table.
    ''' </summary>
    Private WithEvents dtQBF250 As DataTable = New DataTable
    Friend WithEvents txFreightMode As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents butBack As MyXPButton.MyXPButton
    Friend WithEvents txBillState As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboQBF240CustComment As WINBase.ucDropButton
    Friend WithEvents cboQBF240Description As WINBase.ucDropButton
    Friend WithEvents txSumFreight As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents dLotNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents cboPayMode As System.Windows.Forms.ComboBox
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txPayData As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dItemNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txCustomerID As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txBillDate As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txDescription As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents butFinish As MyXPButton.MyXPButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents butSend As MyXPButton.MyXPButton
    Friend WithEvents butReceive As MyXPButton.MyXPButton
    Friend WithEvents dItemName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dPrice As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dQTY As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dSaleAMT As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dStockCost As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dNotes As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents butContact As MyXPButton.MyXPButton
    Friend WithEvents txREmail As System.Windows.Forms.TextBox
    Friend WithEvents txBillNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBillState As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txRMobile As System.Windows.Forms.TextBox
    Friend WithEvents txRAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboCustAppraise As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboBillAppraise As System.Windows.Forms.ComboBox
    Friend WithEvents cboPayData As WINBase.ucDropButton
    Friend WithEvents cboCustomerID As WINBase.ucDropButton
    Friend WithEvents txSumAMT As System.Windows.Forms.TextBox
    Friend WithEvents txSumSaleAMT As System.Windows.Forms.TextBox
    Friend WithEvents txARAMT As System.Windows.Forms.TextBox
    Friend WithEvents txCustComment As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Shared, so all open instances of this form see one thread reference rather than one each;
    ''' starting a thread from a second instance overwrites the first reference.
    ''' </summary>
    Shared newThread As Thread
    ''' <summary>
    ''' Filled only when the designer adds components that need disposal, which is why Dispose
    ''' checks it for Nothing before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#Region "Variant"
    ''' <summary>
    ''' These three objects are created per form instance when the field initializers run, ahead of
    ''' the constructor body, so they are ready before any control event can fire.
    ''' </summary>
    Private objQBF240 As QBIDDAL.QBF240 = New QBIDDAL.QBF240
    Private objGetData As QBIDDAL.GetData = New QBIDDAL.GetData
    Private objUti As QBIDDAL.Utility = New QBIDDAL.Utility
    ''' <summary>
    ''' Left as Nothing here; code that reads it must run only after something has assigned a loaded
    ''' dataset.
    ''' </summary>
    Private dsQBF240 As DataSet
    ''' <summary>
    ''' A Boolean field starts False, so no change is assumed until code sets it.
    ''' </summary>
    Private QBF250HasChange As Boolean
    ' True while the item picker writes the item it gave, which opens no picker again.
    Private blnItemPicked As Boolean
    ''' <summary>
    ''' Nothing until assigned; once set, it tracks the current position over whatever data the
    ''' detail grid is bound to.
    ''' </summary>
    Private bmDetail As BindingManagerBase
    ''' <summary>
    ''' Worked out once, when the instance is created, and never refreshed, so a form left open past
    ''' midnight keeps the earlier day. The "/" in the format string is replaced by the current
    ''' culture's date separator, so the exact text depends on regional settings.
    ''' </summary>
    Private CurrDate As String = Format(DateTime.Today.Date, "yyyy/MM/dd")
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string comparisons and concatenation on it
    ''' need no null check.
    ''' </summary>
    Private CurrOpenString As String = ""
#End Region

    ''' <summary>
    ''' Field initializers have already run when this call happens, so the data-access objects and
    ''' dtQBF250 exist before the controls are created and wired.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing is True, the call came from an explicit Dispose, so managed components are
    ''' released. When it is False, the call came from finalization and they are left alone. The
    ''' base call runs in both cases so the base form can free its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
