''' <summary>
''' Stands in for the COM client: it creates ComTimeServer by its ProgId with CreateObject and
''' calls it late-bound.
''' </summary>
Module Program
    Sub Main()
        Dim TimeServer As Object = CreateObject("DotNetServerForComClientVB.ComTimeServer")
        Console.WriteLine(TimeServer.GetTime(True))
    End Sub
End Module
