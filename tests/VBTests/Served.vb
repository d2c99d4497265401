''' <summary>
''' Starts a served part as the README does, the remoting host on a server.config or
''' stubs/aspnet/serve on a web folder, waits until it says it is serving and its port answers, and
''' stops it again.
''' </summary>
Public NotInheritable Class Served
    Implements IDisposable

    ''' <summary>
    ''' FindRoot climbs from the test binaries to the folder holding RemotingSamples.slnx; every
    ''' started process works there.
    ''' </summary>
    Public Shared ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)
    Private ReadOnly Started As Process

    Public Sub New(ByVal FileName As String, ByVal Arguments As String, ByVal Port As Integer)
        Dim Info As New ProcessStartInfo(FileName, Arguments)
        Info.UseShellExecute = False
        Info.WorkingDirectory = Root
        Info.RedirectStandardOutput = True
        Started = Process.Start(Info)
        Dim Line As String
        ' Reads output until a line starts with "Serving"; Nothing means the output ended, so the
        ' process stopped before serving.
        Do
            Line = Started.StandardOutput.ReadLine()
        Loop Until Line Is Nothing OrElse Line.StartsWith("Serving")
        Dim Tries As Integer = 0
        ' The port is then polled every 200 ms and the start fails after 150 tries, about 30 s; a
        ' Nothing line fails at once.
        Do Until Line IsNot Nothing AndAlso Answers(Port)
            If Line Is Nothing OrElse Tries = 150 Then
                Throw New InvalidOperationException(FileName & " " & Arguments & " did not start serving on port " & Port)
            End If
            Tries += 1
            Thread.Sleep(200)
        Loop
    End Sub

    Public Shared Function Host(ByVal Part As String, ByVal Port As Integer, Optional ByVal Published As String = "") As Served
        Dim HostExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RemotingHost.exe")
        ' With no Published text the command line ends in a space.
        Return New Served("mono", HostExe & " " & Part & "/src/server.config " & Published, Port)
    End Function

    ''' <summary>
    ''' A refused connection throws SocketException and counts as not answering; other exceptions
    ''' pass to the caller.
    ''' </summary>
    Private Shared Function Answers(ByVal Port As Integer) As Boolean
        Try
            Using New Net.Sockets.TcpClient("localhost", Port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Private Shared Function FindRoot(ByVal Dir As String) As String
        Do Until File.Exists(Path.Combine(Dir, "RemotingSamples.slnx"))
            ' TrimEnd makes GetDirectoryName climb a level: "/a/b/" becomes "/a/b", then "/a".
            Dir = Path.GetDirectoryName(Dir.TrimEnd("/"c))
        Loop
        Return Dir
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' kill sends its default signal by process id; the 10 s wait bounds the time until the
        ' host ends.
        Process.Start("kill", Started.Id.ToString()).WaitForExit()
        Started.WaitForExit(10000)
    End Sub
End Class
