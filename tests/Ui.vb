Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's forms on one message-loop thread, as the program's own start does, and lets
''' a test act on them and read them from its own thread.
''' </summary>
Module Ui
    Private host As Control

    Private Sub Start()
        If host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim loopThread As New Thread(Sub()
                                         host = New Control()
                                         host.CreateControl()
                                         Dim handle As IntPtr = host.Handle
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs f on the message-loop thread and returns its result.</summary>
    Function Run(Of T)(ByVal f As Func(Of T)) As T
        Start()
        Return CType(host.Invoke(f), T)
    End Function

    Sub Run(ByVal action As Action)
        Start()
        host.Invoke(action)
    End Sub

    ''' <summary>Queues an action that may open a modal dialog, without waiting for it.</summary>
    Sub Post(ByVal action As Action)
        Start()
        host.BeginInvoke(action)
    End Sub

    ''' <summary>Polls cond on the message-loop thread until it holds or the time runs out.</summary>
    Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 60) As Boolean
        Dim deadline As DateTime = Now.AddSeconds(seconds)
        Do
            If Run(cond) Then Return True
            Thread.Sleep(50)
        Loop While Now < deadline
        Return False
    End Function

    ''' <summary>
    ''' Raises a protected On... event method of a control, as a key press or click would. Call on the
    ''' message-loop thread.
    ''' </summary>
    Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>Waits for a message box, closes it as OK would, and returns its message.</summary>
    Function CloseMessageBox() As String
        Dim box As Form = Nothing
        Assert.True(WaitFor(Function()
                                box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                Return box IsNot Nothing
                            End Function), "no message box opened")
        Return Run(Function()
                       Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                       box.DialogResult = DialogResult.OK
                       Return text
                   End Function)
    End Function
End Module
