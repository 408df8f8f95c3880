' Acts as a client proxy for a SOAP web service, built on SoapHttpClientProtocol. It exposes four
' remote operations: a product info address, news by ID, a registration check and an add
' operation. Each operation appears three ways: a blocking method that calls Invoke, plus a
' Begin/End pair that starts the call and later collects its result through the IAsyncResult from
' Begin. Every method sends the operation name and an argument array, then casts the first element
' of the returned object array to the declared result type.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSInfo
    
    ''' <summary>
    ''' Keeps the debugger from stepping into these members and marks the class for code view in the
    ''' designer. It also names the SOAP binding whose namespace the operation attributes below
    ''' repeat.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ResourceQBIDSoap", [Namespace]:="http://tempuri.org/DorneVexWebInfo/ResourceQBID")>  _
    Public Class ResourceQBID
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' Every call goes to this fixed endpoint unless the caller assigns Url afterwards.
            Me.Url = "http://service.example/ResourceQBID.asmx"
        End Sub
        
        ''' <summary>
        ''' Sends a document/literal wrapped request. The SOAP action and the request and response
        ''' namespaces here must agree with the service for the call to be understood.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DorneVexWebInfo/ResourceQBID/GetProductInfoUrl", RequestNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", ResponseNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductInfoUrl() As String
            ' New Object(-1) {} is an empty array, because the operation takes no arguments.
            Dim results() As Object = Me.Invoke("GetProductInfoUrl", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetProductInfoUrl(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetProductInfoUrl", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult returned by BeginGetProductInfoUrl. EndInvoke waits for
        ''' the call to finish if it has not yet completed.
        ''' </summary>
        Public Function EndGetProductInfoUrl(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DorneVexWebInfo/ResourceQBID/GetNews", RequestNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", ResponseNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNews(ByVal News_ID As Integer) As System.Data.DataSet
            ' The argument array order must match the service's parameter order; here it holds
            ' only the news ID.
            Dim results() As Object = Me.Invoke("GetNews", New Object() {News_ID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetNews(ByVal News_ID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetNews", New Object() {News_ID}, callback, asyncState)
        End Function
        
        Public Function EndGetNews(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DorneVexWebInfo/ResourceQBID/CheckValid", RequestNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", ResponseNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckValid(ByVal RegisterCode As String, ByVal CompanyName As String) As Boolean
            ' Arguments are sent in the order RegisterCode, CompanyName, and the reply is read as
            ' a Boolean.
            Dim results() As Object = Me.Invoke("CheckValid", New Object() {RegisterCode, CompanyName})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginCheckValid(ByVal RegisterCode As String, ByVal CompanyName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckValid", New Object() {RegisterCode, CompanyName}, callback, asyncState)
        End Function
        
        Public Function EndCheckValid(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DorneVexWebInfo/ResourceQBID/AddNew", RequestNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", ResponseNamespace:="http://tempuri.org/DorneVexWebInfo/ResourceQBID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddNew() As Boolean
            Dim results() As Object = Me.Invoke("AddNew", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginAddNew(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddNew", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndAddNew(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
    End Class
    
End Namespace
