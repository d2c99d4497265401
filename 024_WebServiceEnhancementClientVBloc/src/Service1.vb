Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' Binds the class to the Service1Soap binding, and inheriting the enhanced client protocol
''' sends every call through its message pipeline.
''' </summary>
<System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/WebServiceEnhancementSvcVB/Service1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class Service1
    Inherits Microsoft.Web.Services.WebServicesClientProtocol
    
    Public Sub New()
        MyBase.New
        ' Default endpoint; callers can assign Url before calling to target another server.
        Me.Url = "http://localhost/WebServiceEnhancementSvcVB/Service1.asmx"
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WebServiceEnhancementSvcVB/Service1/GetTime", RequestNamespace:="http://tempuri.org/WebServiceEnhancementSvcVB/Service1", ResponseNamespace:="http://tempuri.org/WebServiceEnhancementSvcVB/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetTime(ByVal showSeconds As Boolean) As String
        ' Invoke serializes the arguments in array order as the wrapped GetTime request, and
        ' the response's return value comes back as the first element.
        Dim results() As Object = Me.Invoke("GetTime", New Object() {showSeconds})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Sends the same request as GetTime without blocking; the callback runs when the call
    ''' finishes, and asyncState comes back through the result.
    ''' </summary>
    Public Function BeginGetTime(ByVal showSeconds As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetTime", New Object() {showSeconds}, callback, asyncState)
    End Function
    
    Public Function EndGetTime(ByVal asyncResult As System.IAsyncResult) As String
        ' Needs the IAsyncResult from BeginGetTime and waits if the response has not yet
        ' arrived.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
End Class
