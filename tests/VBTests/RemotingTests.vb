' Runs the remoting samples against real hosts. The VBTcpHosts fixture is built once for the
' class. It starts three host processes, registers a TCP channel on a system-picked port and
' applies 007's and 019's client configurations, so that New on their configured types reaches the
' hosts. The tests then set and read MyString through proxies, drive 007's form by reflection, or
' serve an object from this process so its lease can be inspected.
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Remoting.Lifetime

Public NotInheritable Class VBTcpHosts
    Implements IDisposable

    ''' <summary>
    ''' Each host is waited for until its port answers, and all are killed in Dispose; 019's host
    ''' gets a quoted type name and Published as an extra argument.
    ''' </summary>
    Private ReadOnly Hosts() As Served = { _
        Served.Host("004_LifetimeObjectsVB", 8004), _
        Served.Host("019_ActivationObjectsVB", 8019, """ActivationObjectsVB.Published, ActivationObjectsVB"" Published"), _
        Served.Host("023_ConfigFileRemotingObjectVB", 8023)}

    ' Serves objects of this process for the sponsor test, on a port the system picks.
    Public ReadOnly Channel As New TcpChannel(0)

    ''' <summary>
    ''' Configure acts on the whole process, so applying both client files once here covers every
    ''' test in the class; the channel registered here is also the one the sponsor test serves
    ''' through.
    ''' </summary>
    Public Sub New()
        ChannelServices.RegisterChannel(Channel, False)
        RemotingConfiguration.Configure(Path.Combine(Served.Root, "007_ConfigFileRemotingClientVB/src/client.config"), False)
        RemotingConfiguration.Configure(Path.Combine(Served.Root, "019_ActivationObjectsVB/example/App.config"), False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Host As Served In Hosts
            Host.Dispose()
        Next
    End Sub
End Class

Public Class RemotingTests
    Implements IClassFixture(Of VBTcpHosts)

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly Channel As TcpChannel

    ''' <summary>
    ''' xUnit hands every test instance the same fixture; only its channel is kept.
    ''' </summary>
    Public Sub New(ByVal Hosts As VBTcpHosts)
        Channel = Hosts.Channel
    End Sub

    ' 007's GetTime button, once its client.config is applied, reaches 023 on the host.
    <Fact>
    Public Sub ConfigFileClientShowsTheRemoteTimeInLongAndShortForm()
        Dim Form As New ConfigFileRemotingClientVB.Form1()
        Dim ShowSeconds As CheckBox = CType(Form.Controls("CheckBox1"), CheckBox)
        Dim GetTime As MethodInfo = GetType(ConfigFileRemotingClientVB.Form1).GetMethod("Button2_Click", Hidden)
        ShowSeconds.Checked = True
        GetTime.Invoke(Form, New Object() {Nothing, EventArgs.Empty})
        Dim LongForm As String = Form.Controls("Label1").Text
        ShowSeconds.Checked = False
        GetTime.Invoke(Form, New Object() {Nothing, EventArgs.Empty})
        Const Prefix As String = "Config File Remoting Object: "
        Assert.StartsWith(Prefix, LongForm)
        ' The text after the prefix is parsed back to a time and formatted short, so the second
        ' call must show that moment in short form.
        Assert.Equal(Prefix & DateTime.Parse(LongForm.Substring(Prefix.Length)).ToShortTimeString(), Form.Controls("Label1").Text)
        ' New on 023's type gives a transparent proxy, showing that the client configuration sends
        ' creation to the host.
        Assert.True(RemotingServices.IsTransparentProxy(New ConfigFileRemotingObjectVB.RemotingTimeProvider()))
    End Sub

    ' Cancelling Register's file dialog applies nothing, so Register stays on and GetTime off.
    <Fact>
    Public Sub ConfigFileClientKeepsRegisterWhenTheDialogIsCancelled()
        Dim Client As New ConfigFileRemotingClientVB.Form1()
        ' Button1_Click blocks in a modal file dialog; this timer ticks inside the dialog's
        ' message loop every 100 ms and closes any modal form, which cancels it.
        Dim Closer As New System.Windows.Forms.Timer() With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each Dialog As Form In Application.OpenForms.OfType(Of Form)().Where(Function(Open) Open.Modal).ToArray()
                                        Dialog.Close()
                                    Next
                                End Sub
        Closer.Start()
        GetType(ConfigFileRemotingClientVB.Form1).GetMethod("Button1_Click", Hidden).Invoke(Client, New Object() {Nothing, EventArgs.Empty})
        ' Disposed at once so it cannot close a later test's dialog.
        Closer.Dispose()
        Assert.True(Client.Controls("Button1").Enabled)
        Assert.False(Client.Controls("Button2").Enabled)
    End Sub

    ' 019 through its example's client configuration: shared kinds keep what was set for every
    ' proxy, single-call objects never keep it, client-activated objects keep it per instance.
    <Fact>
    Public Sub SingletonAndPublishedKeepTheirStateAcrossProxies()
        Dim FirstSingleton As New ActivationObjectsVB.Singleton()
        ' A proxy here shows that the 019 configuration, not a local object, serves New.
        Assert.True(RemotingServices.IsTransparentProxy(FirstSingleton))
        FirstSingleton.MyString = "Set on the singleton"
        Dim SecondSingleton As New ActivationObjectsVB.Singleton()
        Assert.Equal("Set on the singleton", CStr(SecondSingleton.MyString))
        Dim FirstPublished As New ActivationObjectsVB.Published()
        FirstPublished.MyString = "Set on the published object"
        Dim SecondPublished As New ActivationObjectsVB.Published()
        Assert.Equal("Set on the published object", CStr(SecondPublished.MyString))
    End Sub

    <Fact>
    Public Sub SingleCallForgetsWhatWasSet()
        Dim Remote As New ActivationObjectsVB.SingleCall()
        Remote.MyString = "Set on the single-call object"
        ' The set reaches one server object and the read a fresh one, so the read shows the
        ' initial text.
        Assert.Equal("Initial state of single-call object", CStr(Remote.MyString))
    End Sub

    <Fact>
    Public Sub ClientActivatedKeepsItsStatePerInstance()
        Dim First As New ActivationObjectsVB.ClientActivated()
        First.MyString = "Set on the first instance"
        Dim Second As New ActivationObjectsVB.ClientActivated()
        ' A second client-activated instance is a separate server object, so it starts from the
        ' initial text while the first keeps its own.
        Assert.Equal("Initial state of client-activated object", CStr(Second.MyString))
        Assert.Equal("Set on the first instance", CStr(First.MyString))
    End Sub

    <Fact>
    Public Sub LifetimeSingletonKeepsMyStringSetThroughTcp()
        ' Asks for the object by URL at 8004 directly, with no client configuration involved; a
        ' second proxy from a new GetObject must read what the first set.
        Dim Remote As LifetimeObjectsVB.Singleton = CType(Activator.GetObject(GetType(LifetimeObjectsVB.Singleton), "tcp://localhost:8004/Singleton"), LifetimeObjectsVB.Singleton)
        Remote.MyString = "Set through TCP"
        Assert.Equal("Set through TCP", CType(Activator.GetObject(GetType(LifetimeObjectsVB.Singleton), "tcp://localhost:8004/Singleton"), LifetimeObjectsVB.Singleton).MyString)
    End Sub

    ' Served here, so that the served object's lease can be looked at; Mono keeps a lease's
    ' sponsors in its _sponsors list.
    <Theory>
    <InlineData(GetType(LifetimeObjectsVB.Singleton))>
    <InlineData(GetType(LifetimeObjectsVB.ClientActivated))>
    Public Sub MyOwnAddSponsorRegistersASponsorWithTheServedObjectsLease(ByVal Kind As Type)
        Dim ServedObject As MarshalByRefObject = CType(Activator.CreateInstance(Kind), MarshalByRefObject)
        ' Marshal publishes this process's instance under a URI that differs per kind. The URL
        ' comes from the fixture's channel, so MyOwnAddSponsor is called through remoting while
        ' the lease stays readable here.
        RemotingServices.Marshal(ServedObject, Kind.Name & "ForSponsor")
        Dim Remote As Object = Activator.GetObject(Kind, Channel.GetUrlsForUri(Kind.Name & "ForSponsor")(0))
        Assert.True(RemotingServices.IsTransparentProxy(Remote))
        Kind.GetMethod("MyOwnAddSponsor").Invoke(Remote, Nothing)
        Dim Lease As ILease = CType(ServedObject.GetLifetimeService(), ILease)
        ' Assert.Single requires exactly one sponsor, and it must be a MyOwnSponsor.
        Dim Sponsors As ArrayList = CType(Lease.GetType().GetField("_sponsors", Hidden).GetValue(Lease), ArrayList)
        Assert.IsType(Of LifetimeObjectsVB.MyOwnSponsor)(Assert.Single(Sponsors))
    End Sub
End Class
