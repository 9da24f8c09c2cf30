' A Windows Forms tool that checks whether the adapter named ローカル エリア接続 can reach two ping
' targets. When it cannot, it runs the netsh batch files kept beside the executable, one after
' another, until a ping succeeds. Form_Load reads the adapter's current settings, creates data.ini
' and a sample batch file on first run, and keeps an encoded start counter in the ini. It then
' starts tmrIPAutoSet, whose tick picks either the reset chain (bwIPAutoSetStart, then
' bwIpResetting) or a plain ping (bwSubPingCheck). Manual runs, status checks and deletions go
' through buttons and BackgroundWorkers, which hand their results back through Boolean fields read
' in each RunWorkerCompleted handler. Long steps share one progress bar that tmrPgsBar advances
' and the completion handlers reset, and settings live in data.ini through the Win32 profile
' functions declared in IniFileHandler.
Imports System
Imports System.Drawing
Imports System.Text.Encoding
Imports System.Diagnostics
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.Net
Imports System.Net.Sockets
Imports System.ComponentModel

Public Class Form1

    ''' <summary>
    ''' Scratch fields reused by many methods for ini reads. subPingCheck, which runs on worker
    ''' threads, also writes IniGet, so a value here means something only right after the call that
    ''' set it.
    ''' </summary>
    Private IniFileName As String
    Private IniGet As Integer
    Private IniGetString As String

    ''' <summary>
    ''' Folder of the running assembly. data.ini, the *.bat files listed in lstBatFile and the
    ''' status subfolder are all built from it, so the tool only works with files beside the
    ''' executable.
    ''' </summary>
    Public PathName As String = GetAppPath()
    ''' <summary>
    ''' Name of the batch file picked in lstBatFile. doManualBatFileAllPath joins it to PathName,
    ''' and that full path is what bwManualIPSet_DoWork runs and btnDL_Click deletes.
    ''' </summary>
    Dim setManualBatFile As String = Nothing
    Dim doManualBatFileAllPath As String = Nothing
    '実行したバッチファイルの削除専用フルパス。拡張子.BAT
    Dim RsltPing As Boolean
    ''' <summary>
    ''' Auto-reset mode taken from [Start] AutoCheck. A value of 0 lets tmrIPAutoSet run the reset
    ''' chain; any other value allows only a ping check. It mirrors cmbAutoCheck's index (0 =
    ''' 自動IP設定を行う) and is forced to 1 when the start counter is missing or exhausted.
    ''' </summary>
    Private chkAutoSetStart As Integer

    ''' <summary>
    ''' Ping targets read by btnStatus_Click and written into status\nowstatus.bat when that file is
    ''' created.
    ''' </summary>
    Dim iniPingTargetIP01 As String
    Dim iniPingTargetIP02 As String

    ' LANケーブル接続状態確認(True = 接続、False = 未接続)
    Private lanCableCheck As Boolean

    'iniなし時の書き込みIP(理想のIPを設定)
    Dim myIPadd As String = "192.168.0.100"
    ''' <summary>
    ''' Form_Load overwrites these fallbacks, and myIPadd above, from the live adapter when it finds
    ''' it. They then name and fill the sample batch file, and myIPadd is the value
    ''' bwIpResetting_DoWork compares against to skip the batch file for the current address.
    ''' </summary>
    Dim mySubMask As String = "255.255.255.0"
    Dim myDefGw As String = "192.168.0.1"
    Dim myDNS01 As String = "203.139.161.41"
    Dim myDNS02 As String = "203.139.160.75"

    Dim strCreateFirstBatFile As String = Nothing

    'Pingチェック用
    Dim strChkNowStatusFolder As String = Nothing
    ''' <summary>
    ''' Paths of the status folder and of the console batch file that btnStatus_Click creates once
    ''' and NowStatusBatDo_BW runs.
    ''' </summary>
    Dim strChkNowStatusFile As String = Nothing
    ''' <summary>
    ''' Result fields handed from a worker's DoWork to its RunWorkerCompleted: blnAnsPingCheck for
    ''' bwPingCheck, blnPingChek for bwIPAutoSetStart and bwIpResetting, and blnPingCheck below for
    ''' bwSubPingCheck.
    ''' </summary>
    Dim blnAnsPingCheck As Boolean = False
    Dim blnPingChek As Boolean = False
    ''' <summary>
    ''' The batch file that bwIpResetting_DoWork is currently reading or running.
    ''' </summary>
    Dim batReSetFilePath As String
    Dim batReSetFileName As String
    ''' <summary>
    ''' Set when a batch file's static address equals myIPadd, so that file is skipped; it is
    ''' cleared again before the next file is judged.
    ''' </summary>
    Dim blnIniIpTroughCheck As Boolean = False
    ''' <summary>
    ''' Outcome of bwIpResetting_DoWork: True only when a batch file was run and the ping check
    ''' after it succeeded.
    ''' </summary>
    Dim IpResetStatus As Boolean = False
    ''' <summary>
    ''' Next value that tmrPgsBar_Tick shows; each completion path sets it back to 0 while hiding
    ''' the bar.
    ''' </summary>
    Dim pgsBarStatusCount As Integer
    Dim blnPingCheck As Boolean
    Dim blnSN As Boolean = False

    ' 現在のネットワークインターフェースの一覧
    Private interfaces As NetworkInterface()
    ' 現在のネットワークインターフェース情報
    Private _currentInterface As NetworkInterface


    ''' <summary>
    ''' Directory part of the executing assembly's location, evaluated once when PathName is
    ''' initialised.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return IO.Path.GetDirectoryName( _
          Reflection.Assembly.GetExecutingAssembly.Location)
    End Function


    ''' <summary>
    ''' Startup sequence: detect the link, read the adapter settings, create first-run files, apply
    ''' registration and the start counter, then either start the check timers or drop to the
    ''' laneCableNone display. Several GoTo jumps skip whole stages, so moving a block can change
    ''' which stages run for an offline or registered start.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False


        cmbAutoCheck.Items.Add("自動IP設定を行う")
        cmbAutoCheck.Items.Add("自動IP設定を行わない")

        Dim NowLanCableConencted As Boolean

        ' IsAvailable reports whether any network connection is available, not this particular
        ' adapter. The result gates much of what follows through lanCableCheck.
        NowLanCableConencted = My.Computer.Network.IsAvailable

        If NowLanCableConencted Then
            Console.WriteLine("LANケーブルが接続されています。")
            lanCableCheck = True
        Else
            Console.WriteLine("LANケーブルが接続されていません。")
            lanCableCheck = False
        End If

        ' Me.Enabled is True during load, so this shows the bar; tmrPgsBar then advances it 2
        ' points every 2 seconds until a completion path hides it.
        ProgressBar1.Visible = Me.Enabled
        tmrPgsBar.Interval = 2000
        tmrPgsBar.Enabled = True
        tmrPgsBar.Start()

        'ネットワークインターフェイスの一覧
        Dim nics As System.Net.NetworkInformation.NetworkInterface() = _
          System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        'ローカルエリア接続があるか見る
        Dim chkLocalConnect As Boolean = False
        Dim nicLocalConInde As Integer = 0
        Dim chkInde As Integer = 0
        Dim nici As System.Net.NetworkInformation.NetworkInterface
        ' Looks for an up adapter, neither loopback nor tunnel, named exactly ローカル エリア接続. chkInde
        ' counts every adapter, so nicLocalConInde holds the match's position in nics. When no
        ' adapter carries that name, nothing is found and the settings below keep their fallbacks.
        For Each nici In nics
            '使用できる状態でない場合は次へ(ループ内を読み飛ばす)
            If Not (nici.OperationalStatus <> _
                System.Net.NetworkInformation.OperationalStatus.Up OrElse
                nici.NetworkInterfaceType = _
                    System.Net.NetworkInformation.NetworkInterfaceType.Loopback OrElse
                    nici.NetworkInterfaceType = _
                    System.Net.NetworkInformation.NetworkInterfaceType.Tunnel) Then

                Console.WriteLine("接続名:{0}", nici.Name)
                If nici.Name = "ローカル エリア接続" Then
                    chkLocalConnect = True
                    nicLocalConInde = chkInde
                Else

                End If
            End If

            chkInde += 1
        Next nici

        ' Adapter found with a network: read its settings. Adapter found without a network: jump
        ' to the offline display. Adapter not found: carry on with the fallback values.
        If chkLocalConnect Then
            If lanCableCheck Then
                ' インターフェースの一覧を取得する
                interfaces = NetworkInterface.GetAllNetworkInterfaces()

                ' 使用されているインターフェースを検索する
                For Each iface As NetworkInterface In interfaces
                    ' Matches by name only, without repeating the status filter above, and Exit
                    ' For stops at the first interface with that name.
                    If iface.Name = "ローカル エリア接続" Then
                        ' 現在のインターフェースとする
                        _currentInterface = iface

                        ' 現在のIPアドレス情報を取得する
                        Dim ipProperties As IPInterfaceProperties = _
                            _currentInterface.GetIPProperties()

                        ' IPアドレスの情報
                        If ipProperties.UnicastAddresses.Count > 0 Then
                            For Each uniIpAddressInfo As UnicastIPAddressInformation In _
                                ipProperties.UnicastAddresses
                                myIPadd = uniIpAddressInfo.Address.ToString
                                mySubMask = uniIpAddressInfo.IPv4Mask.ToString
                            Next uniIpAddressInfo
                        End If

                        ' ゲートウェイの情報
                        If ipProperties.GatewayAddresses.Count > 0 Then
                            ' As with the addresses, the last gateway listed is the one kept.
                            For Each gatewayInfo As GatewayIPAddressInformation In _
                                ipProperties.GatewayAddresses
                                Dim address As IPAddress = gatewayInfo.Address
                                myDefGw = address.ToString
                            Next gatewayInfo
                        End If

                        ' DNSサーバの情報
                        If ipProperties.DnsAddresses.Count > 0 Then
                            ' The first server read becomes the primary, the last of the rest the
                            ' secondary.
                            myDNS01 = ""
                            For Each dns As IPAddress In ipProperties.DnsAddresses

                                If myDNS01 = "" Then
                                    myDNS01 = dns.ToString
                                Else
                                    myDNS02 = dns.ToString
                                End If
                            Next dns
                        End If
                        Exit For
                    End If

                Next iface
            Else
                GoTo laneCableNone
            End If
        Else
        End If

        ' Counts the *.bat files only to choose the first-run counter value below; the list is
        ' emptied right after.
        Dim di As New IO.DirectoryInfo(PathName)
        Dim BatFileCount As Integer = 0

        '----------------------------------------------------------
        Try
            For Each ccc As IO.FileSystemInfo In di.GetFileSystemInfos("*.bat")
                lstBatFile.Items.Add(ccc.Name)
            Next
        Catch ex As Exception
        End Try

        BatFileCount = lstBatFile.Items.Count
        Console.WriteLine("バッチファイルの数:" & BatFileCount)

        ' Emptied so that the batch list is filled later by laneCableNone or a completion handler,
        ' and those append without clearing.
        lstBatFile.Items.Clear()

        '----------------------------------------------------------
        Dim FileExist As String = Nothing
        ' data.ini is written only when absent, so an existing file keeps its values. Its [s] k
        ' entry starts as one of two fixed encoded strings, chosen by whether batch files already
        ' existed.
        FileExist = PathName & "\data.ini"

        'ini作成
        If System.IO.File.Exists(FileExist) Then
            'すでに存在している場合の処理(何もしない)
        Else
            '存在していない場合の処理(作成する)
            Dim strIniStartUp As String

            If BatFileCount = 0 Then
                strIniStartUp = "8925"
            Else
                strIniStartUp = "8930594"
            End If

            Dim objStrmWriter As System.IO.StreamWriter
            Try
                ' Written as Shift_JIS and read back through the ANSI (…A) profile functions. The
                ' section written as [start] is read as Start; the profile functions compare
                ' section names without regard to case.
                objStrmWriter = New System.IO.StreamWriter(FileExist, False, System.Text.Encoding.GetEncoding("shift_jis"))
                objStrmWriter.Write("[chkPing]" & objStrmWriter.NewLine)
                objStrmWriter.Write("Ping1 = 203.139.161.41" & objStrmWriter.NewLine)
                objStrmWriter.Write("Ping2 = 66.249.89.99" & objStrmWriter.NewLine)
                objStrmWriter.Write("" & objStrmWriter.NewLine)
                objStrmWriter.Write("[s]" & objStrmWriter.NewLine)
                objStrmWriter.Write("n =" & objStrmWriter.NewLine)
                objStrmWriter.Write("k =" & strIniStartUp & objStrmWriter.NewLine)
                objStrmWriter.Write("" & objStrmWriter.NewLine)
                objStrmWriter.Write("[start]" & objStrmWriter.NewLine)
                objStrmWriter.Write("AutoCheck = 1" & objStrmWriter.NewLine)
                objStrmWriter.Write("" & objStrmWriter.NewLine)
                objStrmWriter.Write("[Option] =" & objStrmWriter.NewLine)
                objStrmWriter.Write("iniStartUp = False" & objStrmWriter.NewLine)
                objStrmWriter.Write("" & objStrmWriter.NewLine)
                objStrmWriter.Close()
            Catch ex As Exception
                MsgBox("書き込みを行うファイルが使用されている可能性があります。")
                ' Leaving here means no timers are started and no counter or registration checks
                ' are made.
                Exit Sub
            End Try

            'bat作成(1度だけ実行)
            If lanCableCheck Then
                ' The sample batch file is created only on first run and only with a network. Its
                ' name embeds the current address, e.g. sample_192.168.0.100.bat.
                strCreateFirstBatFile = PathName & "\sample_" & myIPadd & ".bat"

                Dim objStrmWriter02 As System.IO.StreamWriter
                Try
                    objStrmWriter02 = New System.IO.StreamWriter(strCreateFirstBatFile, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    objStrmWriter02.Write("@echo off" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("color 1f" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("echo アダプタ ""ローカル エリア接続""" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("arp -d" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("echo IPアドレス " & myIPadd & " 設定中..." & objStrmWriter02.NewLine)
                    ' Keep the order "static", one space, then the address: bwIpResetting_DoWork
                    ' finds the address in a batch file by exactly these positions.
                    objStrmWriter02.Write("netsh interface ip set address " & Chr(34) & "ローカル エリア接続" & Chr(34) & " static " & myIPadd & " " & mySubMask & " " & myDefGw & " 1" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("echo DNSアドレス " & myDNS01 & " 設定中..." & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("netsh interface ip set dns " & Chr(34) & "ローカル エリア接続" & Chr(34) & " static " & myDNS01 & " primary" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("echo DNSアドレス " & myDNS02 & " 設定中..." & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("netsh interface ip add dns " & Chr(34) & "ローカル エリア接続" & Chr(34) & " " & myDNS02 & " index=2" & objStrmWriter02.NewLine)
                    objStrmWriter02.Write("exit" & objStrmWriter02.NewLine)
                    objStrmWriter02.Close()
                Catch ex As Exception
                    MsgBox("書き込みを行うファイルが使用されている可能性があります。")
                    Exit Sub
                End Try
            Else
                Console.WriteLine(vbTab & "接続されていません。")
                ' Offline first run: skip the registration and counter checks and go straight to
                ' the offline display.
                GoTo laneCableNone
            End If
        End If

        Try
            IniFileName = PathName & "\data.ini"
            ' A missing key or file gives the default 1 (auto reset off); the value becomes
            ' chkAutoSetStart.
            IniGet = IniFileHandler.GetPrivateProfileInt("Start", "AutoCheck", 1, IniFileName)
        Catch ex As Exception
        End Try

        chkAutoSetStart = IniGet

        Dim sn As String
        Dim strString As String
        Dim iniSN As String

        ' GetPrivateProfileString fills this 255-character buffer. The value is the text before
        ' the first null character, and a missing key yields the empty default.
        strString = Space(255)
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("s", "n", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)

        iniSN = IniGetString

        ' An empty n means unregistered; the counter below then decides how the start proceeds.
        If iniSN = "" Then
            Console.WriteLine("シリアル登録：未登録")

            blnSN = False
        Else
            ' An n that decodes to the one accepted string marks the copy as registered and skips
            ' the start counter through NoNext. For input not in its encoded form, PwdDec may show
            ' a message and return an empty string, or end the program.
            sn = PwdDec(iniSN)

            If sn = "rIPAutoSelector_20101115" Then
                Console.WriteLine("シリアル登録：登録済み")
                lblNokoriKaisuu.Text = "登録済"
                lblNokoriKaisuu.ForeColor = Color.Aqua

                blnSN = True

                シリアル登録SNToolStripMenuItem.Enabled = False
                GoTo NoNext
            Else
                Console.WriteLine("未登録")

                blnSN = False
            End If
        End If


        ' Start counter, stored encoded in [s] k. On each unregistered start it is decoded,
        ' checked against the limit of 60, incremented and written back.
        Dim StartingNumber As Integer

        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("s", "k", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)

        '暗号文字列複合化
        If IniGetString = "" Then
            ' An empty k is treated as exhausted: the counter is set to 61 and auto reset is
            ' locked off.
            StartingNumber = 61
            blnSN = False

            cmbAutoCheck.Enabled = False
            chkAutoSetStart = 1
        Else
            Try
                ' A decode that fails or does not yield a number throws, and the Catch ends the
                ' application.
                StartingNumber = CType(PwdDec(IniGetString), Integer)

                '起動時
                Console.WriteLine("起動回数：" & StartingNumber + 1)

                ' Below 61 the remaining count is 60 − N; a stored 5 shows 残り55回 and 6 is written
                ' back. At 61 or more the combo box is locked to "off" and the counter is no
                ' longer written.
                If StartingNumber < 61 Then
                    lblNokoriKaisuu.Text = "残り" & (60 - StartingNumber) & "回"

                Else
                    chkAutoSetStart = 1
                    cmbAutoCheck.Enabled = False

                    lblNokoriKaisuu.Text = "未登録"
                    GoTo NoNext
                End If

            Catch ex As Exception
                End
            End Try
        End If

        ' The incremented counter is re-encoded with PwdEnc, which receives the Integer as its
        ' decimal text, e.g. 6 becomes "6".
        StartingNumber = StartingNumber + 1

        '60回時点で上限設定を行う
        Console.WriteLine("書き込み起動回数：" & StartingNumber & "回目")

        Dim strStart As String

        strStart = PwdEnc(StartingNumber)

        IniFileName = PathName & "\data.ini"
        IniFileHandler.WritePrivateProfileString("s", "k", strStart, IniFileName)
        Console.WriteLine("[s][k]ini書き込みstr:" & strStart)
' Registered and over-limit starts rejoin here. Setting SelectedIndex raises
' cmbAutoCheck_SelectedIndexChanged, which colours the combo box.
NoNext:

        If chkAutoSetStart = 0 Then
            cmbAutoCheck.SelectedIndex = 0
        Else
            cmbAutoCheck.SelectedIndex = 1
        End If

        ' Without a network the check timers are not started.
        If lanCableCheck Then
        Else
            GoTo laneCableNone
        End If

        lblMsg.Text = "通信状態 確認中・・・"
        lblKekkaMaru.ForeColor = Color.White
        lblMsg.ForeColor = Color.Aqua

        ' tmrIPAutoSet fires once, since its handler stops it, a second after load.
        ' tmrAutoIPListView then refreshes lstIP every 15 seconds for the life of the form.
        tmrIPAutoSet.Interval = 1000
        tmrIPAutoSet.Enabled = True
        tmrIPAutoSet.Start()

        tmrAutoIPListView.Interval = 15000
        tmrAutoIPListView.Start()

        Exit Sub
' Offline display, reached by GoTo from several points in Form_Load. It lists the batch files so
' one can still be run by hand, warns when there are none, and hides the progress bar.
laneCableNone:
        lblAutoKekka.Text = "ネットワーク通信不可"
        lblMsg.Text = "LANケーブルが接続されていません。"
        lblMsg.ForeColor = Color.Pink

        lblNowIP.ForeColor = Color.White
        lstBatFile.BackColor = Color.White

        Me.BackColor = Color.DarkGreen

        Dim diND As New IO.DirectoryInfo(PathName)
        Dim BatFileCountND As Integer = 0

        '----------------------------------------------------------
        Try
            For Each ccn As IO.FileSystemInfo In diND.GetFileSystemInfos("*.bat")
                lstBatFile.Items.Add(ccn.Name)
            Next
        Catch ex As Exception

            ProgressBar1.Value = 100
            Console.WriteLine("Form_Load終了：ProgressBar1=100")
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        End Try

        BatFileCountND = lstBatFile.Items.Count

        If BatFileCountND = 0 Then
            MsgBox("自動IP設定用ファイルが作成されていません。" & vbCrLf & vbCrLf & "[設定]=>[自動IP設定用ファイル]=>[新規追加] より設定を行ってください。", Title:="Missing Setting File")
        Else

        End If

        tmrAutoIPListView.Interval = 15000
        tmrAutoIPListView.Start()

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0

        pgsBarStatusCount = 0
        tmrPgsBar.Enabled = False
        tmrPgsBar.Stop()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        ' Saves the combo box choice before ending: index 0 writes AutoCheck = 0 (auto reset on),
        ' any other index writes 1. The 終了 menu item ends without writing it.
        Dim intAutoCheck As Integer = cmbAutoCheck.SelectedIndex
        Console.WriteLine("自動設定を行う0 or行わない1：" & intAutoCheck)

        If intAutoCheck = 0 Then
            IniFileName = PathName & "\data.ini"
            IniFileHandler.WritePrivateProfileString("Start", "AutoCheck", "0", IniFileName)
        Else
            IniFileName = PathName & "\data.ini"
            IniFileHandler.WritePrivateProfileString("Start", "AutoCheck", "1", IniFileName)
        End If

        End

    End Sub

    ''' <summary>
    ''' Ends the process without saving the auto-reset choice.
    ''' </summary>
    Private Sub 終了XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了XToolStripMenuItem.Click
        End
    End Sub

    Private Sub バージョン情報VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報VToolStripMenuItem.Click

        fmVersion.ShowDialog()

    End Sub

    Private Sub オプションOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles オプションOToolStripMenuItem.Click

        fmOprion.ShowDialog()

    End Sub

    ''' <summary>
    ''' Starts the reset chain by hand. It first refreshes myIPadd from the adapter (the last
    ''' unicast entry wins), because bwIpResetting_DoWork skips the batch file whose address matches
    ''' it. The mask, gateway and DNS fields are not refreshed here.
    ''' </summary>
    Private Sub btnManualAutoIPSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualAutoIPSetting.Click

        lblMsg.Text = "IP自動再設定を開始します。通信状態確認中・・・"
        lblMsg.ForeColor = Color.White
        Application.DoEvents()

        lblKekkaMaru.ForeColor = Color.White
        Me.BackColor = Color.Gray
        lblAutoKekka.BackColor = Color.Gray
        GroupBox1.BackColor = Color.Gray

        lstBatFile.Items.Clear()
        lstIP.Items.Clear()

        ProgressBar1.Visible = Me.Enabled
        tmrPgsBar.Interval = 3000
        tmrPgsBar.Enabled = True
        tmrPgsBar.Start()

        interfaces = NetworkInterface.GetAllNetworkInterfaces()

        ' 使用されているインターフェースを検索する
        For Each iface As NetworkInterface In interfaces
            If iface.Name = "ローカル エリア接続" Then
                ' 現在のインターフェースとする
                _currentInterface = iface

                ' 現在のIPアドレス情報を取得する
                Dim ipProperties As IPInterfaceProperties = _
                    _currentInterface.GetIPProperties()

                ' IPアドレスの情報
                If ipProperties.UnicastAddresses.Count > 0 Then
                    For Each uniIpAddressInfo As UnicastIPAddressInformation In _
                        ipProperties.UnicastAddresses
                        myIPadd = uniIpAddressInfo.Address.ToString
                    Next uniIpAddressInfo
                End If

                Exit For
            End If

        Next iface
        ' RunWorkerAsync throws while the worker is still busy. The click is then ignored, and the
        ' bar keeps running until the earlier run completes.
        Try
            bwIPAutoSetStart.RunWorkerAsync()
        Catch ex As Exception

            Exit Sub
        End Try

        Application.DoEvents()

        ' lstIP is refilled one second later by tmr_listIPView, which stops itself after one tick.
        tmr_listIPView.Interval = 1000
        tmr_listIPView.Start()

    End Sub

    ''' <summary>
    ''' Pings Ping1, then Ping2 only if Ping1 fails; either reply gives True. A host that cannot be
    ''' resolved makes Network.Ping throw, which is caught and returned as False. Called from
    ''' BackgroundWorker threads, so the ini values are read into locals and the label is set on
    ''' the form's thread.
    ''' </summary>
    Public Function subPingCheck() As Boolean
        Dim IniFileName, IniGetString As String
        Dim strGetIPAdd01 As String
        Dim strGetIPAdd02 As String

        Dim strString As String
        strString = Space(255)

        'Ping1取得
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("chkPing", "Ping1", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        If IniGetString = "" Then
            IniGetString = "203.139.161.41"
        Else
        End If
        strGetIPAdd01 = IniGetString
        IniGetString = ""

        'Ping2取得
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("chkPing", "Ping2", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        ' Each ping path has its own Ping2 fallback. This one, bwManualIPSet_DoWork's and
        ' btnStatus_Click's differ, so an empty key makes them ping different hosts.
        If IniGetString = "" Then
            IniGetString = "www.google.com"
        Else
        End If

        strGetIPAdd02 = IniGetString
        IniGetString = ""

        Try
            ' When Ping1 succeeds, control falls through to Return True. lblMsg reports the Ping1
            ' failure only when Ping1 fails and Ping2 answers.
            If My.Computer.Network.Ping(strGetIPAdd01) Then
            ElseIf My.Computer.Network.Ping(strGetIPAdd02) Then
                Invoke(New MethodInvoker(Sub() lblMsg.Text = strGetIPAdd01 & " へのPing送信失敗"))

            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Appends every address the local host name resolves to; callers clear lstIP first. The host
    ''' name is resolved again on each pass. An error mid-loop leaves a partial list.
    ''' </summary>
    Public Sub subProcedure_IPListView()

        Dim intCount As Integer = 0
        ' The count comes from one lookup and each item from a fresh one. If those lists differ in
        ' length, the index error is caught here.
        intCount = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList.Length

        Try
            For i As Integer = 0 To intCount - 1
                lstIP.Items.Add(System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList(i).ToString)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub subProcedure_NowIPListCheck(ByRef nip As Integer)
        Dim intCount As Integer = 0
        Dim ArrowListIp(100) As String
        intCount = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList.Length
        Try
            For i As Integer = 0 To intCount - 1
                ArrowListIp(i) = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList(i).ToString

                If ArrowListIp(i) = "127.0.0.1" Then
                    nip = 127
                    Exit Sub
                Else

                End If
            Next
        Catch ex As Exception
        End Try
        nip = 0
    End Sub

    ''' <summary>
    ''' Same as btnManualAutoIPSetting_Click without the progress bar, the colour reset or the
    ''' address refresh, so myIPadd keeps its last value.
    ''' </summary>
    Private Sub 自動再設定AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自動再設定AToolStripMenuItem.Click

        lblMsg.Text = ""
        lstBatFile.Items.Clear()
        lstIP.Items.Clear()

        Try
            bwIPAutoSetStart.RunWorkerAsync()
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private Sub lstIP_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstIP.SelectedIndexChanged

    End Sub

    Private Sub 新規追加NToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規追加NToolStripMenuItem.Click

        lblMsg.Text = ""
        fmIPCreate.ShowDialog()

    End Sub

    Private Sub 編集削除EToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集削除EToolStripMenuItem1.Click

        lblMsg.Text = ""
        fmIPManagement.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs the selected batch file on bwManualIPSet. With nothing selected, SelectedItem is
    ''' Nothing and ToString throws, which is reported to the user. The status text below is set as
    ''' soon as the worker starts, not when it finishes.
    ''' </summary>
    Private Sub btnSelectChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectChange.Click

        '選択された設定間を取得
        Try
            setManualBatFile = lstBatFile.SelectedItem.ToString
        Catch ex As Exception
            MsgBox("手動IP設定する対象ファイルが選択されていません。" & vbCrLf & "一覧から選んでから実行して下さい。", Title:="File Error")
            Exit Sub
        End Try

        ProgressBar1.Visible = Me.Enabled
        tmrPgsBar.Interval = 1000
        tmrPgsBar.Enabled = True
        tmrPgsBar.Start()

        Me.BackColor = Color.Gray
        lstBatFile.BackColor = Color.White
        lblAutoKekka.ForeColor = Color.White
        lblMsg.ForeColor = Color.White
        lblNowIP.ForeColor = Color.White

        lblAutoKekka.Text = "通信状態 確認中. . ."
        lblKekkaMaru.ForeColor = Color.White


        lblAutoKekka.BackColor = Color.Gray
        GroupBox1.BackColor = Color.Gray

        lstIP.Items.Clear()

        doManualBatFileAllPath = PathName & "\" & setManualBatFile
        '実行したバッチファイルの削除専用フルパス。拡張子.BAT含む

        Try
            ' A worker still busy from an earlier run makes RunWorkerAsync throw; the click then
            ' only changes colours and starts the bar.
            Me.bwManualIPSet.RunWorkerAsync()
        Catch ex As Exception
            Exit Sub
        End Try
        Application.DoEvents()

        lblMsg.Text = "IP手動設定が終了し、通信状態確認を行っています・・・"
        lblMsg.ForeColor = Color.White

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Worker side of a manual run: start the batch file, wait for its console to close, pause,
    ''' then ping. RsltPing is True when Ping1 answers, or when the network is available and Ping2
    ''' answers; every other path leaves it False. A batch file that cannot be started also gives
    ''' False.
    ''' </summary>
    Private Sub bwManualIPSet_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwManualIPSet.DoWork

        Dim pp As System.Diagnostics.Process

        Try
            pp = Process.Start(doManualBatFileAllPath)
            pp.WaitForExit()
        Catch ex As Exception
            RsltPing = False
            Exit Sub
        End Try

        Application.DoEvents()

        ' Fixed 3-second pause between the batch file exiting and the first ping.
        Thread.Sleep(3000)

        '------------------------------------------------------------------------------------
        Dim IniFileName, IniGetString As String
        Dim strGetIPAdd01 As String
        Dim strGetIPAdd02 As String

        Dim strString As String
        strString = Space(255)

        'Ping1取得
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("chkPing", "Ping1", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        If IniGetString = "" Then
            IniGetString = "203.139.161.41"
        Else
        End If
        strGetIPAdd01 = IniGetString
        IniGetString = ""

        'Ping2取得
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("chkPing", "Ping2", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        If IniGetString = "" Then
            IniGetString = "66.249.89.99"
        Else
        End If
        strGetIPAdd02 = IniGetString
        IniGetString = ""


        Try
            If My.Computer.Network.Ping(strGetIPAdd01) Then
                RsltPing = True
                Exit Sub
            Else
            End If

            Dim NowLanCableConencted As Boolean

            ' This check uses NetworkInterface.GetIsNetworkAvailable, where Form_Load uses
            ' My.Computer.Network. When it is False, Exit Try skips Ping2, and the end of the
            ' method sets False.
            NowLanCableConencted = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable

            If NowLanCableConencted Then
                Console.WriteLine("ネットワークに接続されています。")
            Else
                Console.WriteLine("ネットワークに接続されていません。")
                Exit Try
            End If

            Try
                If My.Computer.Network.Ping(strGetIPAdd02) Then
                    Invoke(New MethodInvoker(Sub() lblMsg.Text = strGetIPAdd01 & " へのPing送信失敗"))
                    RsltPing = True
                    Exit Sub
                Else
                    RsltPing = False
                    Exit Sub
                End If
            Catch ex As Exception
                RsltPing = False
                Exit Sub
            End Try
        Catch ex As Exception
            RsltPing = False
            Exit Sub
        End Try

        RsltPing = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Completion of a manual run. Success shows the connected colours and refills lstIP at once;
    ''' failure schedules the refill through tmr_listIPView. In both cases the final message and the
    ''' progress bar reset below run.
    ''' </summary>
    Private Sub bwManualIPSet_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwManualIPSet.RunWorkerCompleted

        If RsltPing = True Then
            Me.BackColor = Color.Navy
            lblAutoKekka.ForeColor = Color.Lime
            lblKekkaMaru.ForeColor = Color.Lime
            lblAutoKekka.Text = "ネットワーク通信可"

            lstBatFile.BackColor = Color.LightBlue

            lblAutoKekka.BackColor = Color.Navy
            GroupBox1.BackColor = Color.Navy

            lstIP.Items.Clear()
            Call subProcedure_IPListView()

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()

        Else
            lblKekkaMaru.ForeColor = Color.Red
            Me.BackColor = Color.Maroon
            lstBatFile.BackColor = Color.LightPink
            lblAutoKekka.Text = "ネットワーク通信不可...."
            lstBatFile.BackColor = Color.LightPink

            lblAutoKekka.BackColor = Color.Maroon
            GroupBox1.BackColor = Color.Maroon

            tmr_listIPView.Interval = 1000
            tmr_listIPView.Start()

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        End If

        lblMsg.Text = "IP手動設定が完了しました。"
        lblMsg.ForeColor = Color.White

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0

        pgsBarStatusCount = 0
        tmrPgsBar.Enabled = False
        tmrPgsBar.Stop()
    End Sub

    ''' <summary>
    ''' Colours only; the choice is saved by btnExit_Click. Focus moves to lstIP after each change.
    ''' </summary>
    Private Sub cmbAutoCheck_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAutoCheck.SelectedIndexChanged

        If cmbAutoCheck.SelectedIndex = 0 Then
            cmbAutoCheck.ForeColor = Color.Navy
            cmbAutoCheck.BackColor = Color.SkyBlue
            lstIP.Select()
        Else
            cmbAutoCheck.ForeColor = Color.Maroon
            '設定中の色を濃い色にする
            cmbAutoCheck.BackColor = Color.LightPink
            lstIP.Select()
        End If
    End Sub

    Private Sub lstBatFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBatFile.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Double-click form of btnSelectChange_Click. It blocks the form's thread for 3 seconds before
    ''' starting the worker, and exits without a message when nothing is selected.
    ''' </summary>
    Private Sub lstBatFile_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBatFile.MouseDoubleClick

        Try
            setManualBatFile = lstBatFile.SelectedItem.ToString
            doManualBatFileAllPath = PathName & "\" & setManualBatFile
        Catch ex As Exception
            Exit Sub
        End Try

        Application.DoEvents()

        Thread.Sleep(3000)

        ProgressBar1.Visible = Me.Enabled
        tmrPgsBar.Interval = 1000
        tmrPgsBar.Enabled = True
        tmrPgsBar.Start()

        Me.BackColor = Color.Gray
        lstBatFile.BackColor = Color.White

        lblAutoKekka.ForeColor = Color.White
        lblMsg.ForeColor = Color.White

        lblNowIP.ForeColor = Color.White

        lblAutoKekka.BackColor = Color.Gray
        GroupBox1.BackColor = Color.Gray

        lstIP.Items.Clear()

        lblAutoKekka.Text = "通信状態 確認中. . ."
        lblKekkaMaru.ForeColor = Color.White


        Try
            Me.bwManualIPSet.RunWorkerAsync()
        Catch ex As Exception
            Exit Sub
        End Try

        lblMsg.Text = "IP手動設定を行っています。"
        lblMsg.ForeColor = Color.White

    End Sub

    ''' <summary>
    ''' Deletes the selected batch file from PathName, then rebuilds lstBatFile from the folder
    ''' whether or not the delete succeeded.
    ''' </summary>
    Private Sub btnDL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDL.Click

        Try
            setManualBatFile = lstBatFile.SelectedItem.ToString
        Catch ex As Exception
            MsgBox("対象となる削除するファイルが選択されていません。" & vbCrLf & "リストよりファイルを選択後、DLボタンをクリックしてください。", Title:="File Error")
            Exit Sub
        End Try

        doManualBatFileAllPath = PathName & "\" & setManualBatFile
        '実行したバッチファイルの削除専用フルパス。拡張子.BAT含む

        Try
            System.IO.File.Delete(doManualBatFileAllPath)
            lblMsg.Text = setManualBatFile & "ファイルを削除しました。"
        Catch ex As Exception
            MsgBox("ファイルが見つからないか、他のプログラムで使用中です。")
        End Try

        lstBatFile.Items.Clear()

        Dim di As New IO.DirectoryInfo(PathName)

        '----------------------------------------------------------
        Try
            For Each IPSETFILE As IO.FileSystemInfo In di.GetFileSystemInfos("*.bat")
                lstBatFile.Items.Add(IPSETFILE.Name)
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' One-shot startup check: it stops its own timer, then tests for a loopback-only address. With
    ''' auto reset on (0), a real address starts the reset chain through bwIPAutoSetStart. With it
    ''' off, a real address starts only a ping through bwSubPingCheck. A loopback-only result shows
    ''' the offline colours in both modes.
    ''' </summary>
    Private Sub tmrIPAutoSet_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIPAutoSet.Tick
        tmrIPAutoSet.Stop()
        ' subProcedure_NowIPListCheck overwrites this with 127 or 0.
        Dim ans_ip_AutoSet_check As Integer = 1
        subProcedure_NowIPListCheck(ans_ip_AutoSet_check)

        If chkAutoSetStart = 0 Then
            'チェックマークが付いていた場合
            If ans_ip_AutoSet_check = 127 Then
                Me.BackColor = Color.LightSlateGray
                lblKekkaMaru.ForeColor = Color.Black

                lblAutoKekka.Text = "ネットワーク通信不可..."
                lblMsg.Text = "ネットワークに接続されていない可能性があります。"
                Me.BackColor = Color.DarkGreen

                lblNowIP.ForeColor = Color.White
                lstBatFile.BackColor = Color.White

                tmr_listIPView.Interval = 1000
                tmr_listIPView.Start()

                Dim diNC As New IO.DirectoryInfo(PathName)

                '----------------------------------------------------------
                Try
                    For Each cNC As IO.FileSystemInfo In diNC.GetFileSystemInfos("*.bat")
                        lstBatFile.Items.Add(cNC.Name)
                    Next
                Catch ex As Exception
                    ProgressBar1.Value = 100
                    ProgressBar1.Visible = False
                    ProgressBar1.Value = 0

                    pgsBarStatusCount = 0
                    tmrPgsBar.Enabled = False
                    tmrPgsBar.Stop()
                End Try

                ProgressBar1.Value = 100
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0

                pgsBarStatusCount = 0
                tmrPgsBar.Enabled = False
                tmrPgsBar.Stop()

            Else
                bwIPAutoSetStart.RunWorkerAsync()
            End If
        Else
            ' Re-applies "off" to the combo box, which raises its colour handler.
            cmbAutoCheck.SelectedIndex = 1

            Me.BackColor = Color.Gray
            lblKekkaMaru.ForeColor = Color.Black

            lblAutoKekka.Text = "通信状態 未確認"
            lblNowIP.ForeColor = Color.White

            lblAutoKekka.BackColor = Color.Gray
            GroupBox1.BackColor = Color.Gray

            tmr_listIPView.Interval = 1000
            tmr_listIPView.Start()

            If ans_ip_AutoSet_check = 127 Then
                lblAutoKekka.Text = "ネットワーク通信不可..."
                lblMsg.Text = "LANケーブルが接続されていない可能性があります。"

                lstBatFile.BackColor = Color.White
                Me.BackColor = Color.DarkGreen

                ProgressBar1.Value = 100
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0

                pgsBarStatusCount = 0
                tmrPgsBar.Enabled = False
                tmrPgsBar.Stop()
            Else
                ' Ping only; with auto reset off, no batch file is run from this path.
                bwSubPingCheck.RunWorkerAsync()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Called on bwPingCheck's worker thread. Returns False at once when only the loopback address
    ''' is found; otherwise returns the subPingCheck result. The list timer is started on the
    ''' form's thread, whose message loop runs it.
    ''' </summary>
    Public Function Ping_Check_Only() As Boolean
        Dim ans_ipAutoSet_check As Integer = 1

        subProcedure_NowIPListCheck(ans_ipAutoSet_check)

        If ans_ipAutoSet_check = 127 Then
            tmr_listIPView.Interval = 1000
            Invoke(New MethodInvoker(AddressOf tmr_listIPView.Start))

            Return False
        Else
            tmr_listIPView.Interval = 1000
            Invoke(New MethodInvoker(AddressOf tmr_listIPView.Start))
        End If

        '-----------------------------------------------------------------
        Return subPingCheck()
    End Function

    ''' <summary>
    ''' One-shot refresh: it clears and refills lstIP, then stops, so each Start gives exactly one
    ''' refill after the interval.
    ''' </summary>
    Private Sub tmr_listIPView_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_listIPView.Tick
        lstIP.Items.Clear()
        Call subProcedure_IPListView()
        tmr_listIPView.Stop()
    End Sub

    Private Sub lblMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMsg.Click

    End Sub

    ''' <summary>
    ''' Opens status\nowstatus.bat in a console (ipconfig /all and two pings) and runs the ping
    ''' check alongside it. The button stays disabled until NowStatusBatDo_BW completes, or until
    ''' an early exit below enables it again.
    ''' </summary>
    Private Sub btnStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatus.Click

        btnStatus.ForeColor = Color.LightGray
        btnStatus.BackColor = Color.Gray
        btnStatus.Enabled = False

        If My.Computer.Network.IsAvailable Then
            Console.WriteLine("LANケーブルが接続されています。")
        Else
            Console.WriteLine("LANケーブルが接続されていません。")
            ' This also clears lanCableCheck, and only Form_Load ever sets it True.
            lanCableCheck = False

            lblAutoKekka.Text = "ネットワーク通信不可"
            lblMsg.Text = "LANケーブルが接続されていません。"
            lblMsg.ForeColor = Color.Pink

            lblNowIP.ForeColor = Color.White
            lstBatFile.BackColor = Color.White

            Me.BackColor = Color.DarkGreen

            GroupBox1.BackColor = Color.DarkGreen
            lblAutoKekka.BackColor = Color.DarkGreen

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()

            btnStatus.Enabled = True
            btnStatus.BackColor = Color.PaleGreen
            btnStatus.ForeColor = Color.ForestGreen
            Exit Sub
        End If

        ' CreateDirectory does nothing when the folder already exists.
        strChkNowStatusFolder = PathName & "\status"
        System.IO.Directory.CreateDirectory(strChkNowStatusFolder)

        strChkNowStatusFile = PathName & "\status\nowstatus.bat"

        Dim strString As String
        strString = Space(255)

        'Ping1取得
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("chkPing", "Ping1", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        iniPingTargetIP01 = IniGetString

        'Ping2取得
        IniFileName = PathName & "\data.ini"
        IniGet = IniFileHandler.GetPrivateProfileString("chkPing", "Ping2", "", strString, Len(strString), IniFileName)
        IniGetString = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        iniPingTargetIP02 = IniGetString

        ' An empty or malformed ini value gives the fallback host.
        If iniPingTargetIP01 = "" OrElse Uri.CheckHostName(iniPingTargetIP01) = UriHostNameType.Unknown Then
            iniPingTargetIP01 = "203.139.161.41"
        Else
        End If


        If iniPingTargetIP02 = "" OrElse Uri.CheckHostName(iniPingTargetIP02) = UriHostNameType.Unknown Then
            iniPingTargetIP02 = "124.83.139.191"
        Else
        End If

        ' nowstatus.bat is written only when absent, so ping targets changed later in data.ini do
        ' not reach an existing file. Deleting the file makes the next click write it again with
        ' the current targets.
        If System.IO.File.Exists(strChkNowStatusFile) Then
            'すでに存在している場合の処理(何もしない)
        Else
            Dim objStrmWriter03 As System.IO.StreamWriter
            Try
                objStrmWriter03 = New System.IO.StreamWriter(strChkNowStatusFile, False, System.Text.Encoding.GetEncoding("shift_jis"))
                objStrmWriter03.Write("@echo off" & objStrmWriter03.NewLine)
                objStrmWriter03.Write("color 0c" & objStrmWriter03.NewLine)
                objStrmWriter03.Write("ipconfig /all" & objStrmWriter03.NewLine)
                objStrmWriter03.Write("ping " & iniPingTargetIP01 & objStrmWriter03.NewLine)
                objStrmWriter03.Write("ping " & iniPingTargetIP02 & objStrmWriter03.NewLine)
                objStrmWriter03.Write("echo 何かキーを押すか、右上×ボタンで閉じてください。" & objStrmWriter03.NewLine)
                objStrmWriter03.Write("pause > nul" & objStrmWriter03.NewLine)
                objStrmWriter03.Close()

            Catch ex As Exception
                MsgBox("書き込みを行うファイルが使用中の可能性があります。")
                btnStatus.Enabled = True
                btnStatus.BackColor = Color.PaleGreen
                btnStatus.ForeColor = Color.ForestGreen
                Exit Sub
            End Try

        End If

        Try
            ProgressBar1.Visible = Me.Enabled

            lblMsg.Text = "通信状態 確認中・・・"
            lblKekkaMaru.ForeColor = Color.White

            ' The status console runs on NowStatusBatDo_BW while bwPingCheck pings alongside it.
            ' If the status worker is still running, this throws and the message asks the user to
            ' wait.
            NowStatusBatDo_BW.RunWorkerAsync()

            Application.DoEvents()

        Catch ex As Exception
            MsgBox("現在通信状態の確認中です。" & vbCrLf & "しばらく経ってから再度実行して下さい。", Title:="Error")
            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
            Exit Sub
        End Try

        lblMsg.Text = ""
        lstIP.Items.Clear()

        Me.BackColor = Color.Gray
        lblAutoKekka.Text = "現状態 確認中・・・"
        lblAutoKekka.ForeColor = Color.White
        lblKekkaMaru.ForeColor = Color.White

        lblAutoKekka.BackColor = Color.Gray
        GroupBox1.BackColor = Color.Gray

        ' Runs Ping_Check_Only on a second worker while the console is open; its completion sets
        ' the connected or failed colours.
        bwPingCheck.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs every 15 seconds from Form_Load onward. It refills lstIP on the form's thread, so the
    ''' form waits on each pass's DNS lookups.
    ''' </summary>
    Private Sub tmrAutoIPListView_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoIPListView.Tick
        lstIP.Items.Clear()
        Call subProcedure_IPListView()
    End Sub

    Private Sub シリアル登録SNToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles シリアル登録SNToolStripMenuItem.Click
        fmSerialTouroku.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reverses PwdEnc. The input is cut into 10-digit blocks, and each block plus PwdDecNum loses
    ''' its leading digit, leaving 9 digits. A tail of r digits gets the number 12…(r−1) added and
    ''' also loses its leading digit. The joined digits are then read three at a time as character
    ''' codes. Example: "8916707399" + 132342652 = 9049050051, which gives 049050051, then the codes
    ''' 49, 50, 51, i.e. "123".
    ''' </summary>
    Private Function PwdDec(ByVal Str As String) As String

        Dim intStrLength As Integer
        Dim intStrIndexDivide As Integer = 0
        Dim intStrIndexReMain As Integer = 0
        Dim indexOffset As Integer = 0
        Dim ABC_Line_line(100) As String
        Dim Line9Plus(100) As String
        Dim Heikin As Double = 0
        Dim ReturnPwdDecStr As String = Nothing
        Dim Pwd09substr As String = Nothing
        Dim ReturnPwdDecStrLine As String = Nothing
        Dim PwdDecStr As String = Nothing
        Dim PwdDecResult As String = ""
        Dim PwdDecChars As String = ""
        Const PwdDecNum As Integer = 132342652

        Dim cnt As Integer
        Dim a1 As Integer
        Dim PwdDecPlus As String

        '複合演算式出力
        intStrLength = Str.Length

        intStrIndexDivide = intStrLength \ 10

        intStrIndexReMain = intStrLength Mod 10

        Console.WriteLine("複合化する文字列が何回10で割れるか：" & intStrIndexDivide)
        Console.WriteLine("複合化する文字列のあまり：" & intStrIndexReMain)
        indexOffset = 1

        For cnt = 1 To intStrIndexDivide
            ABC_Line_line(cnt) = Strings.Mid(Str, indexOffset, 10)
            ' Mid(…, 2, 9) drops the leading digit 9 that PwdEnc prepended; a Double holds the
            ' 10-digit sum exactly.
            Line9Plus(cnt) = Strings.Mid(CStr(Double.Parse(ABC_Line_line(cnt)) + PwdDecNum), 2, 9).ToString
            indexOffset = indexOffset + 10
        Next

        cnt = 1

        If intStrIndexReMain = 0 Then
            ReturnPwdDecStrLine = ""
        Else

            ' The tail offset uses the digits 1 to r−1, one fewer than the tail length, because
            ' PwdEnc's tail gained a leading 9 before its subtraction. Example: tail "8942" (r =
            ' 4) plus 123 is 9065, whose digits after the first are 065, the code for "A".
            For cnt = 1 To intStrIndexReMain - 1

                a1 = cnt Mod 10

                ReturnPwdDecStr = a1.ToString

                Pwd09substr = Pwd09substr & ReturnPwdDecStr
            Next

            cnt = 1

            Try
                ' A non-numeric tail, or a remainder of 1 (which leaves the offset string empty),
                ' fails here. The message is shown and an empty string is returned through
                ' ERRORRW.
                Heikin = Double.Parse(Mid(Str, intStrIndexDivide * 10 + 1, intStrIndexReMain)) + Double.Parse(Pwd09substr)
                'parameterが長すぎた場合の処理
            Catch ex As Exception
                MsgBox("不正なデータを受け取りました。" & vbCrLf & "プログラムを終了します。", Title:="ERROR")
                GoTo ERRORRW
            End Try


            ' Heikin is turned into its text form, and its first digit, the 9, is dropped.
            ReturnPwdDecStrLine = Mid(Heikin, 2, intStrIndexReMain - 1).ToString

        End If

        For cnt = 1 To intStrIndexDivide
            PwdDecStr = PwdDecStr & Line9Plus(cnt)
        Next

        PwdDecStr = PwdDecStr & ReturnPwdDecStrLine

        Str = PwdDecStr

        Try
            ' Three digits make one character. A digit count that is not a multiple of 3 makes
            ' Substring throw, and the Catch ends the program.
            While Str.Length > 0
                PwdDecPlus = Str.Substring(0, 3)
                PwdDecChars = PwdDecChars & Chr(PwdDecPlus)
                Str = Str.Substring(3)
            End While
        Catch ex As Exception
            Console.WriteLine("入力された複合化文字が不正です。")
            End
        End Try

        PwdDecResult = PwdDecChars
ERRORRW:
        Return PwdDecResult

    End Function

    ''' <summary>
    ''' Starts nowstatus.bat and waits until its console closes, which the batch file holds open
    ''' until a key is pressed or the window is closed.
    ''' </summary>
    Private Sub NowStatusBatDo_BW_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles NowStatusBatDo_BW.DoWork
        Dim pingBat_ As System.Diagnostics.Process

        pingBat_ = Process.Start(strChkNowStatusFile)
        pingBat_.WaitForExit()

    End Sub

    Private Sub NowStatusBatDo_BW_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles NowStatusBatDo_BW.RunWorkerCompleted

        btnStatus.Enabled = True
        btnStatus.BackColor = Color.PaleGreen
        btnStatus.ForeColor = Color.ForestGreen

    End Sub


    ''' <summary>
    ''' Runs Ping_Check_Only off the form's thread; the completion handler below reads the stored
    ''' Boolean.
    ''' </summary>
    Private Sub bwPingCheck_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwPingCheck.DoWork
        blnAnsPingCheck = Ping_Check_Only()

    End Sub

    ''' <summary>
    ''' Shows the ping result, then refills lstIP. The bar reset at the end repeats the one already
    ''' done in each branch.
    ''' </summary>
    Private Sub bwPingCheck_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwPingCheck.RunWorkerCompleted

        If blnAnsPingCheck Then
            Me.BackColor = Color.Navy
            lblAutoKekka.ForeColor = Color.Lime

            lblKekkaMaru.ForeColor = Color.Lime

            lblAutoKekka.Text = "ネットワーク通信可"
            lblMsg.Text = "正常にネットワーク通信が可能です。"
            lblMsg.ForeColor = Color.Lime

            lstBatFile.BackColor = Color.LightBlue

            lblAutoKekka.BackColor = Color.Navy
            GroupBox1.BackColor = Color.Navy

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        Else
            Me.BackColor = Color.Maroon
            lblKekkaMaru.ForeColor = Color.Red

            lblAutoKekka.Text = "ネットワーク通信不可...."
            lblMsg.Text = "ネットワーク通信が出来ない状態です。"
            lblMsg.ForeColor = Color.Red

            lstBatFile.BackColor = Color.LightPink

            lblAutoKekka.BackColor = Color.Maroon
            GroupBox1.BackColor = Color.Maroon

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        End If

        Application.DoEvents()

        lstIP.Items.Clear()
        Call subProcedure_IPListView()

        Application.DoEvents()

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0

        pgsBarStatusCount = 0
        tmrPgsBar.Enabled = False
        tmrPgsBar.Stop()


    End Sub


    ''' <summary>
    ''' First stage of the reset chain: a plain ping check.
    ''' </summary>
    Private Sub bwIPAutoSetStart_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwIPAutoSetStart.DoWork

        blnPingChek = subPingCheck()

    End Sub

    ''' <summary>
    ''' On ping success it lists addresses and batch files and shows the connected colours. On
    ''' failure it hands over to bwIpResetting, which tries the batch files, and shows a message if
    ''' that worker is still busy. lstBatFile is appended to here, so callers clear it first.
    ''' </summary>
    Private Sub bwIPAutoSetStart_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwIPAutoSetStart.RunWorkerCompleted
        If blnPingChek = True Then
        Else
            Try
                bwIpResetting.RunWorkerAsync()
            Catch ex As Exception
                MsgBox("現在他の処理を実行中です。" & vbCrLf & "しばらく経ってから実行して下さい。", Title:="重複起動エラー")
                Exit Sub
            End Try

            Exit Sub
        End If

        lstIP.Items.Clear()
        Call subProcedure_IPListView()

        Dim dic As New IO.DirectoryInfo(PathName)

        '----------------------------------------------------------
        Try
            For Each cbb As IO.FileSystemInfo In dic.GetFileSystemInfos("*.bat")
                lstBatFile.Items.Add(cbb.Name)
            Next
        Catch ex As Exception
        End Try

        Me.BackColor = Color.Navy
        lblMsg.Text = "正常にネットワーク通信が可能です。"
        lblMsg.ForeColor = Color.White

        lstBatFile.BackColor = Color.LightBlue

        lblKekkaMaru.ForeColor = Color.Lime

        lblAutoKekka.Text = "ネットワーク通信可能"
        lblAutoKekka.ForeColor = Color.Lime
        lblAutoKekka.BackColor = Color.Navy
        GroupBox1.BackColor = Color.Navy

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0

        pgsBarStatusCount = 0
        tmrPgsBar.Enabled = False
        tmrPgsBar.Stop()

    End Sub

    '再設定
    Private Sub bwIpResetting_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwIpResetting.DoWork

        ' Tries the batch files in the order GetFileSystemInfos returns them. A file whose
        ' "static" address equals myIPadd is skipped. Each other file is run in turn, followed by
        ' a 3-second pause and a ping check, and the loop stops at the first success.
        Dim d As New IO.DirectoryInfo(PathName)

        For Each c As IO.FileSystemInfo In d.GetFileSystemInfos("*.bat")

            batReSetFileName = c.Name
            batReSetFilePath = PathName & "\" & batReSetFileName

            Console.WriteLine("ソフト起動時IPアドレス：" & myIPadd)

            'batは文字コード シフトjis
            'テキストファイル読み込み
            Dim objReader As New System.IO.StreamReader(batReSetFilePath, System.Text.Encoding.GetEncoding("shift_jis"))

            Dim ans_insert As String
            Dim firstPoint As Integer
            Dim secondPoint As Integer
            Dim ans_insert2 As String
            Do While objReader.Peek() > -1
                'batから一行ずつ取得しans_insert取得
                ans_insert2 = objReader.ReadLine()
                Dim findNET As String = Nothing
                ' InStrRev returns a position, kept here as text; 0 means the line contains no
                ' "address".
                ans_insert = InStrRev(ans_insert2, "address")

                If ans_insert = 0 Then
                Else
                    'addressを見つけた場合静的IPアドレス取り出し
                    firstPoint = InStr(ans_insert2, "static")
                    secondPoint = InStr(firstPoint + 8, ans_insert2, " ")
                    ' A line in another layout gives Mid a negative length; it then yields no
                    ' address, and the file is read to its end and run.
                    Try
                        findNET = Mid(ans_insert2, (firstPoint + 7), (secondPoint - firstPoint - 7))
                    Catch ex As Exception
                    End Try

                    ' Several matching lines all set the same flag; it is cleared only in the Else
                    ' below, after the file has been skipped.
                    If myIPadd = findNET Then
                        blnIniIpTroughCheck = True
                    Else

                    End If
                End If
            Loop


            '開放
            objReader.Close()

            '-----------------------------------------------------------------------
            '取得したIPアドレスと記録されている初期IPアドレスが異なる場合
            If blnIniIpTroughCheck = False Then
                'バッチ実行
                Dim pingBat As Process

                ' The worker waits, with no timeout, for the batch file's console to close before
                ' the pause and the ping.
                pingBat = Process.Start(batReSetFilePath)
                pingBat.WaitForExit()
                Application.DoEvents()
                System.Threading.Thread.Sleep(3000)

                ' A successful ping ends the search with IpResetStatus True; a failed one moves on
                ' to the next batch file.
                blnPingChek = subPingCheck()
                If blnPingChek = True Then
                    IpResetStatus = True

                    Exit Sub
                End If
            Else
                blnIniIpTroughCheck = False
            End If
        Next
        ' Reached when no file restored the ping, including a folder with no batch files or with
        ' only the one matching myIPadd.
        IpResetStatus = False
    End Sub

    ''' <summary>
    ''' Shows the reset outcome. Success appends the batch list, which the callers cleared earlier;
    ''' failure clears the list and fills it again.
    ''' </summary>
    Private Sub bwIpResetting_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwIpResetting.RunWorkerCompleted

        If IpResetStatus = True Then

            lstIP.Items.Clear()
            Call subProcedure_IPListView()

            Dim diIO As New IO.DirectoryInfo(PathName)

            '----------------------------------------------------------
            Try
                For Each ccIO As IO.FileSystemInfo In diIO.GetFileSystemInfos("*.bat")
                    lstBatFile.Items.Add(ccIO.Name)
                Next
            Catch ex As Exception
            End Try

            Me.BackColor = Color.Navy
            lblMsg.Text = "正常にネットワーク通信が可能です。"
            lblMsg.ForeColor = Color.White

            lstBatFile.BackColor = Color.LightBlue

            lblKekkaMaru.ForeColor = Color.Lime

            lblAutoKekka.Text = "ネットワーク通信可能"
            lblAutoKekka.ForeColor = Color.Lime
            lblAutoKekka.BackColor = Color.Navy
            GroupBox1.BackColor = Color.Navy

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()

        Else
            Me.BackColor = Color.Maroon
            lblKekkaMaru.ForeColor = Color.Red

            lblAutoKekka.Text = "ネットワーク通信不可...."
            lblMsg.Text = "正常にIP設定が出来ませんでした。"
            lblMsg.ForeColor = Color.Red

            lstBatFile.BackColor = Color.LightPink

            lblAutoKekka.BackColor = Color.Maroon
            GroupBox1.BackColor = Color.Maroon

            lstBatFile.Items.Clear()

            Dim di As New IO.DirectoryInfo(PathName)

            '----------------------------------------------------------
            Try
                For Each ccNG As IO.FileSystemInfo In di.GetFileSystemInfos("*.bat")
                    lstBatFile.Items.Add(ccNG.Name)
                Next
            Catch ex As Exception
                ProgressBar1.Value = 100
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0

                pgsBarStatusCount = 0
                tmrPgsBar.Enabled = False
                tmrPgsBar.Stop()
            End Try

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Each tick shows the count and then adds 2, so the bar climbs 0, 2, …, 98 and the timer stops
    ''' itself on the 50th tick, when the count reaches 100. The time to fill depends on the
    ''' caller's interval: 50 ticks of 2000 ms is 100 seconds at startup, and 1000 ms gives 50
    ''' seconds for manual runs.
    ''' </summary>
    Private Sub tmrPgsBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPgsBar.Tick


        If pgsBarStatusCount < 100 Then
            ProgressBar1.Value = pgsBarStatusCount
            pgsBarStatusCount = pgsBarStatusCount + 2
        Else
            Exit Sub
        End If

        Console.WriteLine("プログレスバー進捗率：" & pgsBarStatusCount)

        If pgsBarStatusCount > 98 Then
            tmrPgsBar.Stop()
        Else

        End If

    End Sub

    ''' <summary>
    ''' Ping-only check used when auto reset is off.
    ''' </summary>
    Private Sub bwSubPingCheck_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSubPingCheck.DoWork

        blnPingCheck = subPingCheck()

    End Sub

    ''' <summary>
    ''' Shows the ping result, then appends the batch files to lstBatFile, which Form_Load emptied,
    ''' and warns when there are none.
    ''' </summary>
    Private Sub bwSubPingCheck_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSubPingCheck.RunWorkerCompleted

        If blnPingCheck Then
            Me.BackColor = Color.Navy
            lblKekkaMaru.ForeColor = Color.GreenYellow

            lblAutoKekka.Text = "ネットワーク通信可能"
            lblNowIP.ForeColor = Color.GreenYellow

            lblMsg.Text = "正常にネットワーク通信が可能です。"
            lblMsg.ForeColor = Color.White

            lblAutoKekka.BackColor = Color.Navy
            GroupBox1.BackColor = Color.Navy

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        Else
            Me.BackColor = Color.Maroon
            lblKekkaMaru.ForeColor = Color.Red

            lblAutoKekka.Text = "ネットワーク通信不可...."

            lblMsg.Text = "通信状態の確認が出来ませんでした。"
            lblMsg.ForeColor = Color.Red

            lstBatFile.BackColor = Color.LightPink

            lblAutoKekka.BackColor = Color.Maroon
            GroupBox1.BackColor = Color.Maroon

            ProgressBar1.Value = 100
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0

            pgsBarStatusCount = 0
            tmrPgsBar.Enabled = False
            tmrPgsBar.Stop()
        End If

        Dim dis As New IO.DirectoryInfo(PathName)
        Dim BatFileCounts As Integer = 0

        '----------------------------------------------------------
        Try
            For Each ccds As IO.FileSystemInfo In dis.GetFileSystemInfos("*.bat")
                lstBatFile.Items.Add(ccds.Name)
            Next
        Catch ex As Exception
        End Try
        BatFileCounts = lstBatFile.Items.Count

        If BatFileCounts = 0 Then
            MsgBox("自動IP設定用ファイルが作成されていません。" & vbCrLf & vbCrLf & "[設定]=>[自動IP設定用ファイル]=>[新規追加] より設定を行ってください。", Title:="Missing Setting File")
        Else

        End If
        '----------------------------------------------------------
    End Sub

    '文字列暗号化
    Private Function PwdEnc(ByVal Str As String) As String
        ' Turns text into three-digit character codes and cuts the digits into 9-digit blocks.
        ' Each block gets a leading 9 and has PwdEncNum subtracted, which leaves 10 digits. A tail
        ' of r digits gets a leading 9 and has 12…r subtracted. Example: "123" gives 049050051,
        ' and 9049050051 − 132342652 = 8916707399. "A" gives 065, and 9065 − 123 = 8942.
        Dim indexOffset As Integer

        Dim PwdStr As String = ""

        Dim ABC_Line_line(100) As String
        Dim Line9Plus(100) As String
        Dim indexDivide As Integer = 0
        Dim indexReMain As Integer = 0
        Dim ReMainChr9Plus As Integer = 0
        Const PwdEncNum As Integer = 132342652
        Dim DivideChr9Plus As String = Nothing
        Dim reMainStr9 As String = Nothing
        Dim ReturnPwdEncStr As String = Nothing
        Dim PwdEncstr2 As String = ""
        Dim cnt As Integer
        Dim intPort As Integer
        Dim intTmp As Integer

        'メッセージの文字列から1文字ずつ
        While Str.Length > 0
            PwdStr = PwdStr & Format(Asc(Str.Substring(0, 1)), "000")
            Str = Str.Substring(1)
        End While

        ' Here indexDivide holds the digit count and indexReMain the number of whole 9-digit
        ' blocks.
        indexDivide = PwdStr.Length

        indexReMain = indexDivide \ 9

        ReMainChr9Plus = indexDivide Mod 9

        Console.WriteLine("暗号化する文字が9で何回割れるか：" & indexReMain)
        Console.WriteLine("暗号化する文字を9で割った余り" & ReMainChr9Plus)

        indexOffset = 1
        For cnt = 1 To indexReMain
            ABC_Line_line(cnt) = Strings.Mid(PwdStr, indexOffset, 9)
            Line9Plus(cnt) = CStr(Double.Parse("9" & ABC_Line_line(cnt)) - PwdEncNum)
            indexOffset = indexOffset + 9
        Next

        cnt = 1

        intPort = 0
        ' reMainStr9 is the digits 1 to r in a row. For plain ASCII text each character adds three
        ' digits, so r is 0, 3 or 6; for r = 3 the string is 123.
        For intPort = 1 To ReMainChr9Plus
            intTmp = (intPort Mod 10).ToString
            reMainStr9 = reMainStr9 & intTmp
        Next

        ' When the digit count is a multiple of 9 there is no tail, and the result is the blocks
        ' alone.
        If ReMainChr9Plus = 0 Then
        Else
            ReturnPwdEncStr = (Double.Parse("9" & Strings.Mid(PwdStr, (indexReMain * 9) + 1, ReMainChr9Plus).ToString) - CDbl(reMainStr9)).ToString
        End If

        For cnt = 1 To indexReMain
            DivideChr9Plus = DivideChr9Plus & Line9Plus(cnt)
        Next

        PwdEncstr2 = DivideChr9Plus & ReturnPwdEncStr

        Return PwdEncstr2

    End Function

    ''' <summary>
    ''' Win32 profile-file functions bound to their ANSI (…A) entry points in kernel32; the form
    ''' reads and writes data.ini through them. For GetPrivateProfileString the caller passes a
    ''' preallocated String as the output buffer and its length as nSize.
    ''' </summary>
    Public Class IniFileHandler

        'Windows-APIのDeclareステートメント
        '文字列(String型)の場合
        Declare Ansi Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias _
                        "GetPrivateProfileStringA" (ByVal lpAppName As String, _
                            ByVal lpKeyName As String, _
                            ByVal lpDefault As String, _
                            ByVal lpReturnedString As String, _
                            ByVal nSize As Integer, _
                            ByVal lpFileName As String) As Integer
        '数値(Integer型)の場合
        Declare Ansi Function GetPrivateProfileInt Lib "KERNEL32.DLL" Alias _
                        "GetPrivateProfileIntA" (ByVal lpAppName As String, _
                        ByVal lpKeyName As String, _
                        ByVal nDefault As Integer, _
                        ByVal lpFileName As String) As Integer
        '文字列を書き込む場合
        Declare Ansi Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias _
                        "WritePrivateProfileStringA" (ByVal lpAppName As String, _
                        ByVal lpKeyName As String, _
                        ByVal lpString As String, _
                        ByVal lpFileName As String) As Integer
        '数値を書き込む場合
        Declare Ansi Function WritePrivateProfileInt Lib "KERNEL32.DLL" Alias _
                        "WritePrivateProfileIntA" (ByVal lpAppName As String, _
                        ByVal lpKeyName As String, _
                        ByVal lpInt As Integer, _
                        ByVal lpFileName As String) As Integer
    End Class
End Class
