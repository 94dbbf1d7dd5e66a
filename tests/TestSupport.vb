Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, as the program does, and answers the
''' message boxes and dialogs they show meanwhile.
''' </summary>
Public Module TestSupport

    ''' <summary>Texts of the message boxes shown since the last ClearBoxes (oldest first).</summary>
    Public ReadOnly Boxes As New List(Of String)
    ''' <summary>Answers for the next message boxes; when empty, a box gets its default button.</summary>
    Public ReadOnly Answers As New Queue(Of MsgBoxResult)
    ''' <summary>What to do with the next modal dialogs that are not message boxes; when empty, they are cancelled.</summary>
    Public ReadOnly DialogHandlers As New Queue(Of Action(Of Form))
    ''' <summary>Type names of the modal dialogs that were shown.</summary>
    Public ReadOnly Dialogs As New List(Of String)

    Private uiThread As Thread
    Private marshal As Control
    Private ReadOnly handled As New List(Of Form)
    Private runNumber As Integer

    Private Sub EnsureUiThread()
        If uiThread IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  marshal = New Control()
                                  marshal.CreateControl()
                                  Dim h = marshal.Handle
                                  Dim watch As New System.Windows.Forms.Timer With {.Interval = 40}
                                  AddHandler watch.Tick, AddressOf Watch_Tick
                                  watch.Start()
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        If Not ready.WaitOne(TimeSpan.FromSeconds(90)) Then
            uiThread = Nothing
            Throw New TimeoutException("The UI thread did not start.")
        End If
    End Sub

    ''' <summary>Runs the action on the UI thread and waits for it; its exception is thrown here.</summary>
    Public Sub OnUi(action As Action)
        OnUi(Function()
                 action()
                 Return True
             End Function)
    End Sub

    ''' <summary>Runs the function on the UI thread and returns its value; its exception is thrown here.</summary>
    Public Function OnUi(Of T)(func As Func(Of T)) As T
        EnsureUiThread()
        Dim result As T
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        marshal.BeginInvoke(New MethodInvoker(Sub()
                                                  Try
                                                      result = func()
                                                  Catch ex As Exception
                                                      failure = ex
                                                  End Try
                                                  done.Set()
                                              End Sub))
        If Not done.WaitOne(TimeSpan.FromSeconds(90)) Then
            ' The stuck thread is left behind; the next call gets a new UI thread, so later tests still run.
            uiThread = Nothing
            current = Nothing
            Throw New TimeoutException("The UI thread did not finish.")
        End If
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.Message, failure)
        Return result
    End Function

    ''' <summary>Lets the UI thread handle its pending messages.</summary>
    Public Sub Pump()
        OnUi(Sub()
                 For i As Integer = 1 To 5
                     Application.DoEvents()
                 Next
             End Sub)
    End Sub

    Public Sub ClearBoxes()
        SyncLock Boxes
            Boxes.Clear()
        End SyncLock
        Answers.Clear()
        DialogHandlers.Clear()
        Dialogs.Clear()
    End Sub

    ''' <summary>All message box texts seen since the last ClearBoxes, one per line.</summary>
    Public Function BoxText() As String
        SyncLock Boxes
            Return String.Join(vbLf, Boxes)
        End SyncLock
    End Function

    Private Sub Watch_Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If handled.Contains(f) OrElse Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Remember(f)
                Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
                Dim text = CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f))
                Dim buttons = CType(f.GetType().GetField("msgbox_buttons", flags).GetValue(f), MessageBoxButtons)
                Dim dflt = CType(f.GetType().GetField("msgbox_default", flags).GetValue(f), MessageBoxDefaultButton)
                SyncLock Boxes
                    Boxes.Add(text)
                End SyncLock
                Dim choices = ButtonResults(buttons)
                Dim answer As DialogResult
                If Answers.Count > 0 Then
                    answer = CType(Answers.Dequeue(), DialogResult)
                Else
                    Dim index = If(dflt = MessageBoxDefaultButton.Button3, 2, If(dflt = MessageBoxDefaultButton.Button2, 1, 0))
                    answer = choices(Math.Min(index, choices.Length - 1))
                End If
                f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = answer))
            ElseIf f.Modal Then
                Remember(f)
                Dialogs.Add(f.GetType().Name)
                If DialogHandlers.Count > 0 Then
                    ' Each answer runs after this tick, so that a box that closing a dialog raises is answered by
                    ' the next ticks (the timer does not tick again while its handler runs).
                    Dim handler = DialogHandlers.Dequeue()
                    f.BeginInvoke(New MethodInvoker(Sub() handler(f)))
                Else
                    f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = DialogResult.Cancel))
                End If
            End If
        Next
        handled.RemoveAll(Function(f) f.IsDisposed OrElse Not f.Visible)
    End Sub

    ''' <summary>Marks a form as answered until it hides: a dialog that is closed and shown again between two ticks
    ''' (the program shows one instance again and again) is answered again.</summary>
    Private Sub Remember(f As Form)
        handled.Add(f)
        AddHandler f.VisibleChanged, AddressOf Forget
    End Sub

    Private Sub Forget(sender As Object, e As EventArgs)
        Dim f = CType(sender, Form)
        If f.Visible Then Return
        handled.Remove(f)
        RemoveHandler f.VisibleChanged, AddressOf Forget
    End Sub

    Private Function ButtonResults(buttons As MessageBoxButtons) As DialogResult()
        Select Case buttons
            Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case Else : Return {DialogResult.OK}
        End Select
    End Function

    ''' <summary>The folder that holds the program and its shipped data (the build output).</summary>
    Public ReadOnly Property ShippedFolder As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    ''' <summary>
    ''' Makes a fresh program folder (its name ends in folderName; "...Eval" makes the evaluation edition) holding the
    ''' shipped CAD Data and help file, makes it the current directory and returns its path. With quietStart, a
    ''' default.dat that turns the update check off is put there first.
    ''' </summary>
    Public Function NewProgramFolder(Optional folderName As String = "Program", Optional quietStart As Boolean = True) As String
        runNumber += 1
        Dim folder = Path.Combine(Path.GetTempPath(), "elmedex-tests", Process.GetCurrentProcess().Id & "-" & runNumber, folderName)
        ' An earlier test host with the same process id may have left this folder; its files would stop File.Copy.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        Dim data = Path.Combine(ShippedFolder, "CAD Data")
        If Directory.Exists(data) Then
            Directory.CreateDirectory(Path.Combine(folder, "CAD Data"))
            For Each f In Directory.GetFiles(data)
                File.Copy(f, Path.Combine(folder, "CAD Data", Path.GetFileName(f)))
            Next
        End If
        Dim help = Path.Combine(ShippedFolder, "ELMEDEX_V4.hlp")
        If File.Exists(help) Then File.Copy(help, Path.Combine(folder, "ELMEDEX_V4.hlp"))
        If quietStart Then
            File.WriteAllText(Path.Combine(folder, "default.dat"),
                              "PrivaRio LP User Profile Version 4.20" & vbCrLf &
                              "DfltDat=" & Path.Combine(folder, "default.dat") & vbCrLf &
                              "AutoChk=NO" & vbCrLf)
        End If
        Directory.SetCurrentDirectory(folder)
        Return folder
    End Function

    Private current As MainForm1

    ''' <summary>
    ''' Starts the program as Main does (New MainForm1, shown, its Load run) in the given program folder, or in a fresh
    ''' one made by NewProgramFolder. The program that ran before is closed first.
    ''' Message boxes of the start are left in Boxes.
    ''' </summary>
    Public Function StartProgram(Optional folder As String = Nothing) As MainForm1
        StopProgram()
        If folder Is Nothing Then NewProgramFolder() Else Directory.SetCurrentDirectory(folder)
        ClearBoxes()
        current = OnUi(Function()
                           Dim f As New MainForm1()
                           f.Show()
                           For i As Integer = 1 To 5
                               Application.DoEvents()
                           Next
                           Return f
                       End Function)
        Return current
    End Function

    ''' <summary>Clicks button index of the main toolbar (ToolBar1) as a user does: its ButtonClick handler runs.</summary>
    Public Sub ClickToolbar(main As MainForm1, index As Integer)
        OnUi(Sub()
                 Dim bar = main.ToolBar1
                 Dim raise = GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                 Try
                     raise.Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
                 Catch ex As TargetInvocationException
                     Throw ex.InnerException
                 End Try
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>The open MDI child of type T of the program's main window, or Nothing.</summary>
    Public Function FindChild(Of T As Form)(main As MainForm1) As T
        Return OnUi(Function() main.MdiChildren.OfType(Of T)().FirstOrDefault())
    End Function

    ''' <summary>Closes the running program, if any.</summary>
    Public Sub StopProgram()
        If current Is Nothing Then Return
        Dim f = current
        current = Nothing
        OnUi(Sub()
                 Try
                     f.Close()
                     f.Dispose()
                 Catch
                 End Try
                 ' What the closed program leaves (forms, fonts, bitmaps) is finalized now, while this thread waits, not by
                 ' Mono's finalizer thread during the next tests: there GdipDeleteFont ended in "double free or corruption".
                 GC.Collect()
                 GC.WaitForPendingFinalizers()
             End Sub)
    End Sub

End Module
