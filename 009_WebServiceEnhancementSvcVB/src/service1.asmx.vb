Option Strict On
Option Explicit On

Imports System.Web.Services

Imports System
Imports System.Diagnostics
Imports Microsoft.Web.Services
Imports Microsoft.Web.Services.Routing
Imports Microsoft.Web.Services.Security
Imports Microsoft.Web.Services.Security.X509

''' <summary>
''' This namespace qualifies the service's SOAP messages and WSDL, so changing it breaks clients
''' built against the current value.
''' </summary>
<WebService(Namespace:="http://tempuri.org/WebServiceEnhancementSvcVB/Service1")> _
Public Class Service1
    Inherits System.Web.Services.WebService

#Region " Web Services Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Web Services Designer.
        InitializeComponent()

        'Add your own initialization code after the InitializeComponent() call

    End Sub

    'Required by the Web Services Designer 
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    'Required for Web Designer support
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            ' The container is created in InitializeComponent; this check covers the case where
            ' that call never ran.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed whether disposing is True or False.
        MyBase.Dispose(disposing)

    End Sub

#End Region

    ''' <summary>
    ''' The result is a formatted string, not a DateTime, so clients get text in the server's
    ''' current culture and time zone.
    ''' </summary>
    <WebMethod()> Public Function GetTime(ByVal showSeconds As Boolean) As String
        If showSeconds Then
            ' The long time pattern includes seconds, e.g. 2:05:09 PM under en-US.
            Return Now().ToLongTimeString()
        Else
            ' The short time pattern drops seconds, e.g. 2:05 PM under en-US.
            Return Now().ToShortTimeString()
        End If
    End Function


End Class
