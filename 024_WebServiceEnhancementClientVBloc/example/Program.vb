''' <summary>
''' Calls the 009 web service through the Service1 proxy at the URL given as the argument, first
''' synchronously, then with BeginGetTime and EndGetTime.
''' </summary>
Module Program
    Sub Main(ByVal args() As String)
        Dim Service As New Service1()
        Service.Url = args(0)
        Console.WriteLine("GetTime(True): " & Service.GetTime(True))
        Dim Pending As IAsyncResult = Service.BeginGetTime(False, Nothing, Nothing)
        Console.WriteLine("BeginGetTime(False) sent; waiting for EndGetTime")
        Console.WriteLine("EndGetTime: " & Service.EndGetTime(Pending))
    End Sub
End Module
