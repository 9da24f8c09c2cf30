' Edits Windows batch files that switch a network adapter between DHCP and static addressing with
' netsh; every file sits in the folder of the running assembly. On load the combo box lists that
' folder's .bat files. Choosing one parses its lines back into the adapter, address, mask, gateway
' and DNS boxes, and the change button rewrites the chosen file from those boxes. Writer and
' parser share one line layout and Shift_JIS, so a change to the written text must be matched in
' the parser. The countComView flag carries state from the delete button into the selection
' handler, and closing refreshes Form1's batch list.
Imports System.IO.Directory
Imports System.IO
Imports System.Reflection
Imports System.Text

Public Class fmIPManagement
    ''' <summary>
    ''' Every listed, read, written and deleted batch file is this folder joined with a backslash
    ''' and the combo box item.
    ''' </summary>
    Public PathName As String = GetAppPath()
    Public Shared Function GetAppPath() As String
        Return System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    Private Sub btnChange_Click(sender As System.Object, e As System.EventArgs) Handles btnChange.Click
        Dim EditFileName As String
        ' With nothing selected, SelectedItem is Nothing and ToString throws, so the catch leaves
        ' without writing anything.
        Try
            EditFileName = PathName & "\" & cmbEditFileName.SelectedItem.ToString
        Catch ex As Exception
            Exit Sub
        End Try


        ' Only a file named exactly dhcp.bat gets the DHCP script, which uses just the adapter
        ' box; this branch sets no message in lblChangeMsg.
        If cmbEditFileName.SelectedItem.ToString = "dhcp.bat" Then

            'dhcp設定変更
            Try
                '書き込むファイルが既に存在している場合は、ファイルを上書きする
                Dim outsw As New System.IO.StreamWriter(EditFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
                '書き込み
                outsw.Write("@echo off" & outsw.NewLine)
                outsw.Write("color 1f" & outsw.NewLine)
                ' The loader reads the adapter name from between the first two double quotes of
                ' the line that holds アダプタ.
                outsw.Write("echo アダプタ " & Chr(34) & txtAdapter.Text & Chr(34) & outsw.NewLine)
                outsw.Write("arp -d" & outsw.NewLine)
                ' The uppercase DHCP in this echo line is what the loader matches,
                ' case-sensitively, to show DHCP mode; the netsh lines use lowercase dhcp.
                outsw.Write("echo IPアドレス DHCPで 設定中..." & outsw.NewLine)
                outsw.Write("netsh interface ip set address " & Chr(34) & txtAdapter.Text & Chr(34) & " dhcp" & outsw.NewLine)
                outsw.Write("echo DNSアドレス DHCPで 設定中..." & outsw.NewLine)
                outsw.Write("netsh interface ip set dns " & Chr(34) & txtAdapter.Text & Chr(34) & " dhcp" & outsw.NewLine)
                outsw.Write("color 0f" & outsw.NewLine)
                outsw.Write("exit" & outsw.NewLine)

                '閉じる
                outsw.Close()

            Catch ex As Exception
                MsgBox("書き込みを行うファイルが使用されている可能性があります。")
                Exit Sub
            End Try
        Else
            'ip自動選択用ファイル設定変更

            Try
                '書き込むファイルが既に存在している場合は、ファイルを上書きする
                Dim outsw As New System.IO.StreamWriter(EditFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
                '書き込み
                outsw.Write("@echo off" & outsw.NewLine)
                outsw.Write("color 1f" & outsw.NewLine)
                outsw.Write("echo アダプタ " & Chr(34) & txtAdapter.Text & Chr(34) & outsw.NewLine)
                outsw.Write("arp -d" & outsw.NewLine)
                outsw.Write("echo IPアドレス " & txtIPadd.Text & " 設定中..." & outsw.NewLine)
                ' The loader depends on the trailing metric 1: it takes the gateway up to the next
                ' space, and without a space after it, InStr returns 0, the length goes negative
                ' and Mid throws.
                outsw.Write("netsh interface ip set address " & Chr(34) & txtAdapter.Text & Chr(34) & " static " & txtIPadd.Text & " " & txtSbIP.Text & " " & txtDefGW.Text & " 1" & outsw.NewLine)
                ' The loader takes the primary DNS as the text between "static " and " primary".
                ' A blank DNS field writes no lines for it, as netsh rejects them without an address.
                If txtPDNS.Text <> "" Then
                    outsw.Write("echo DNSアドレス " & txtPDNS.Text & " 設定中..." & outsw.NewLine)
                    outsw.Write("netsh interface ip set dns " & Chr(34) & txtAdapter.Text & Chr(34) & " static " & txtPDNS.Text & " primary" & outsw.NewLine)
                End If
                If txtSDNS.Text <> "" Then
                    outsw.Write("echo DNSアドレス " & txtSDNS.Text & " 設定中..." & outsw.NewLine)
                    ' The loader takes the secondary DNS from two characters after the closing
                    ' quote to three before index, so the single spaces around the address must
                    ' stay.
                    outsw.Write("netsh interface ip add dns " & Chr(34) & txtAdapter.Text & Chr(34) & " " & txtSDNS.Text & " index=2" & outsw.NewLine)
                End If
                outsw.Write("color 0f" & outsw.NewLine)
                outsw.Write("exit" & outsw.NewLine)
                '閉じる
                outsw.Close()

            Catch ex As Exception
                MsgBox("書き込みを行うファイルが使用されている可能性があります。")
                Exit Sub
            End Try
            lblChangeMsg.Text = "設定変更が完了しました。"
            lblChangeMsg.ForeColor = Color.DarkGreen
        End If
    End Sub



    ''' <summary>
    ''' Set to 1 by the delete button so that the selection change it causes keeps the delete
    ''' message; the selection handler puts it back to 0.
    ''' </summary>
    Dim countComView As Integer
    Private Sub fmIPManagement_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        countComView = 0
        Dim di As New System.IO.DirectoryInfo(PathName)
        Dim fs As IO.FileSystemInfo
        'フォルダにあるbatファイルの一覧を作成
        For Each fs In di.GetFileSystemInfos("*.bat")
            cmbEditFileName.Items.Add(fs.Name)
        Next fs

    End Sub

    Private Sub cmbEditFileName_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbEditFileName.SelectedIndexChanged

        ' When the change comes from a delete, the flag is consumed and the delete message kept;
        ' any other selection clears the label. If no .bat file remains after a delete, nothing is
        ' selected and the flag stays 1 until the next selection.
        If countComView = 1 Then
            countComView = 0
        Else
            lblChangeMsg.Text = ""
        End If


        ' Cleared first, so a field whose line is missing from the file stays blank instead of
        ' showing the previous file's value.
        txtAdapter.Text = ""
        txtIPadd.Text = ""
        txtSbIP.Text = ""
        txtDefGW.Text = ""
        txtPDNS.Text = ""
        txtSDNS.Text = ""

        Dim cmb As ComboBox = DirectCast(sender, ComboBox)

        Dim File As String
        '選択されたバッチファイルからデータ抽出
        File = PathName & "\" & cmb.SelectedItem.ToString
        ' Shift_JIS matches the writer, so the katakana keyword アダプタ decodes and can be found.
        Dim sr As New StreamReader(File, System.Text.Encoding.GetEncoding("shift_jis"))
        Do While sr.Peek() > -1
            Dim strLine As String = sr.ReadLine()

            '■ adapter、ipアドレス、サブネットマスク、デフォルトゲートウェイ、プライマリDNS、セカンダリDNS
            '引数 String 検索元の文字列。
            '引数 SubString 検索する文字列。
            '引数 Start 検索する開始位置。遅い位置から検索する場合に指定します。
            '戻り値 String 文字を検索できた場合、先頭からの位置をLong型の整数値で返します。文字を検索できなかった場合、Integerの0を返します。

            Dim CorrectChar As String = Nothing
            Dim adapter As Integer
            Dim dhcpMode, modeChk, ipadd, sbIP, defGW, PDNS, SDNS As String
            Dim Endpoint1, Endpoint2, StRecord As Integer
            Dim Endpoint1DNS, Endpoint2DNS, StRecordDNS As Integer
            Dim Endpoint1AddDNS, Endpoint2AddDNS, EndRecordAddDNS As Integer
            ' Each line is tested against every keyword on its own; a zero from InStrRev means the
            ' keyword is absent and that block is skipped.
            adapter = InStrRev(strLine, "アダプタ")
            If adapter = 0 Then
            Else
                Endpoint1 = InStr(strLine, Chr(34))
                Endpoint2 = InStr(Endpoint1 + 1, strLine, Chr(34))

                ' A line with fewer than two quotes makes the length negative; Mid then throws and
                ' reading stops, leaving the later fields blank.
                Try
                    CorrectChar = Mid(strLine, Endpoint1 + 1, Endpoint2 - Endpoint1 - 1)
                Catch ex As Exception
                    Exit Do
                End Try
                txtAdapter.Text = CorrectChar
                Endpoint1 = 0
                Endpoint2 = 0
            End If

            ' Reading stops at the DHCP echo line, and all five fields are shown in gray.
            dhcpMode = InStrRev(strLine, "DHCP")
            If dhcpMode = 0 Then
            Else
                txtIPadd.Text = "DHCP"
                txtIPadd.ForeColor = Color.Gray
                txtSbIP.Text = "DHCP"
                txtSbIP.ForeColor = Color.Gray
                txtDefGW.Text = "DHCP"
                txtDefGW.ForeColor = Color.Gray
                txtPDNS.Text = "DHCP"
                txtPDNS.ForeColor = Color.Gray
                txtSDNS.Text = "DHCP"
                txtSDNS.ForeColor = Color.Gray
                Exit Do
            End If

            modeChk = InStrRev(strLine, "address")
            If modeChk = 0 Then
            Else
                StRecord = InStr(strLine, "static")
                Endpoint1 = InStr(StRecord + 8, strLine, " ")
                ipadd = Mid(strLine, StRecord + 7, Endpoint1 - StRecord - 7)
                txtIPadd.Text = ipadd
                txtIPadd.ForeColor = Color.Black
                Endpoint2 = InStr(Endpoint1 + 1, strLine, " ")
                sbIP = Mid(strLine, Endpoint1 + 1, Endpoint2 - Endpoint1 - 1)
                txtSbIP.Text = sbIP
                txtSbIP.ForeColor = Color.Black
                Endpoint1 = InStr(Endpoint2 + 1, strLine, " ")
                defGW = Mid(strLine, Endpoint2 + 1, Endpoint1 - Endpoint2 - 1)
                txtDefGW.Text = defGW
                txtDefGW.ForeColor = Color.Black
            End If

            PDNS = InStrRev(strLine, "set dns")
            If PDNS = 0 Then
            Else
                StRecordDNS = InStr(strLine, "static")
                Endpoint1DNS = InStr(strLine, "primary")
                PDNS = Mid(strLine, StRecordDNS + 7, Endpoint1DNS - StRecordDNS - 8)
                txtPDNS.Text = PDNS
                txtPDNS.ForeColor = Color.Black
            End If

            SDNS = InStrRev(strLine, "add dns")
            If SDNS = 0 Then
            Else
                Endpoint1AddDNS = InStr(strLine, Chr(34))
                Endpoint2AddDNS = InStr(Endpoint1AddDNS + 1, strLine, Chr(34))
                EndRecordAddDNS = InStr(strLine, "index")
                SDNS = Mid(strLine, Endpoint2AddDNS + 2, EndRecordAddDNS - Endpoint2AddDNS - 3)
                txtSDNS.Text = SDNS
                txtSDNS.ForeColor = Color.Black
            End If
        Loop
        ' Exit Do, from the DHCP match or a failed adapter parse, lands here, so the reader is
        ' still closed.
        sr.Close()

    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        lblChangeMsg.Text = ""
        cmbEditFileName.Items.Clear()

        ' Refreshes the batch list on the default Form1 instance so files changed or deleted here
        ' show there; a listing error is swallowed and leaves that list empty.
        Form1.lstBatFile.Items.Clear()
        Dim di2 As New System.IO.DirectoryInfo(PathName)
        Dim fs2 As IO.FileSystemInfo

        Try
            For Each fs2 In di2.GetFileSystemInfos("*.bat")
                Form1.lstBatFile.Items.Add(fs2.Name)
            Next fs2
        Catch ex As Exception
        End Try

        cmbEditFileName.Items.Clear()
        txtAdapter.Text = ""
        txtIPadd.Text = ""
        txtSbIP.Text = ""
        txtDefGW.Text = ""
        txtPDNS.Text = ""
        txtSDNS.Text = ""
        Me.Close()

    End Sub

    Private Sub btnBatDel_Click(sender As System.Object, e As System.EventArgs) Handles btnBatDel.Click
        If cmbEditFileName.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' Raised before the delete so the SelectedIndex assignment below does not clear the delete
        ' message; the failure path resets it because no selection change follows.
        countComView = 1
        Console.WriteLine("delBTN" & countComView)
        Dim reg As String = cmbEditFileName.SelectedItem.ToString
        Dim strTarget As String
        Try

            strTarget = PathName & "\" & reg
            System.IO.File.Delete(strTarget)
        Catch ex As Exception
            MsgBox("ファイルが見つからないか、他のプログラムで使用中です。")
            countComView = 0
            Exit Sub
        End Try

        ' Listing the folder again, rather than removing one item, keeps the combo box in step
        ' with what is on disk.
        cmbEditFileName.Items.Clear()

        Dim di As New System.IO.DirectoryInfo(PathName)
        Dim fs As IO.FileSystemInfo
        For Each fs In di.GetFileSystemInfos("*.bat")
            cmbEditFileName.Items.Add(fs.Name)
        Next fs



        txtAdapter.Text = ""
        txtIPadd.Text = ""
        txtSbIP.Text = ""
        txtDefGW.Text = ""
        txtPDNS.Text = ""
        txtSDNS.Text = ""
        lblChangeMsg.Text = "削除完了しました。"
        lblChangeMsg.ForeColor = Color.Red

        If cmbEditFileName.Items.Count > 0 Then
            ' Selecting the first remaining file loads it through the selection handler, which
            ' then finds countComView at 1.
            cmbEditFileName.SelectedIndex = 0
        End If

    End Sub
End Class
