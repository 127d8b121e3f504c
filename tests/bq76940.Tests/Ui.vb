Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program on one thread, as its own start does: the main form comes from the program's
''' My.Application, and the dialogs it opens are answered by the tests. A dialog that no test
''' expects is closed and fails the test, so no test waits on a message box.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)
    Private failures As New List(Of String)
    Private started As MainForm
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                Dim dialogs As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler dialogs.Tick, AddressOf AnswerDialog
                                dialogs.Start()
                                For Each item In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the action on the program's thread; fails on its exception and on dialogs
    ''' that were expected and not shown, or shown and not expected.</summary>
    Friend Sub Run(ByVal action As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             action()
                             If answers.Count > 0 Then failures.Add(answers.Count & " expected dialog(s) not shown")
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             answers.Clear()
                             answered.Clear()
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromSeconds(120)) Then Throw New TimeoutException("The program's thread did not return.")
        End Using
        Dim problems = failures
        failures = New List(Of String)
        If failure IsNot Nothing AndAlso problems.Count > 0 Then Throw New Exception(String.Join("; ", problems), failure.SourceException)
        If failure IsNot Nothing Then failure.Throw()
        Assert.Empty(problems)
    End Sub

    ''' <summary>The answers to the dialogs the next action opens, in the order they open.</summary>
    Friend Sub Answer(ByVal ParamArray acts() As Action(Of Form))
        For Each act In acts
            answers.Enqueue(act)
        Next
    End Sub

    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not answered.Contains(f))
        If dialog Is Nothing Then Exit Sub
        answered.Add(dialog)
        If answers.Count = 0 Then
            failures.Add("unexpected dialog: " & MessageText(dialog))
            dialog.Close()
            Exit Sub
        End If
        Dim act = answers.Dequeue()
        ' The answer runs from the message loop, not inside this tick, so a dialog it opens is
        ' answered by the next tick.
        dialog.BeginInvoke(New MethodInvoker(Sub()
                                                 Try
                                                     act(dialog)
                                                 Catch ex As Exception
                                                     failures.Add(ex.Message)
                                                     dialog.Close()
                                                 End Try
                                             End Sub))
    End Sub

    ''' <summary>An answer that notes a message box's caption and text, then presses OK.</summary>
    Friend Function NoteAndClose(ByVal messages As List(Of String)) As Action(Of Form)
        Return Sub(d)
                   messages.Add(MessageText(d))
                   Press(d, "OK")
               End Sub
    End Function

    ''' <summary>The caption and text of a dialog, message boxes included.</summary>
    Friend Function MessageText(ByVal dialog As Form) As String
        Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return dialog.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(dialog)))
    End Function

    ''' <summary>The main form, started the way the program starts and shown until its start-up
    ''' has read the device.</summary>
    Friend Function Main() As MainForm
        If started Is Nothing OrElse started.IsDisposed Then
            Dim app = Global.bq76940.My.MyProject.Application
            CallHidden(app, "OnCreateSplashScreen")
            CallHidden(app, "OnCreateMainForm")
            started = CType(app.GetType().GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app), MainForm)
            started.Show()
            Dim limit = DateTime.Now.AddSeconds(30)
            Do While started.lblVersion.Text = "VersionLabel" AndAlso DateTime.Now < limit
                Pump(50)
            Loop
        End If
        Return started
    End Function

    Friend Sub CallHidden(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>Raises an event of a control as Windows Forms does, through its On method.</summary>
    Friend Sub Raise(ByVal c As Control, ByVal eventName As String, ByVal e As EventArgs)
        CallHidden(c, "On" & eventName, e)
    End Sub

    ''' <summary>Types text into a box and lets go of the last key, as the register boxes expect.</summary>
    Friend Sub Type(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        box.SelectionStart = text.Length
        Raise(box, "KeyUp", New KeyEventArgs(Keys.A))
    End Sub

    Friend Sub Pump(ByVal milliseconds As Integer)
        Dim limit = DateTime.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < limit
    End Sub

    Friend Function Find(Of T As Control)(ByVal root As Control, ByVal text As String) As T
        For Each c As Control In root.Controls
            If TypeOf c Is T AndAlso c.Text.Replace("&", "") = text Then Return CType(c, T)
            Dim inner = Find(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Friend Sub Press(ByVal dialog As Control, ByVal buttonText As String)
        Find(Of Button)(dialog, buttonText).PerformClick()
    End Sub

    ''' <summary>Answers a file dialog with a path, typed into its file name box.</summary>
    Friend Sub ChooseFile(ByVal dialog As Form, ByVal path As String, ByVal buttonText As String)
        Dim boxes As New List(Of ComboBox)
        CollectComboBoxes(dialog, boxes)
        boxes.First(Function(b) b.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
        Press(dialog, buttonText)
    End Sub

    Private Sub CollectComboBoxes(ByVal root As Control, ByVal found As List(Of ComboBox))
        For Each c As Control In root.Controls
            If c.GetType() Is GetType(ComboBox) Then found.Add(CType(c, ComboBox))
            CollectComboBoxes(c, found)
        Next
    End Sub

    ''' <summary>A register of the simulated device, read through the program's own bus code.</summary>
    Friend Function Device(ByVal address As Short) As Byte
        Dim value As Byte
        Assert.Equal(0, modEVComm.ReadI2CByte(GlobalConstants.commAdp.dataPipeName, address, value, GlobalConstants.gTargetAddress))
        Return value
    End Function

    Friend Sub SetDevice(ByVal address As Short, ByVal value As Byte)
        Assert.Equal(0, modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, address, value, GlobalConstants.gTargetAddress))
    End Sub

    <DllImport("libc")> Private Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function dup2(ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function open(ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function close(ByVal fd As Integer) As Integer
    End Function

    ''' <summary>What reached the device while the action ran: the adapter's trace (EV2400_TRACE),
    ''' which it prints to standard error, taken into a file.</summary>
    Friend Function Traced(ByVal action As Action) As String
        Dim file = TempFile("trace.txt")
        Dim fd = open(file, &H241, &O644) ' write only, create, truncate
        Dim saved = dup(2)
        dup2(fd, 2)
        close(fd)
        Environment.SetEnvironmentVariable("EV2400_TRACE", "1")
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("EV2400_TRACE", Nothing)
            dup2(saved, 2)
            close(saved)
        End Try
        Return IO.File.ReadAllText(file)
    End Function

    Friend Function TempFile(ByVal name As String) As String
        Return Path.Combine(Path.GetTempPath(), "bq76940-" & Guid.NewGuid().ToString("N") & "-" & name)
    End Function
End Module
