Imports System.Reflection

''' <summary>
''' Drives the modal windows that the program opens while a test waits in ShowDialog or
''' MessageBox.Show. A progress window that closes itself is left alone; any other window takes the
''' next queued answer. A message box takes the button of the next queued reply, or its first; its
''' text is kept in Messages.
''' A window still open 20 seconds after it appeared is cancelled, so a test fails instead of hanging.
''' </summary>
Friend NotInheritable Class Ui
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    <ThreadStatic> Private Shared s_Timer As Timer
    Private Shared ReadOnly s_Answers As New Queue(Of Action(Of Form))
    Private Shared ReadOnly s_Replies As New Queue(Of DialogResult)
    Private Shared ReadOnly s_Seen As New Dictionary(Of Form, Date)
    Public Shared ReadOnly Messages As New List(Of String)
    Public Shared ReadOnly Errors As New List(Of Exception)

    ''' <summary>
    ''' Starts answering on this thread with empty queues.
    ''' </summary>
    Public Shared Sub Start()
        s_Answers.Clear()
        s_Replies.Clear()
        Messages.Clear()
        Errors.Clear()
        If s_Timer Is Nothing Then
            AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception)
            s_Timer = New Timer With {.Interval = 40}
            AddHandler s_Timer.Tick, AddressOf Tick
            s_Timer.Start()
        End If
    End Sub

    Public Shared Sub Answer(ParamArray answers As Action(Of Form)())
        For Each a In answers
            s_Answers.Enqueue(a)
        Next
    End Sub

    Public Shared Sub Reply(ParamArray replies As DialogResult())
        For Each r In replies
            s_Replies.Enqueue(r)
        Next
    End Sub

    Private Shared Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not (f.Visible AndAlso f.Modal) Then Continue For
            If s_Seen.ContainsKey(f) Then
                If Date.Now > s_Seen(f).AddSeconds(20) Then
                    s_Seen(f) = Date.MaxValue.AddDays(-1)
                    Errors.Add(New TimeoutException("Unanswered window: " & f.Text))
                    f.DialogResult = DialogResult.Cancel
                End If
                Continue For
            End If
            s_Seen(f) = Date.Now
            If TypeOf f Is PICPAL.ImportFilesForm OrElse TypeOf f Is PICPAL.CreateThumbnailsform Then Continue For
            Dim box As FieldInfo = f.GetType().GetField("msgbox_text", Hidden)
            If box IsNot Nothing Then
                Messages.Add(CStr(box.GetValue(f)))
                Dim reply As String = If(s_Replies.Count > 0, s_Replies.Dequeue().ToString(), Nothing)
                f.BeginInvoke(Sub()
                                  Dim buttons As Button() = f.GetType().GetField("buttons", Hidden).GetValue(f)
                                  buttons.First(Function(b) reply Is Nothing OrElse b.Text = reply).PerformClick()
                              End Sub)
            ElseIf s_Answers.Count > 0 Then
                Dim answer As Action(Of Form) = s_Answers.Dequeue()
                f.BeginInvoke(Sub() answer(f))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Answers an open, save or folder dialog with the given paths.
    ''' </summary>
    Public Shared Function Pick(ParamArray paths As String()) As Action(Of Form)
        Return Sub(f)
                   Dim dialog As Object = f.GetType().GetField("owner", Hidden).GetValue(f)
                   If TypeOf dialog Is FolderBrowserDialog Then
                       CType(GetType(FolderBrowserDialog).GetField("okButton", Hidden).GetValue(dialog), Button).PerformClick()
                       CType(dialog, FolderBrowserDialog).SelectedPath = paths(0)
                   Else
                       OpenName(dialog, If(paths.Length = 1, paths(0), String.Join(" ", paths.Select(Function(p) """" & p & """"))))
                   End If
               End Sub
    End Function

    ''' <summary>
    ''' Types name into a file dialog and clicks its Open or Save button, which opens a folder or
    ''' closes the dialog, then runs after.
    ''' </summary>
    Private Shared Sub OpenName(dialog As Object, name As String, Optional after As Action = Nothing)
        WhenStill(dialog, Sub()
                              CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = name
                              CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                              after?.Invoke()
                          End Sub)
    End Sub

    ''' <summary>
    ''' Mono's file dialog makes thumbnails of the pictures it lists on a thread that holds a lock
    ''' while it waits for the window. Opening a folder or closing the dialog waits for the same lock,
    ''' so action runs once that thread is told to stop and has let the lock go.
    ''' </summary>
    Private Shared Sub WhenStill(dialog As Object, action As Action)
        Dim view As Object = GetType(FileDialog).GetField("mwfFileView", Hidden).GetValue(dialog)
        Dim creator As Object = view.GetType().GetField("thumbCreator", Hidden).GetValue(view)
        If creator Is Nothing Then
            action()
            Return
        End If
        creator.GetType().GetField("stopped", Hidden).SetValue(creator, True)
        Dim gate As Object = creator.GetType().GetField("lockobject", Hidden).GetValue(creator)
        WaitThen(Function()
                     If Not Threading.Monitor.TryEnter(gate) Then Return False
                     Threading.Monitor.Exit(gate)
                     Return True
                 End Function, action)
    End Sub

    ''' <summary>
    ''' Opens folder in an open file dialog, adds the names that its filter lists there to names, and
    ''' cancels.
    ''' </summary>
    Public Shared Function List(folder As String, names As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   Dim dialog As Object = f.GetType().GetField("owner", Hidden).GetValue(f)
                   Dim view As ListView = GetType(FileDialog).GetField("mwfFileView", Hidden).GetValue(dialog)
                   OpenName(dialog, folder, Sub() WaitThen(Function() view.Items.Count > 0,
                                                           Sub()
                                                               names.AddRange(view.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                                               WhenStill(dialog, Sub() f.DialogResult = DialogResult.Cancel)
                                                           End Sub))
               End Sub
    End Function

    ''' <summary>
    ''' Runs action on this thread's message loop once condition holds.
    ''' </summary>
    Public Shared Sub WaitThen(condition As Func(Of Boolean), action As Action)
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  If condition() Then
                                      poll.Dispose()
                                      action()
                                  End If
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' Waits for the window's work to end, shown by its Cancel button turning into Close, then clicks it.
    ''' </summary>
    Public Shared Function CloseWhenDone() As Action(Of Form)
        Return Sub(f)
                   Dim button As Button = Find(Of Button)(f, "btnCancel")
                   WaitThen(Function() button.Text = "Close", AddressOf button.PerformClick)
               End Sub
    End Function

    ''' <summary>
    ''' Raises the Click of a button or menu item, whether or not its tab or menu is open.
    ''' </summary>
    Public Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return f.Controls.Find(name, True)(0)
    End Function

    Public Shared Sub Click(target As Object)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Raises an event of a control through its On method, as the control does on user input.
    ''' </summary>
    Public Shared Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, Hidden, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Public Shared ReadOnly Cancel As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel

    Public Shared Sub Pump(Optional ms As Integer = 200)
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Date.Now < until
    End Sub
End Class
