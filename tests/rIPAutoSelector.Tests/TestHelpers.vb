Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one message-loop thread, as the program does, and lets the tests
''' reach Form1's default instance, the one the dialogs update through "Form1.".
''' </summary>
Public Module Ui

    Private ReadOnly Pump As Control = StartPump()

    ''' <summary>The executable's folder: data.ini and the batch files live here.</summary>
    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)

    Private Function StartPump() As Control
        Dim ready As New ManualResetEvent(False)
        Dim ctl As Control = Nothing
        Dim t As New Thread(Sub()
                                ctl = New Control()
                                ctl.CreateControl()
                                Dim h = ctl.Handle
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
        Return ctl
    End Function

    Public Function Run(Of T)(f As Func(Of T)) As T
        Return DirectCast(Pump.Invoke(f), T)
    End Function

    Public Sub Run(a As Action)
        Pump.Invoke(a)
    End Sub

    ''' <summary>For a handler that opens a modal window: returns at once, with an event that is
    ''' set when the handler has returned.</summary>
    Private Function Post(a As Action) As ManualResetEvent
        Dim done As New ManualResetEvent(False)
        Pump.BeginInvoke(Sub()
                             Try
                                 a()
                             Finally
                                 done.Set()
                             End Try
                         End Sub)
        Return done
    End Function

    Private Sub Await(done As ManualResetEvent, what As String)
        If Not done.WaitOne(20000) Then Throw New TimeoutException(what)
    End Sub

    Public Function Main() As Form1
        Return Global.rIPAutoSelector.My.MyProject.Forms.Form1
    End Function

    Public Sub WaitFor(what As String, cond As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim limit = Date.Now.AddSeconds(seconds)
        While Not Run(cond)
            If Date.Now > limit Then Throw New TimeoutException(what)
            Thread.Sleep(100)
        End While
    End Sub

    Private lastDialog As New ManualResetEvent(True)

    ''' <summary>
    ''' Clicks one of Form1's menu items and returns the dialog that it opens, once the last
    ''' dialog's handler has returned.
    ''' </summary>
    Public Function OpenDialog(Of T As Form)(menu As Func(Of Form1, ToolStripMenuItem)) As T
        Await(lastDialog, "last dialog")
        lastDialog = Post(Sub() menu(Main()).PerformClick())
        Dim found As T = Nothing
        WaitFor(GetType(T).Name, Function()
                                     found = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                     Return found IsNot Nothing AndAlso found.Visible
                                 End Function, 20)
        Return found
    End Function

    ''' <summary>
    ''' Runs a handler that shows a message box, closes the box, waits for the handler to return
    ''' and gives the box's text.
    ''' </summary>
    Public Function MessageFrom(handler As Action) As String
        Dim done = Post(handler)
        Dim box As Form = Nothing
        WaitFor("message box", Function()
                                   box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
                                   Return box IsNot Nothing
                               End Function, 20)
        Dim text = Run(Function()
                           Dim shown = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                           box.Close()
                           Return shown
                       End Function)
        Await(done, "handler after message box")
        Return text
    End Function

    ''' <summary>
    ''' Starts the program afresh in a clean or prepared folder: closes the last main window, opens
    ''' Form1's default instance (its Form_Load runs) and points the ping targets at this machine
    ''' before the automatic check's 1 s timer fires.
    ''' </summary>
    Public Sub Launch(Optional ping1 As String = "127.0.0.1", Optional ping2 As String = "nohost.invalid")
        Run(Sub()
                Global.rIPAutoSelector.My.MyProject.Forms.Form1 = Nothing
                Main().Show()
                SetPings(ping1, ping2)
            End Sub)
    End Sub

    ''' <summary>Starts the program and waits for the automatic check after start to end.</summary>
    Public Sub LaunchAndWait()
        Launch()
        WaitFor("start check", Function() Main().lblAutoKekka.Text = "ネットワーク通信可能" OrElse Main().lblAutoKekka.Text = "ネットワーク通信不可....")
    End Sub

    ''' <summary>Runs a step with Windows Forms' check on controls touched from another thread, as
    ''' under a debugger, where such a touch throws.</summary>
    Public Sub CrossThreadChecked(stepToRun As Action)
        Control.CheckForIllegalCrossThreadCalls = True
        Try
            stepToRun()
        Finally
            Control.CheckForIllegalCrossThreadCalls = False
        End Try
    End Sub

    Public Sub SetPings(ping1 As String, ping2 As String)
        Ini("chkPing", "Ping1", ping1)
        Ini("chkPing", "Ping2", ping2)
    End Sub

    Public Sub Ini(section As String, key As String, value As String)
        Form1.IniFileHandler.WritePrivateProfileString(section, key, value, Path.Combine(Folder, "data.ini"))
    End Sub

    Public Function Ini(section As String, key As String) As String
        Dim buffer = Space(255)
        Form1.IniFileHandler.GetPrivateProfileString(section, key, "", buffer, Len(buffer), Path.Combine(Folder, "data.ini"))
        Return buffer.Substring(0, buffer.IndexOf(vbNullChar))
    End Function

    ''' <summary>Removes what the program leaves beside its executable.</summary>
    Public Sub CleanFolder()
        Run(Sub()
                With Global.rIPAutoSelector.My.MyProject.Forms
                    .fmIPCreate = Nothing
                    .fmIPManagement = Nothing
                    .fmOprion = Nothing
                    .fmSerialTouroku = Nothing
                    .fmVersion = Nothing
                    .Form1 = Nothing
                End With
            End Sub)
        File.Delete(Path.Combine(Folder, "data.ini"))
        For Each bat In Directory.GetFiles(Folder, "*.bat")
            File.Delete(bat)
        Next
        If Directory.Exists(Path.Combine(Folder, "status")) Then Directory.Delete(Path.Combine(Folder, "status"), True)
    End Sub

    ''' <summary>The items of one of Form1's lists, e.g. Items(Function(f) f.lstBatFile).</summary>
    Public Function Items(list As Func(Of Form1, ListBox)) As String()
        Return Run(Function() list(Main()).Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
    End Function

    Public Sub WriteBat(name As String, ParamArray lines As String())
        File.WriteAllText(Path.Combine(Folder, name), String.Join(vbCrLf, lines) & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
    End Sub
End Module

''' <summary>
''' Catches what this process and the batch files it starts write to standard output, which is
''' where the batch stand-in prints.
''' </summary>
Public Class StdoutCapture
    Implements IDisposable

    <DllImport("libc")> Private Shared Function dup(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function close(fd As Integer) As Integer
    End Function

    Private ReadOnly saved As Integer
    Private ReadOnly file As String = Path.GetTempFileName()
    Private ReadOnly stream As FileStream

    Public Sub New()
        Console.Out.Flush()
        stream = New FileStream(file, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
        saved = dup(1)
        dup2(CInt(stream.SafeFileHandle.DangerousGetHandle()), 1)
    End Sub

    Public Function Text() As String
        Console.Out.Flush()
        Using r As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.Out.Flush()
        dup2(saved, 1)
        close(saved)
        stream.Dispose()
        IO.File.Delete(file)
    End Sub
End Class
