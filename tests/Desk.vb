Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test bodies on one STA thread, as the program's own UI thread: the screens reach MAINFORM
''' through its default instance, which is kept per thread. While a body waits in a modal dialog or
''' message box, the answers queued with Answer and Reply are given to it, as a user would.
''' </summary>
Public NotInheritable Class Desk

    Private Shared ReadOnly Work As New BlockingCollection(Of Action)
    Private Shared ReadOnly Answers As New List(Of Func(Of Form, Boolean))
    Private Shared ReadOnly Replies As New Queue(Of DialogResult)
    ''' <summary>The texts of the message boxes shown since the last Clear.</summary>
    Public Shared ReadOnly Messages As New List(Of String)
    Private Shared Ticker As System.Windows.Forms.Timer
    Private Shared ReadOnly Waiting As New Dictionary(Of Form, DateTime)

    Shared Sub New()
        Dim thread As New Thread(AddressOf Serve) With {.IsBackground = True}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
    End Sub

    Private Sub New()
    End Sub

    Private Shared Sub Serve()
        Ticker = New System.Windows.Forms.Timer With {.Interval = 30}
        AddHandler Ticker.Tick, AddressOf Tick
        Ticker.Start()
        For Each job As Action In Work.GetConsumingEnumerable()
            job()
        Next
    End Sub

    ''' <summary>Runs body on the UI thread and waits for it; its failure is the test's.</summary>
    Public Shared Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             Answers.Clear()
                             Replies.Clear()
                             Messages.Clear()
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The UI thread did not finish the test body.")
        End Using
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>The next dialog of type T that opens is handed to respond (which closes it).</summary>
    Public Shared Sub Answer(Of T As Form)(respond As Action(Of T))
        Answers.Add(Function(f)
                        If Not TypeOf f Is T Then Return False
                        respond(DirectCast(f, T))
                        Return True
                    End Function)
    End Sub

    ''' <summary>The next message box is closed with this button; unanswered ones close with OK.</summary>
    Public Shared Sub Reply(result As DialogResult)
        Replies.Enqueue(result)
    End Sub

    ''' <summary>Lets the UI thread handle its pending messages (layout, focus, posted events).</summary>
    Public Shared Sub Idle()
        Application.DoEvents()
    End Sub

    ''' <summary>Presses a key on a control, as its KeyDown handlers see it.</summary>
    Public Shared Sub Key(target As Control, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' Presses a key on a control as the message loop hands a real key press to it: the control and
    ''' the forms around it see the WM_KEYDOWN first (PreProcessControlMessage: shortcuts, dialog
    ''' keys, an accept button), and only a key they leave reaches the control's KeyDown.
    ''' </summary>
    Public Shared Sub Press(target As Control, key As Keys)
        Dim m As Message = Message.Create(target.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        If target.PreProcessControlMessage(m) = PreProcessControlState.MessageProcessed Then Return
        Deliver(target, m)
    End Sub

    ''' <summary>Hands a window message to the control's own message handling (WndProc).</summary>
    Private Shared Sub Deliver(target As Control, m As Message)
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {m})
    End Sub

    ''' <summary>
    ''' Presses Ctrl with a key on a control. The screens ask the keyboard whether Ctrl is down
    ''' (My.Computer.Keyboard.CtrlKeyDown), which Mono answers from its X11 key-state table, so Ctrl
    ''' is marked down there while the key is pressed. With pressed, the key goes the way of a real key
    ''' press (Press), and its release (WM_KEYUP) follows, which Mono hands over once it has read Ctrl's.
    ''' </summary>
    Public Shared Sub CtrlKey(target As Control, key As Keys, Optional pressed As Boolean = False)
        Ctrl(True)
        Try
            If pressed Then Desk.Press(target, key) Else Desk.Key(target, key Or Keys.Control)
        Finally
            Ctrl(False)
        End Try
        If pressed Then Deliver(target, Message.Create(target.Handle, &H101, New IntPtr(key), IntPtr.Zero))
    End Sub

    ''' <summary>Marks Ctrl down or let go in Mono's X11 key-state table.</summary>
    Public Shared Sub Ctrl(down As Boolean)
        Dim keyboard As Object = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim state As Byte() = DirectCast(keyboard.GetType().GetField("key_state_table", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(keyboard), Byte())
        state(Keys.ControlKey) = If(down, CByte(state(Keys.ControlKey) Or &H80), CByte(state(Keys.ControlKey) And &H7F))
    End Sub

    ''' <summary>Clicks a control (a label, a panel ...), as its Click handlers see it.</summary>
    Public Shared Sub Click(target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Raises an event of a control or form through its protected On... method, e.g.
    ''' Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(column, row)), as the user's
    ''' action would raise it.
    ''' </summary>
    Public Shared Sub Raise(target As Object, method As String, args As EventArgs)
        Dim found As MethodInfo = target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).First(Function(m) m.Name = method AndAlso m.GetParameters().Length = 1 AndAlso m.GetParameters()(0).ParameterType.IsInstanceOfType(args))
        found.Invoke(target, {args})
    End Sub

    Private Shared Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                f.DialogResult = If(Replies.Count > 0, Replies.Dequeue(), DialogResult.OK)
                Return
            End If
            For Each respond As Func(Of Form, Boolean) In Answers.ToList()
                If respond(f) Then
                    Answers.Remove(respond)
                    Return
                End If
            Next
            ' A dialog nobody answers is cancelled after a while, so the test fails instead of
            ' hanging the thread.
            If Not Waiting.ContainsKey(f) Then Waiting(f) = DateTime.Now
            If DateTime.Now - Waiting(f) > TimeSpan.FromSeconds(10) Then
                Waiting.Remove(f)
                Messages.Add("Unanswered " & f.GetType().Name)
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

End Class
