Imports System.IO

''' <summary>The jobs that run batch files through the batch stand-in, and the checks that ping.</summary>
Public Class BatchFileTests
    Implements IDisposable

    ''' <summary>
    ''' The lblAutoKekka text when no ping target answers. It matches the failure text that
    ''' LaunchAndWait waits for.
    ''' </summary>
    Private Const Failed As String = "ネットワーク通信不可...."
    ''' <summary>An address on stubs/run's veth link that no host holds: a ping to it fails without an
    ''' error, and nothing leaves the namespace.</summary>
    Private Const Unanswered As String = "198.51.100.2"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no data.ini, no batch
    ''' files and no default form instances. Dispose clears them again afterwards.
    ''' </summary>
    Public Sub New()
        CleanFolder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanFolder()
    End Sub

    ''' <summary>
    ''' Reads the result label on the message-loop thread, where Form1's controls live.
    ''' </summary>
    Private Shared Function Result() As String
        Return Run(Function() Main().lblAutoKekka.Text)
    End Function

    ''' <summary>
    ''' A second batch file for 10.1.2.3. Its echo line shows on standard output, so a test can tell
    ''' which file a reset ran.
    ''' </summary>
    Private Shared Sub AddOfficeBat()
        WriteBat("office.bat", "@echo off", "echo IPアドレス 10.1.2.3 設定中...",
                 "netsh interface ip set address ""ローカル エリア接続"" static 10.1.2.3 255.0.0.0 10.0.0.1 1", "exit")
    End Sub

    <Fact>
    Public Sub ManualSetRunsTheChosenFileThenPings()
        ' Three rounds on the same selection: an answering target, two unresolvable ones, then an
        ' unanswered first target with loopback second.
        LaunchAndWait()
        Using out As New StdoutCapture()
            Run(Sub()
                    Main().lstBatFile.SelectedItem = "sample_192.168.0.100.bat"
                    Main().btnSelectChange.PerformClick()
                End Sub)
            ' Output is read only after the completion message, so it holds everything the batch
            ' printed.
            WaitFor("manual set", Function() Main().lblMsg.Text = "IP手動設定が完了しました。")
            Assert.Contains("IPアドレス 192.168.0.100 設定中...", out.Text())
            Assert.Contains("netsh: アダプタ ""ローカル エリア接続""", out.Text())
        End Using
        Assert.Equal("ネットワーク通信可", Result())

        SetPings("nohost.invalid", "nohost.invalid")
        Run(Sub() Main().btnSelectChange.PerformClick())
        ' The wait also needs lblAutoKekka to leave its "checking" text. Without that, Result
        ' could read the previous round's value.
        WaitFor("manual set", Function() Main().lblAutoKekka.Text <> "通信状態 確認中. . ." AndAlso Main().lblMsg.Text = "IP手動設定が完了しました。")
        Assert.Equal(Failed, Result())

        ' Ping1 is silent and Ping2 is loopback, so success is expected to come from the second
        ' target. The cross-thread check makes any control touched off the UI thread throw.
        SetPings(Unanswered, "127.0.0.1")
        CrossThreadChecked(Sub()
                               Run(Sub() Main().btnSelectChange.PerformClick())
                               WaitFor("manual set", Function() Main().lblAutoKekka.Text <> "通信状態 確認中. . ." AndAlso Main().lblMsg.Text = "IP手動設定が完了しました。")
                           End Sub)
        Assert.Equal("ネットワーク通信可", Result())
    End Sub

    <Fact>
    Public Sub ResetRunsNoFileWhileThePingAnswers()
        LaunchAndWait()
        AddOfficeBat()
        Using out As New StdoutCapture()
            Run(Sub()
                    ' A double click checks that a second reset started during the first one does
                    ' not run a batch file either.
                    Main().自動再設定AToolStripMenuItem.PerformClick()
                    Main().自動再設定AToolStripMenuItem.PerformClick()
                End Sub)
            WaitFor("reset", Function() Main().lblMsg.Text = "正常にネットワーク通信が可能です。")
            Assert.DoesNotContain("設定中...", out.Text())
        End Using
        ' The list is sorted before comparing, since its order is not asserted.
        Assert.Equal({"office.bat", "sample_192.168.0.100.bat"}, Items(Function(f) f.lstBatFile).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub ResetTriesEachFileButTheCurrentAddressWhenNoPingAnswers()
        LaunchAndWait()
        AddOfficeBat()
        ' Both targets are unresolvable, so the reset has to try the batch files. The test expects
        ' office.bat's address line and not the sample file's.
        SetPings("nohost.invalid", "nohost.invalid")
        Using out As New StdoutCapture()
            Run(Sub() Main().btnManualAutoIPSetting.PerformClick())
            WaitFor("reset", Function() Main().lblMsg.Text = "正常にIP設定が出来ませんでした。")
            Assert.Contains("IPアドレス 10.1.2.3 設定中...", out.Text())
            Assert.DoesNotContain("IPアドレス 192.168.0.100 設定中...", out.Text())
        End Using
        Assert.Equal(Failed, Result())
    End Sub

    <Fact>
    Public Sub AutomaticCheckAfterStartFollowsAutoCheck()
        ' The first launch creates data.ini, so the AutoCheck value written next lands in an
        ' existing file before the relaunch reads it.
        Launch()
        AddOfficeBat()
        Ini("Start", "AutoCheck", "0")
        SetPings("nohost.invalid", "nohost.invalid")
        Using out As New StdoutCapture()
            ' Relaunching with both targets unresolvable makes the check after start fail. With
            ' AutoCheck 0, a reset is expected to follow.
            Launch("nohost.invalid")
            WaitFor("reset after start", Function() Main().lblMsg.Text = "正常にIP設定が出来ませんでした。")
            Assert.Contains("IPアドレス 10.1.2.3 設定中...", out.Text())
        End Using
        ' The combo box is expected to show the AutoCheck value read at start.
        Assert.Equal(0, Run(Function() Main().cmbAutoCheck.SelectedIndex))

        ' With AutoCheck 1, only the ping runs after start: no batch line is printed and both
        ' files stay listed.
        Ini("Start", "AutoCheck", "1")
        Using out As New StdoutCapture()
            Launch("nohost.invalid")
            WaitFor("ping after start", Function() Main().lblMsg.Text = "通信状態の確認が出来ませんでした。")
            Assert.DoesNotContain("設定中...", out.Text())
        End Using
        Assert.Equal(Failed, Result())
        Assert.Equal(2, Items(Function(f) f.lstBatFile).Length)

        CrossThreadChecked(Sub()
                               Launch(Unanswered, "127.0.0.1")
                               ' The wait accepts the failure message as well, so a wrong outcome
                               ' fails at the assertion below rather than as a timeout.
                               WaitFor("ping after start", Function() Main().lblMsg.Text.StartsWith("正常に") OrElse Main().lblMsg.Text = "通信状態の確認が出来ませんでした。")
                           End Sub)
        Assert.Equal("正常にネットワーク通信が可能です。", Run(Function() Main().lblMsg.Text))
    End Sub

    <Fact>
    Public Sub StatusCheckRunsNowStatusBatAndPings()
        LaunchAndWait()
        ' A directory at nowstatus.bat's path makes writing the file fail. The handler is expected
        ' to show a message and leave the button enabled.
        Directory.CreateDirectory(Path.Combine(Folder, "status", "nowstatus.bat"))
        Assert.Equal("書き込みを行うファイルが使用中の可能性があります。", MessageFrom(Sub() Main().btnStatus.PerformClick()))
        Assert.True(Run(Function() Main().btnStatus.Enabled))
        Directory.Delete(Path.Combine(Folder, "status", "nowstatus.bat"))

        Using out As New StdoutCapture()
            Run(Sub() Main().btnStatus.PerformClick())
            ' The button is off while the status batch runs and is enabled again when it ends,
            ' which is what the wait relies on.
            Assert.False(Run(Function() Main().btnStatus.Enabled))
            WaitFor("status batch", Function() Main().btnStatus.Enabled)
            Assert.Contains("PING 127.0.0.1", out.Text())
            Assert.Contains("inet 127.0.0.1", out.Text())
        End Using
        Dim bat = File.ReadAllLines(Path.Combine(Folder, "status", "nowstatus.bat"))
        ' Only command lines are compared. The two pings follow Launch's defaults, Ping1 then
        ' Ping2.
        Assert.Equal({"ipconfig /all", "ping 127.0.0.1", "ping nohost.invalid", "pause > nul"},
                     bat.Where(Function(l) l.StartsWith("ipconfig") OrElse l.StartsWith("ping") OrElse l.StartsWith("pause")).ToArray())
        WaitFor("status ping", Function() Main().lblAutoKekka.Text = "ネットワーク通信可")
        ' lstIP is expected to list the host's DNS addresses in lookup order; loopback is not
        ' among them.
        Dim host = Net.Dns.GetHostEntry(Net.Dns.GetHostName()).AddressList.Select(Function(a) a.ToString()).ToArray()
        Assert.Equal(host, Items(Function(f) f.lstIP))
        Assert.DoesNotContain("127.0.0.1", host)
    End Sub
End Class
