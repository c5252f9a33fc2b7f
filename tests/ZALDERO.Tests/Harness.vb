<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Every test class runs in this collection, which stops the link and the devices at the end.</summary>
<CollectionDefinition("Program")>
Public Class Program
    Implements ICollectionFixture(Of Program), IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Harness.StopProcesses()
    End Sub
End Class

''' <summary>
''' Runs each test on one UI thread, where the program's default instances (Form1 and its dialogs)
''' live, in a working folder of its own. Dialogs that open are recorded and closed.
''' </summary>
Friend Module Harness
    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Friend ReadOnly Folder As String = Prepare()
    ''' <summary>Every dialog closed in the run: a message box by its text, a form by its type name.</summary>
    Friend ReadOnly Dialogs As New List(Of String)
    ''' <summary>Called with each dialog before the harness closes it.</summary>
    Friend OnDialog As Action(Of Form)
    ''' <summary>The scripted device behind COM2: each request it got, and its answer (Nothing: silence).</summary>
    Friend ReadOnly Requests As New List(Of Byte())
    Friend Reply As Func(Of Byte(), Byte())
    Private link As Process, device As Process, peer As Process

    Private Function Prepare() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "zaldero-tests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(path)
        Directory.SetCurrentDirectory(path)
        Dim ui As New Thread(Sub()
                                 For Each job In work.GetConsumingEnumerable()
                                     job()
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Return path
    End Function

    ''' <summary>
    ''' Shows a fresh Form1 (the default instance), runs the body, then closes the form. The settings
    ''' file the last close wrote is removed first, unless the test reads it.
    ''' </summary>
    Friend Sub Run(ByVal body As Action(Of ZALDERO.Form1), Optional ByVal keepSettings As Boolean = False)
        If Not keepSettings Then File.Delete("configure.flt")
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Dialogs.Clear()
                         Dim closer As New Windows.Forms.Timer() With {.Interval = 50}
                         AddHandler closer.Tick, AddressOf CloseDialogs
                         closer.Start()
                         Dim form As ZALDERO.Form1 = ZALDERO.My.MyProject.Forms.Form1
                         Try
                             form.Show()
                             ' Unregistered, as every test runs, the start ends with the about box.
                             Until(Function() Dialogs.Contains("AboutBox1"))
                             body(form)
                         Catch ex As Exception
                             failure = ex
                         Finally
                             form.Close()
                             form.Dispose()
                             closer.Dispose()
                             OnDialog = Nothing
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(180000) Then Throw New TimeoutException("the UI thread did not finish")
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf open Is ZALDERO.Form1 OrElse Not open.Visible Then Continue For
            Dim text As String = open.GetType().Name
            If text = "MessageBoxForm" Then text = open.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(open))).First(Function(s) s <> "" And s <> open.Text)
            Dialogs.Add(text)
            If OnDialog IsNot Nothing Then OnDialog(open)
            If open.Visible Then open.Close()
        Next
    End Sub

    ''' <summary>Lets the form's timers and events run until the condition holds.</summary>
    Friend Sub Until(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New TimeoutException("waited " & seconds & " s in vain")
            Pump(10)
        Loop
    End Sub

    Friend Sub Pump(ByVal milliseconds As Integer)
        Dim limit As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While Now < limit
    End Sub

    ''' <summary>A private field of the form, such as Ex, the workbook application.</summary>
    Friend Function Field(ByVal form As ZALDERO.Form1, ByVal name As String) As Object
        Return GetType(ZALDERO.Form1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Raises a control's protected On... event method, as a mouse click on it would.</summary>
    Friend Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {args})
    End Sub

    ''' <summary>The device stand-in behind COM1, started once through the socat pair, as the README does.</summary>
    Friend Sub StartDevice()
        If device IsNot Nothing Then Return
        link = Pair("COM1", "device.tty")
        Dim program As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device.exe")
        device = Process.Start(New ProcessStartInfo("mono", program & " device.tty 1") With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Folder})
        device.StandardOutput.ReadLine()
    End Sub

    ''' <summary>Starts the scripted device behind COM2 once; it starts silent, with no requests.</summary>
    Friend Sub StartPeer()
        Reply = Nothing
        SyncLock Requests
            Requests.Clear()
        End SyncLock
        If peer IsNot Nothing Then Return
        peer = Pair("COM2", "peer.tty")
        Dim line As New FileStream(IO.Path.Combine(Folder, "peer.tty"), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Dim reader As New Thread(Sub()
                                     Dim buffer(255) As Byte
                                     Do
                                         Dim count As Integer = line.Read(buffer, 0, buffer.Length)
                                         If count = 0 Then Thread.Sleep(5) : Continue Do
                                         Dim request As Byte() = buffer.Take(count).ToArray()
                                         SyncLock Requests
                                             Requests.Add(request)
                                         End SyncLock
                                         Dim answer As Byte() = Reply?.Invoke(request)
                                         If answer Is Nothing Then Continue Do
                                         ' As long as the device stand-in waits: request and RTU silence at 9600 baud.
                                         Thread.Sleep(CInt(Math.Ceiling((count + 3.5) * 11 * 1000 / 9600)))
                                         line.Write(answer, 0, answer.Length)
                                         line.Flush()
                                     Loop
                                 End Sub)
        reader.IsBackground = True
        reader.Start()
    End Sub

    Private Function Pair(ByVal program As String, ByVal far As String) As Process
        Dim socat As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & program & " pty,raw,echo=0,link=" & far) With {.UseShellExecute = False, .WorkingDirectory = Folder})
        Dim limit As Date = Now.AddSeconds(10)
        Do Until File.Exists(IO.Path.Combine(Folder, far)) Or Now > limit
            Thread.Sleep(20)
        Loop
        Return socat
    End Function

    Friend Sub StopProcesses()
        For Each running In {link, device, peer}
            If running IsNot Nothing AndAlso Not running.HasExited Then running.Kill()
        Next
    End Sub
End Module
