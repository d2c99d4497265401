Public Class BounceThreadHolder
    Private m_Thread As Threading.Thread
    Private m_Color As Color
    Private m_ControlToDrawOn As Control
    Private m_Pen As Pen

    Private m_xPos As Integer
    Private m_yPos As Integer
    Private m_xDir = 1
    Private m_yDir = 1

    ''' <summary>
    ''' Pause length in milliseconds; the worker reads it once per step, sleeps, then sets it back
    ''' to 0, so each request gives a single pause.
    ''' </summary>
    Public SleepInterval = 0
    ''' <summary>
    ''' Checked once per step, so setting it True makes Bounce return after the current dot is
    ''' drawn, and the Finally handler still runs.
    ''' </summary>
    Public DieNicely As Boolean = False
    ''' <summary>
    ''' When True, a caught abort is cancelled and the loop keeps going; when False, the
    ''' ThreadAbortException is raised again at the end of the Catch and the thread ends.
    ''' </summary>
    Public CallResetAbort As Boolean

    Public ReadOnly Property Thread() As Threading.Thread
        Get
            Return m_Thread
        End Get
    End Property

    Public Sub Bounce()
        Const xMin As Integer = 0
        Const yMin As Integer = 0
        Dim xMax, yMax As Integer
        Dim exp As Exception
        Try
            Dim g As Graphics = System.Drawing.Graphics.FromHwnd(m_ControlToDrawOn.Handle)
            ' The bounds are read only once, so resizing the control later does not move the
            ' walls.
            xMax = m_ControlToDrawOn.ClientSize.Width	 ' This unprotected read should
            yMax = m_ControlToDrawOn.ClientSize.Height	 ' be OK - main thread is asleep
            ' Do the following forever
            Do
                Try  ' Each thread catches its own exceptions
                    ' Update the display
                    m_xPos = m_xPos + (1 * m_xDir)
                    m_yPos = m_yPos + (1 * m_yDir)
                    g.DrawEllipse(m_Pen, m_xPos - 2, m_yPos - 2, 4, 4)
                    ' With xMax = 100 and dir 1, x goes 99, 100, then dir turns -1 and x runs back
                    ' down to 0, where it turns to 1 again.
                    If (m_xPos = xMin) Then
                        m_xDir = 1
                    ElseIf (m_xPos >= xMax) Then
                        m_xDir = -1
                    End If
                    If (m_yPos = yMin) Then
                        m_yDir = 1
                    ElseIf (m_yPos >= yMax) Then
                        m_yDir = -1
                    End If

                    ' If we've been told to sleep, do so
                    If (SleepInterval <> 0) Then
                        ' Sleep is shared, so it pauses the calling thread, which here is always
                        ' this worker.
                        m_Thread.Sleep(SleepInterval)
                        SleepInterval = 0
                    End If
                    If DieNicely Then Exit Sub
                    ' An empty busy loop slows each step enough for the movement to be seen.
                    Dim i As Integer ' Give us a chance to see it...
                    For i = 1 To 100000
                    Next i
                Catch exp
                    ' Display info about exception
                    MessageBox.Show("Thread function caught exception" & exp.Message)
                    ' If we get a ThreadAbortException, reset it so we don't lose it
                    If exp.GetType() Is GetType(Threading.ThreadAbortException) _
                    Then
                        If CallResetAbort Then Threading.Thread.ResetAbort()
                    End If
                End Try
            Loop While 1 = 1
        Finally
            MessageBox.Show("Finally handler in thread " & m_Thread.Name)
        End Try
    End Sub

    Public Sub New(ByVal ColorName As String, ByVal ControlToDrawOn As Control, _
                                    ByVal xPos As Integer, ByVal yPos As Integer)
        ' The thread is created but not started; callers start it through the Thread property.
        m_Thread = New Threading.Thread(AddressOf Bounce)
        m_Thread.Name = ColorName
        m_Color = Color.FromName(ColorName)
        m_Pen = New Pen(m_Color)

        m_xPos = xPos
        m_yPos = yPos
        m_ControlToDrawOn = ControlToDrawOn
    End Sub

End Class
