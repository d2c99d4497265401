' Tests 024's proxy and 009's password provider. The ServedWebService fixture starts the 009
' service with the aspnet serve stub on port 8009 once for the class and stops it afterwards.
Imports Microsoft.Web.Services.Security
Imports WebServiceEnhancementClientVB.localhost

Public NotInheritable Class ServedWebService
    Implements IDisposable

    Private ReadOnly Application As New Served(Path.Combine(Served.Root, "stubs/aspnet/serve"), _
        "009_WebServiceEnhancementSvcVB/src 8009 /WebServiceEnhancementSvcVB", 8009)

    Public Sub Dispose() Implements IDisposable.Dispose
        Application.Dispose()
    End Sub
End Class

Public Class WebTests
    Implements IClassFixture(Of ServedWebService)

    ' 024's proxy against the served 009 service, as its example calls it.
    <Fact>
    Public Sub ProxyGetsTheServicesTimeSynchronouslyAndWithBeginEnd()
        Dim Service As New Service1()
        Service.Url = "http://localhost:8009/WebServiceEnhancementSvcVB/Service1.asmx"
        Dim LongForm As String = Service.GetTime(True)
        ' EndGetTime blocks until the reply to BeginGetTime arrives.
        Dim ShortForm As String = Service.EndGetTime(Service.BeginGetTime(False, Nothing, Nothing))
        ' Parsing and reformatting must give back each answer: the long one with seconds, and the
        ' short one as that time's short form.
        Assert.Equal(DateTime.Parse(LongForm).ToLongTimeString(), LongForm)
        Assert.Equal(DateTime.Parse(LongForm).ToShortTimeString(), ShortForm)
    End Sub

    ' Each user's password comes from the settings (the tests' App.config); a user without one has none.
    <Fact>
    Public Sub PasswordProviderLooksUpEachUsersOwnPassword()
        Dim Provider As New WebServiceEnhancementSvcVB.MyOwnPasswordProvider()
        Assert.Equal("Fido", Provider.GetPassword(New UsernameToken("alice")))
        Assert.Null(Provider.GetPassword(New UsernameToken("bob")))
    End Sub
End Class
