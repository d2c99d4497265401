''' <summary>
''' Applies its client configuration (App.config), then for each of the four kinds creates the
''' object on the host at port 8019, sets MyString to the text given on the command line and reads
''' it back.
''' </summary>
Module Program
    Sub Main(ByVal args() As String)
        RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, False)
        Dim TheSingleton As New Singleton()
        TheSingleton.MyString = args(0)
        Report("Singleton", args(0), TheSingleton.MyString)
        Dim ThePublished As New Published()
        ThePublished.MyString = args(0)
        Report("Published", args(0), ThePublished.MyString)
        Dim TheSingleCall As New SingleCall()
        TheSingleCall.MyString = args(0)
        Report("SingleCall", args(0), TheSingleCall.MyString)
        Dim TheClientActivated As New ClientActivated()
        TheClientActivated.MyString = args(0)
        Report("ClientActivated", args(0), TheClientActivated.MyString)
    End Sub

    Sub Report(ByVal Kind As String, ByVal Text As String, ByVal Got As Object)
        Console.WriteLine(Kind & ": set """ & Text & """, got """ & Got & """")
    End Sub
End Module
