Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs test code on one thread with a message loop, which owns the program's default forms as
''' the program's own UI thread does; drives the display's mouse and keyboard with xdotool; and
''' answers the modal boxes that the code opens: each box takes the next queued reply, and a
''' message box with none left gets its first button.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly replies As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private marshaller As Control

    Private Sub Start()
        Dim ready As New ManualResetEventSlim
        Dim thread As New Thread(
            Sub()
                marshaller = New Control()
                marshaller.CreateControl()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                AddHandler timer.Tick, AddressOf AnswerBoxes
                ready.Set()
                Do
                    Application.Run()
                Loop
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        If Not ready.Wait(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The UI thread did not start.")
    End Sub

    Public Sub Run(ByVal action As Action)
        If marshaller Is Nothing Then Start()
        If Not marshaller.InvokeRequired Then
            action()
            Return
        End If
        Dim result As IAsyncResult = marshaller.BeginInvoke(action)
        If Not result.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(60)) Then
            ' A box left open would hold every later test: close the modal ones, then fail.
            marshaller.BeginInvoke(New Action(
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        box.Close()
                    Next
                End Sub))
            result.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(10))
            replies.Clear()
            Throw New TimeoutException("The UI thread did not finish.")
        End If
        replies.Clear()
        marshaller.EndInvoke(result)
    End Sub

    ''' <summary>
    ''' Lets the window handle what is pending, such as a paint or a focus change.
    ''' </summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    Public Function Ask(Of T)(ByVal question As Func(Of T)) As T
        Dim answer As T
        Run(Sub() answer = question())
        Return answer
    End Function

    ''' <summary>
    ''' Runs xdotool, which drives the display's mouse and keyboard, from the test's thread while
    ''' the UI thread's message loop handles what it sends, then waits for that loop to settle.
    ''' </summary>
    Public Sub Xdo(ByVal arguments As String)
        Using xdotool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False})
            If Not xdotool.WaitForExit(30000) Then
                xdotool.Kill()
                Throw New TimeoutException("xdotool " & arguments)
            End If
        End Using
        Thread.Sleep(150)
        Run(AddressOf Pump)
    End Sub

    ''' <summary>
    ''' Clicks a control. Mono gives no focus to a control that its container already holds as
    ''' active, so the control is focused first, as it would be after a click elsewhere.
    ''' </summary>
    Public Sub ClickOn(ByVal control As Control, Optional ByVal x As Integer = -1, Optional ByVal y As Integer = -1)
        Run(Sub() control.Focus())
        Dim point As Point = Ask(Function() control.PointToScreen(New Point(If(x < 0, control.Width \ 2, x), If(y < 0, control.Height \ 2, y))))
        Xdo("mousemove " & point.X & " " & point.Y & " click 1")
    End Sub

    ''' <summary>
    ''' Types text and a Tab into a control, after a click on it, as a user does.
    ''' </summary>
    Public Sub TypeInto(ByVal control As Control, ByVal text As String)
        ClickOn(control, 10)
        Xdo("key ctrl+a")
        TypeAndTab(text)
    End Sub

    ''' <summary>
    ''' Types text and a Tab into a grid cell, after a click on the cell.
    ''' </summary>
    Public Sub TypeInto(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        Dim cell As Rectangle = Ask(Function() grid.GetCellDisplayRectangle(column, row, False))
        ClickOn(grid, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2)
        TypeAndTab(text)
    End Sub

    Public Sub TypeAndTab(ByVal text As String)
        Xdo("type --delay 20 -- """ & text & """")
        Xdo("key Tab")
    End Sub

    ''' <summary>
    ''' The next message box gets the button of this text ("Yes", "No", "OK").
    ''' </summary>
    Public Sub Reply(ByVal button As String)
        replies.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(box) box.GetType().Name = "MessageBoxForm", Sub(box) ClickBox(box, button)))
    End Sub

    ''' <summary>
    ''' The next file dialog takes this file name and is confirmed, or with no name is cancelled.
    ''' </summary>
    Public Sub ReplyFile(ByVal dialog As FileDialog, ByVal path As String)
        replies.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(box) box.GetType().Name = "DialogForm",
            Sub(box)
                If path Is Nothing Then
                    CType(Field(dialog, "cancelButton"), Button).PerformClick()
                    Return
                End If
                CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
                CType(Field(dialog, "openSaveButton"), Button).PerformClick()
            End Sub))
    End Sub

    ''' <summary>
    ''' The next modal form of this type is handed to the action, which closes it.
    ''' </summary>
    Public Sub ReplyForm(Of T As Form)(ByVal action As Action(Of T))
        replies.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(box) TypeOf box Is T, Sub(box) action(CType(box, T))))
    End Sub

    Private Sub AnswerBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not box.Visible Then Continue For
            If replies.Count > 0 AndAlso replies.Peek().Item1(box) Then
                marshaller.BeginInvoke(replies.Dequeue().Item2, box)
                Exit For
            ElseIf box.GetType().Name = "MessageBoxForm" Then
                marshaller.BeginInvoke(New Action(Of Form, String)(AddressOf ClickBox), box, Nothing)
                Exit For
            End If
        Next
    End Sub

    Private Sub ClickBox(ByVal box As Form, ByVal button As String)
        Messages.Add(CStr(Field(box, "msgbox_text")))
        Dim buttons = CType(Field(box, "buttons"), Button()).Where(Function(b) b IsNot Nothing)
        buttons.First(Function(b) button Is Nothing OrElse b.Text.Replace("&", "") = button).PerformClick()
    End Sub

    ''' <summary>
    ''' Raises a control's event through its protected On... method, for the events that Mono's
    ''' controls never raise themselves.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, {args})
    End Sub

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        Do While type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function
End Module
