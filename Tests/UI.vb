Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread with a message loop, as the programs run, and waits while
''' messages and timers are handled.
''' </summary>
Module UI
    ''' <summary>
    ''' This hidden form is owned by the message-loop thread, and Invoke on it runs test code on
    ''' that thread. It is made once and kept for all later tests.
    ''' </summary>
    Private host As Form

    Sub Run(action As Action)
        If host Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             host = New Form
                                             ' Reading Handle creates the window handle on this
                                             ' thread, which Invoke needs before it can marshal
                                             ' calls to the form.
                                             host.Handle.ToInt64()
                                             ready.Set()
                                             Application.Run()
                                         End Sub)
            loopThread.SetApartmentState(ApartmentState.STA)
            loopThread.IsBackground = True
            loopThread.Start()
            ready.WaitOne()
        End If
        ' Invoke waits for the action to finish. An exception is caught on the UI thread and
        ' rethrown here with its original stack trace, so the test fails with the real assertion.
        Dim failure As ExceptionDispatchInfo = Nothing
        host.Invoke(New Action(Sub()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       failure = ExceptionDispatchInfo.Capture(ex)
                                   End Try
                               End Sub))
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Handles messages until the condition holds; false when it does not within the time.</summary>
    Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim watch = Stopwatch.StartNew()
        Do Until condition()
            If watch.Elapsed.TotalSeconds > seconds Then Return False
            ' DoEvents handles timers and other messages while the test itself holds the UI
            ' thread.
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    Function TempFile(name As String, text As String) As String
        ' Each process id gets its own folder, so files from separate runs do not overwrite each
        ' other.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "lm-tests-" & Process.GetCurrentProcess().Id, name)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, text)
        Return path
    End Function
End Module
