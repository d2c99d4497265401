' Drives two samples' forms without a user. Form5 of the reflection client is filled in, its
' private call handler is invoked by reflection, and the result is read from Label2. A single
' bounce holder from ThreadBounceVB is started on a bare panel and polled as it pauses and then
' ends.
Imports ReflectionSampleClientVB
Imports ThreadBounceVB

' Windows Forms under Mono draws through a library that is not thread-safe: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DesktopTests
    ''' <summary>
    ''' GetMethod by name alone returns only public members, so the private click handlers need
    ''' these flags.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Calls Form5's first button handler as a click would, with no sender, and returns what it
    ''' left in Label2.
    ''' </summary>
    Private Shared Function CallAndRead(ByVal Form As Form5) As String
        GetType(Form5).GetMethod("Button1_Click", Hidden).Invoke(Form, New Object() {Nothing, EventArgs.Empty})
        Return Form.Controls("Label2").Text
    End Function

    ' Runs the program's own start on 005's ValueReporter, fills the box and calls, then closes
    ' the dialog with its Close button.
    <Theory>
    <InlineData("MyOwnPublicMethod")>
    <InlineData("MyOwnPrivateMethod")>
    Public Sub StartInvokesTheNamedMethodOfValueReporter(ByVal Method As String)
        Dim Answer As String = Nothing
        ' Form5.Main runs on its own STA thread because it blocks until the dialog closes; the
        ' apartment must be set before Start.
        Dim Start As New Thread(Sub() Form5.Main(New String() {GetType(ValueReporter).Assembly.Location, "ValueReporter", Method}))
        Start.SetApartmentState(ApartmentState.STA)
        Start.Start()
        Dim Shown As Form5 = Nothing
        ' Invoke needs a created handle, so this polls every 50 ms; the alive check stops the wait
        ' if Main returned without showing the form.
        Do While Shown Is Nothing OrElse Not Shown.IsHandleCreated
            Assert.True(Start.IsAlive, "the start ended without showing Form5")
            Thread.Sleep(50)
            Shown = Application.OpenForms.OfType(Of Form5)().FirstOrDefault()
        Loop
        Shown.Invoke(New MethodInvoker(Sub()
                                           Shown.tbs(0).Text = "42"
                                           Answer = CallAndRead(Shown)
                                           CType(Shown.Controls("Button2"), Button).PerformClick()
                                       End Sub))
        Assert.True(Start.Join(10000), "the dialog did not close")
        Assert.Equal(Method & ": The caller passed a value of 42", Answer)
    End Sub

    <Fact>
    Public Sub Form5GivesEachParameterABoxAndLabelAndConvertsItsText()
        Dim Form As New Form5()
        Dim Before As Integer = Form.Controls.Count
        ' Append(String, Integer, Integer) has three parameters, so a box and a label for each add
        ' six controls; "remoting" from index 2 for 4 characters gives "moti".
        Form.SetupForInvoke(GetType(Text.StringBuilder).GetMethod("Append", New Type() {GetType(String), GetType(Integer), GetType(Integer)}))
        Assert.Equal(Before + 6, Form.Controls.Count)
        Assert.Contains(Form.Controls.OfType(Of Label)(), Function(Label) Label.Text = "startIndex as System.Int32")
        Form.tbs(0).Text = "remoting"
        Form.tbs(1).Text = "2"
        Form.tbs(2).Text = "4"
        Assert.Equal("moti", CallAndRead(Form))
    End Sub

    <Fact>
    Public Sub Form5ClearsTheLabelForAVoidMethod()
        Dim Form As New Form5()
        ' Clear returns nothing, so Label2 must be emptied rather than show a value.
        Form.SetupForInvoke(GetType(ArrayList).GetMethod("Clear"))
        Assert.Equal("", CallAndRead(Form))
    End Sub

    ' The worker ends with the "Finally handler" message box on its own thread; the test answers it.
    <Fact>
    Public Sub BounceThreadTakesARequestedPauseOnceAndDiesNicely()
        Dim Panel As New Panel()
        Panel.Size = New Size(100, 80)
        Panel.CreateControl()
        Dim Holder As New BounceThreadHolder("Red", Panel, 10, 10)
        Holder.Thread.Start()
        Dim Asked As DateTime = DateTime.Now
        ' The loop waits up to 10 s for the holder to set SleepInterval back to 0; the asserted
        ' range of 1 to 5 s requires at least the requested second to have passed.
        Holder.SleepInterval = 1000
        Do Until Holder.SleepInterval = 0 OrElse DateTime.Now > Asked.AddSeconds(10)
            Thread.Sleep(20)
        Loop
        Assert.InRange(DateTime.Now - Asked, TimeSpan.FromSeconds(1), TimeSpan.FromSeconds(5))
        Assert.True(Holder.Thread.IsAlive)
        Holder.DieNicely = True
        Do Until Not Holder.Thread.IsAlive OrElse DateTime.Now > Asked.AddSeconds(20)
            ' Each open form is closed through Invoke on the thread that made it, every 100 ms,
            ' until the worker ends or 20 s after the request.
            For Each Dialog As Form In Application.OpenForms.OfType(Of Form)().ToArray()
                Dialog.Invoke(New MethodInvoker(AddressOf Dialog.Close))
            Next
            Thread.Sleep(100)
        Loop
        Assert.False(Holder.Thread.IsAlive)
    End Sub
End Class
