Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs test code on one thread with a message loop, which owns the program's default forms as
''' the program's own UI thread does, and answers the modal boxes that the code opens: each box
''' takes the next queued reply, and a message box with none left gets its first button.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly replies As New Queue(Of Func(Of Form, Boolean))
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
        ready.Wait()
    End Sub

    Public Sub Run(ByVal action As Action)
        If marshaller Is Nothing Then Start()
        Dim result As IAsyncResult = marshaller.BeginInvoke(action)
        If Not result.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("The UI thread did not finish.")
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

    ''' <summary>
    ''' The next message box gets the button of this text ("Yes", "No", "OK").
    ''' </summary>
    Public Sub Reply(ByVal button As String)
        replies.Enqueue(Function(box) ClickBox(box, button))
    End Sub

    ''' <summary>
    ''' The next file dialog takes this file name and is confirmed.
    ''' </summary>
    Public Sub ReplyFile(ByVal dialog As FileDialog, ByVal path As String)
        replies.Enqueue(
            Function(box)
                If box.GetType().Name <> "DialogForm" Then Return False
                Dim nameBox = CType(Field(dialog, "fileNameComboBox"), ComboBox)
                nameBox.Text = path
                CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                Return True
            End Function)
    End Sub

    ''' <summary>
    ''' The next modal form of this type is handed to the action, which closes it.
    ''' </summary>
    Public Sub ReplyForm(Of T As Form)(ByVal action As Action(Of T))
        replies.Enqueue(
            Function(box)
                If Not TypeOf box Is T Then Return False
                action(CType(box, T))
                Return True
            End Function)
    End Sub

    ''' <summary>
    ''' Types text into a grid cell as a user does: the cell's editor takes the text, and leaving
    ''' the edit parses it into the cell's value.
    ''' </summary>
    Public Sub TypeInto(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    Private Sub AnswerBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not box.Visible Then Continue For
            If replies.Count > 0 AndAlso replies.Peek()(box) Then
                replies.Dequeue()
                Exit For
            ElseIf box.GetType().Name = "MessageBoxForm" Then
                ClickBox(box, Nothing)
                Exit For
            End If
        Next
    End Sub

    Private Function ClickBox(ByVal box As Form, ByVal button As String) As Boolean
        If box.GetType().Name <> "MessageBoxForm" Then Return False
        Messages.Add(CStr(Field(box, "msgbox_text")))
        Dim buttons = CType(Field(box, "buttons"), Button()).Where(Function(b) b IsNot Nothing)
        Dim target = buttons.FirstOrDefault(Function(b) button Is Nothing OrElse b.Text.Replace("&", "") = button)
        target.PerformClick()
        Return True
    End Function

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        Do While type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function
End Module
