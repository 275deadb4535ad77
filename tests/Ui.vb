Imports System.Threading

''' <summary>
''' Runs test code on one UI thread with a message loop, as the program runs its own code: the
''' forms' default instances (My.Forms) belong to the thread that first uses them.
''' </summary>
Public Module Ui
    Private ReadOnly Gate As New Object
    Private Marshaller As Control
    ''' <summary>Exceptions that reached the message loop (event handlers, Load) since the last Run.</summary>
    Private ReadOnly LoopFailures As New List(Of Exception)

    Private Sub Start()
        If Marshaller IsNot Nothing Then Exit Sub
        ' Settings and project files of the tests go to a folder of their own.
        Dim home As String = IO.Path.Combine(IO.Path.GetTempPath(), "lanrevio-tests-" & Process.GetCurrentProcess().Id)
        IO.Directory.CreateDirectory(home)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                AddHandler Application.ThreadException, Sub(sender, e) LoopFailures.Add(e.Exception)
                                Marshaller = New Control()
                                Marshaller.CreateControl()
                                Dim h As IntPtr = Marshaller.Handle
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs the action on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(action As Action)
        SyncLock Gate
            Start()
            Dim failure As Exception = Nothing
            LoopFailures.Clear()
            Dim pending As IAsyncResult = Marshaller.BeginInvoke(Sub()
                                                                Try
                                                                    action()
                                                                Catch ex As Exception
                                                                    failure = ex
                                                                End Try
                                                            End Sub)
            If Not pending.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(120)) Then
                ' A window nobody answered: the message loop of its ShowDialog still runs posted
                ' calls, so close every window but the main one and let the test fail.
                Marshaller.BeginInvoke(Sub()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               If f IsNot Global.LANREVIO.My.MyProject.Forms.Main AndAlso f.Visible Then f.Close()
                                           Next
                                       End Sub)
                pending.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30))
                Throw New TimeoutException("the test's UI code did not finish within 120 s")
            End If
            If failure Is Nothing AndAlso LoopFailures.Count > 0 Then failure = LoopFailures(0)
            If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
        End SyncLock
    End Sub

    ''' <summary>The program's main window, shown once as the program shows it.</summary>
    Public Function MainWindow() As Main
        Dim m As Main = Global.LANREVIO.My.MyProject.Forms.Main
        If Not m.Visible Then
            m.Show()
            Pump(300)
        End If
        Return m
    End Function

    ''' <summary>
    ''' Answers the next window of type T that opens (a modal dialog the code under test waits in)
    ''' with the given reply. Call it on the UI thread before the code that opens the window.
    ''' </summary>
    Public Sub Answer(Of T As Form)(reply As Action(Of T))
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        tm.Dispose()
                                        reply(DirectCast(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Lets the message loop run (timers, BeginInvoke, replies of the units).</summary>
    Public Sub Pump(ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub
End Module
