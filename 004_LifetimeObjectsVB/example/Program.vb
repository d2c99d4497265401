''' <summary>
''' Applies its client configuration (App.config), creates both objects on the host at port 8004,
''' sets their text, registers the host-side sponsor with each lease, and after Enter reads the
''' text again: a lease that ran out unrenewed has taken its object with it.
''' </summary>
Module Program
    Sub Main(ByVal args() As String)
        RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, False)
        Dim ActivatedObject As New ClientActivated()
        Dim SingletonObject As New Singleton()
        ActivatedObject.MyString = args(0)
        SingletonObject.MyString = args(0)
        ActivatedObject.MyOwnAddSponsor()
        SingletonObject.MyOwnAddSponsor()
        Console.WriteLine("Sponsors registered. Press Enter to read MyString again.")
        Console.ReadLine()
        Report("ClientActivated", Function() ActivatedObject.MyString)
        Report("Singleton", Function() SingletonObject.MyString)
    End Sub

    Sub Report(ByVal Kind As String, ByVal ReadMyString As Func(Of Object))
        Try
            Console.WriteLine(Kind & ": " & ReadMyString().ToString())
        Catch ex As Exception
            Console.WriteLine(Kind & ": " & ex.Message)
        End Try
    End Sub
End Module
