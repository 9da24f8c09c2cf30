Imports System.IO

''' <summary>The dialogs opened from Form1's menus, and Form1's DL button.</summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from an empty folder and a finished check after start.
    ''' </summary>
    Public Sub New()
        CleanFolder()
        LaunchAndWait()
    End Sub

    ''' <summary>
    ''' Closes any modal dialog a test left open, so its handler returns and the next OpenDialog
    ''' does not wait for it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Modal).ToArray()
                    f.Close()
                Next
            End Sub)
        CleanFolder()
    End Sub

    ''' <summary>
    ''' Batch files are read as Shift-JIS, the encoding WriteBat uses, so the Japanese adapter name
    ''' compares equal.
    ''' </summary>
    Private Shared Function Bat(name As String) As String()
        Return File.ReadAllLines(Path.Combine(Folder, name), Text.Encoding.GetEncoding("shift_jis"))
    End Function

    <Fact>
    Public Sub OptionsOkWritesThePingTargetsAndCancelLeavesThem()
        SetPings("nohost.invalid", "nohost.invalid")
        ' With both targets unresolvable the check fails. This is the baseline for the OK step.
        Assert.False(Run(Function() Main().subPingCheck()))

        Dim options = OpenDialog(Of fmOprion)(Function(f) f.オプションOToolStripMenuItem)
        ' The box shows the value set just before, so Load read data.ini.
        Assert.Equal("nohost.invalid", Run(Function() options.txtPing1.Text))
        Run(Sub()
                options.txtPing1.Text = "127.0.0.1"
                options.txtPing2.Text = "localhost"
                options.btnOK.PerformClick()
            End Sub)
        Assert.Equal("127.0.0.1", Ini("chkPing", "Ping1"))
        Assert.Equal("localhost", Ini("chkPing", "Ping2"))
        ' The check passes right after OK, without restarting Form1.
        Assert.True(Run(Function() Main().subPingCheck()))

        ' The file is saved as bytes of text so Cancel can be shown to change nothing, including
        ' layout and order.
        Dim before = File.ReadAllText(Path.Combine(Folder, "data.ini"))
        options = OpenDialog(Of fmOprion)(Function(f) f.オプションOToolStripMenuItem)
        Run(Sub()
                options.txtPing1.Text = "nohost.invalid"
                options.btnCancel.PerformClick()
            End Sub)
        Assert.Equal(before, File.ReadAllText(Path.Combine(Folder, "data.ini")))
    End Sub

    <Fact>
    Public Sub VersionDialogShowsTheAssemblyVersion()
        Dim version = OpenDialog(Of fmVersion)(Function(f) f.バージョン情報VToolStripMenuItem)
        ' Contains rather than Equal, since the label prefixes "Version ".
        Assert.Contains(GetType(Form1).Assembly.GetName().Version.ToString(), Run(Function() version.lblVersion.Text))
        Run(Sub() version.btnOK.PerformClick())
        ' After OK the form is no longer visible.
        Assert.False(Run(Function() version.Visible))
    End Sub

    <Fact>
    Public Sub NewFileIsWrittenFromTheFieldsAndCloseRefreshesTheList()
        Dim create = OpenDialog(Of fmIPCreate)(Function(f) f.新規追加NToolStripMenuItem)
        Run(Sub()
                create.cboAdpName.Text = "ローカル エリア接続"
                create.txtNewIPadd.Text = "10.1.2.3"
                create.txtNewSubIP.Text = "255.0.0.0"
                create.txtNewDefGW.Text = "10.0.0.1"
                create.txtNewPDNS.Text = "10.0.0.2"
                create.txtNewSDNS.Text = "10.0.0.3"
                create.btnCreateFile.PerformClick()
            End Sub)
        Dim lines = Bat("10.1.2.3.bat")
        ' The address line carries mask, gateway and a trailing 1; the two DNS lines use primary
        ' and index=2.
        Assert.Contains("netsh interface ip set address ""ローカル エリア接続"" static 10.1.2.3 255.0.0.0 10.0.0.1 1", lines)
        Assert.Contains("netsh interface ip set dns ""ローカル エリア接続"" static 10.0.0.2 primary", lines)
        Assert.Contains("netsh interface ip add dns ""ローカル エリア接続"" 10.0.0.3 index=2", lines)

        ' A ticked name box makes the same fields go to office.bat instead.
        Run(Sub()
                create.chkFileName.Checked = True
                create.txtFileName.Text = "office"
                create.btnCreateFile.PerformClick()
            End Sub)
        Assert.Contains("echo IPアドレス 10.1.2.3 設定中...", Bat("office.bat"))

        Run(Sub() create.btnClose.PerformClick())
        ' Closing the dialog is expected to refresh Form1's list with both new files.
        Assert.Equal({"10.1.2.3.bat", "office.bat", "sample_192.168.0.100.bat"}, Items(Function(f) f.lstBatFile).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub NewFileRejectsABadOrBlankAddressAndAnEmptyAdapter()
        Dim create = OpenDialog(Of fmIPCreate)(Function(f) f.新規追加NToolStripMenuItem)
        ' 300 is out of range for an octet, so the address is rejected before any file is written.
        Assert.Equal("正確に「IPアドレス」を入力して下さい。", MessageFrom(Sub()
                                                                       create.cboAdpName.Text = "ローカル エリア接続"
                                                                       create.txtNewIPadd.Text = "192.168.1.300"
                                                                       create.txtNewSubIP.Text = "255.255.255.0"
                                                                       create.txtNewDefGW.Text = "192.168.1.1"
                                                                       create.btnCreateFile.PerformClick()
                                                                   End Sub))
        ' A blank adapter name is checked even when the address is valid.
        Assert.Equal("アダプタ名を選択してください。", MessageFrom(Sub()
                                                              create.cboAdpName.Text = ""
                                                              create.txtNewIPadd.Text = "192.168.1.30"
                                                              create.btnCreateFile.PerformClick()
                                                          End Sub))
        ' An empty address is refused with its own message, even with a custom file name set.
        Assert.Equal("IPアドレスを入力してください。", MessageFrom(Sub()
                                                               create.cboAdpName.Text = "ローカル エリア接続"
                                                               create.txtNewIPadd.Text = ""
                                                               create.chkFileName.Checked = True
                                                               create.txtFileName.Text = "office"
                                                               create.btnCreateFile.PerformClick()
                                                           End Sub))
        ' No rejected attempt left a file behind.
        Assert.Equal({"sample_192.168.0.100.bat"}, Directory.GetFiles(Folder, "*.bat").Select(Function(f) Path.GetFileName(f)).ToArray())
    End Sub

    <Fact>
    Public Sub EditFillsTheFieldsAndSavesThemBack()
        Dim edit = OpenDialog(Of fmIPManagement)(Function(f) f.編集削除EToolStripMenuItem1)
        ' Reads all six fields in one UI-thread call, so they come from the same moment.
        Dim fields = Function() Run(Function() {edit.txtAdapter.Text, edit.txtIPadd.Text, edit.txtSbIP.Text, edit.txtDefGW.Text, edit.txtPDNS.Text, edit.txtSDNS.Text})

        Run(Sub() edit.cmbEditFileName.SelectedItem = "sample_192.168.0.100.bat")
        ' Selecting the sample file parses its netsh lines back into the fields, DNS servers
        ' included.
        Assert.Equal({"ローカル エリア接続", "192.168.0.100", "255.255.255.0", "192.168.0.1", "203.139.161.41", "203.139.160.75"}, fields())

        Run(Sub()
                edit.txtIPadd.Text = "192.168.0.120"
                edit.txtSDNS.Text = "192.168.0.2"
                edit.btnChange.PerformClick()
                edit.btnClose.PerformClick()
            End Sub)
        ' Reopening and reselecting proves the change was saved to the file rather than kept in
        ' the form.
        edit = OpenDialog(Of fmIPManagement)(Function(f) f.編集削除EToolStripMenuItem1)
        Run(Sub() edit.cmbEditFileName.SelectedItem = "sample_192.168.0.100.bat")
        Assert.Equal({"ローカル エリア接続", "192.168.0.120", "255.255.255.0", "192.168.0.1", "203.139.161.41", "192.168.0.2"}, fields())
    End Sub

    <Fact>
    Public Sub EditWritesDhcpBatInTheDhcpFormAndDeleteRemovesAFile()
        ' A copy named dhcp.bat gets a different form when saved from the dialog.
        File.Copy(Path.Combine(Folder, "sample_192.168.0.100.bat"), Path.Combine(Folder, "dhcp.bat"))
        Dim edit = OpenDialog(Of fmIPManagement)(Function(f) f.編集削除EToolStripMenuItem1)
        Run(Sub()
                edit.cmbEditFileName.SelectedItem = "dhcp.bat"
                edit.btnChange.PerformClick()
            End Sub)
        ' Saving dhcp.bat writes a dhcp address line rather than a static one.
        Assert.Contains("netsh interface ip set address ""ローカル エリア接続"" dhcp", Bat("dhcp.bat"))
        Run(Sub()
                ' Selecting another file and then dhcp.bat again reloads it from disk.
                edit.cmbEditFileName.SelectedItem = "sample_192.168.0.100.bat"
                edit.cmbEditFileName.SelectedItem = "dhcp.bat"
            End Sub)
        ' Every address field shows DHCP for the rewritten file.
        Assert.Equal({"DHCP", "DHCP", "DHCP", "DHCP", "DHCP"}, Run(Function() {edit.txtIPadd.Text, edit.txtSbIP.Text, edit.txtDefGW.Text, edit.txtPDNS.Text, edit.txtSDNS.Text}))

        ' Delete removes the file and its entry from the dialog's list; closing updates Form1's
        ' list too.
        Run(Sub() edit.btnBatDel.PerformClick())
        Assert.False(File.Exists(Path.Combine(Folder, "dhcp.bat")))
        Assert.Equal({"sample_192.168.0.100.bat"}, Run(Function() edit.cmbEditFileName.Items.Cast(Of String)().ToArray()))
        Run(Sub() edit.btnClose.PerformClick())
        Assert.Equal({"sample_192.168.0.100.bat"}, Items(Function(f) f.lstBatFile))
    End Sub

    <Fact>
    Public Sub DLDeletesTheSelectedFileOnly()
        WriteBat("office.bat", "@echo off")
        ' A relaunch makes Form1 list the file written just before.
        LaunchAndWait()
        ' With nothing selected, DL shows a message and deletes no file.
        Assert.StartsWith("対象となる削除するファイルが選択されていません。", MessageFrom(Sub() Main().btnDL.PerformClick()))
        Assert.Equal(2, Directory.GetFiles(Folder, "*.bat").Length)

        Run(Sub()
                Main().lstBatFile.SelectedItem = "office.bat"
                Main().btnDL.PerformClick()
            End Sub)
        Assert.False(File.Exists(Path.Combine(Folder, "office.bat")))
        Assert.Equal({"sample_192.168.0.100.bat"}, Items(Function(f) f.lstBatFile))
    End Sub

    ''' <summary>
    ''' Nothing may be stored on a wrong serial: the box is cleared, key "n" of section "s" stays
    ''' empty and the launch count stays at 60.
    ''' </summary>
    <Fact>
    Public Sub WrongSerialIsRefusedAndNothingIsStored()
        Dim serial = OpenDialog(Of fmSerialTouroku)(Function(f) f.シリアル登録SNToolStripMenuItem)
        Assert.StartsWith("シリアルナンバーが違います。", MessageFrom(Sub()
                                                                 serial.txtSN.Text = "wrong-serial"
                                                                 serial.btnSN_Touroku.PerformClick()
                                                             End Sub))
        Assert.Equal("", Run(Function() serial.txtSN.Text))
        Assert.Equal("", Ini("s", "n"))
        Assert.Equal("残り60回", Run(Function() Main().lblNokoriKaisuu.Text))
    End Sub
End Class
