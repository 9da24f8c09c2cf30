' Builds Windows batch files that switch a chosen network adapter to a static IPv4 address through
' netsh. On load the form fills the adapter combo with interfaces that are up and are not loopback
' or tunnel. btnCreateFile_Click then checks each address field with IP_InsertCheck, requires an
' adapter, mask and gateway, picks the file name, and writes the .bat into PathName. The close
' button reloads Form1's file list from that same folder, so files made here appear there. The
' TextChanged and CheckedChanged handlers only turn on the create button and manage the file name
' box's gray placeholder.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Net
Imports System.Net.NetworkInformation

Public Class fmIPCreate

    '___________________________ グローバル変数 ____________________________
    ''' <summary>
    ''' Batch files are written to this folder, and the close handler lists *.bat from the same
    ''' folder, so both must keep using PathName.
    ''' </summary>
    Public PathName As String = GetAppPath()        ' バッチファイルを作成するパス

    ' 本プログラム実行パスを取得
    Public Shared Function GetAppPath() As String

        ' Location is the full path of the loaded assembly file, and GetDirectoryName drops the
        ' file name from it, so PathName is the program's own folder; btnCreateFile_Click adds the
        ' backslash before each file name itself.
        Return Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly().Location)

    End Function
    ' ______________________________________________________________
    ' フォームのロード
    ' ______________________________________________________________
    Private Sub fmIPCreate_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

        txtNewIPadd.Select()                        ' 最初にフォーカスを合わせる
        chkFileName.Checked = False                 ' チェックはしない 
        btnCreateFile.Enabled = False               ' 登録ボタンは無効

        Dim intNic As NetworkInterface
        ' Only adapters that are up and are neither loopback nor tunnel reach the combo, so a
        ' disconnected adapter is not offered in the list.
        Dim arrayNic As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

        ' NameChk records whether an adapter named exactly "ローカル エリア接続" was found, and only then
        ' is that name pre-filled. SelectedText writes into the combo's edit area rather than
        ' choosing a list index, and btnCreateFile_Click reads cboAdpName.Text, so the pre-filled
        ' name is what goes into the batch unless the user changes it.
        Dim NameChk As Boolean = False

        ' ローカルエリア接続が存在するか確認する。
        For Each intNic In arrayNic
            If intNic.OperationalStatus = OperationalStatus.Up _
                AndAlso intNic.NetworkInterfaceType <> NetworkInterfaceType.Loopback _
                AndAlso intNic.NetworkInterfaceType <> NetworkInterfaceType.Tunnel Then
                ' Debug output only; it has no effect on the list.
                Console.WriteLine("接続名:{0}", intNic.Name)        ' 名前を表示　（デバッグ用）

                ' ローカルエリア接続がある場合
                If intNic.Name = "ローカル エリア接続" Then
                    ' コンボボックスの初期値を指定
                    NameChk = True

                Else
                    ' ローカルエリア接続がない場合
                End If

                ' コンボボックスに名前を挿入
                cboAdpName.Items.Add(intNic.Name)

            End If
        Next

        ' ローカルエリア接続がある場合
        If NameChk = True Then
            ' コンボボックスの初期値を指定
            cboAdpName.SelectedText = "ローカル エリア接続"

        Else
            ' ローカルエリア接続がない場合
            cboAdpName.SelectedText = ""
        End If


        ' While chkFileName is unchecked, the box only shows this gray placeholder, and
        ' btnCreateFile_Click ignores its text and names the file after the IP address instead.
        txtFileName.Text = "自動設定"
        txtFileName.ForeColor = Color.Gray
        txtFileName.Enabled = False

    End Sub

    ''' <summary>
    ''' Before closing, Form1's batch list is rebuilt from PathName, so files created in this
    ''' session show up there.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Form1の一覧を一旦クリア
        Form1.lstBatFile.Items.Clear()

        ' 指定したディレクトリのファイル一覧を取得します
        Dim di As New DirectoryInfo(PathName)
        ' Any error while listing the folder is swallowed, which leaves Form1's list empty or
        ' partly filled instead of stopping the close.
        Try
            ' Only bare names are added, with no folder.
            For Each item As FileSystemInfo In di.GetFileSystemInfos("*.bat")

                ' リストに追加します
                Form1.lstBatFile.Items.Add(item.Name)
            Next

        Catch ex As Exception
        End Try

        ' Clearing the combo keeps a later Load from adding the adapter names a second time if
        ' this instance is shown again.
        cboAdpName.Items.Clear()
        txtNewIPadd.Text = "" 'IPアドレス
        txtNewSubIP.Text = "" 'サブネットマスク
        txtNewDefGW.Text = "" 'デフォルトゲートウェイ
        txtNewPDNS.Text = "" 'プライマリDNS
        txtNewSDNS.Text = "" 'セカンダリDNS

        '閉じるボタンを押した時にフォームを閉じる
        Me.Close()

    End Sub

    ' ______________________________________________________________
    ' バッチファイル作成処理
    ' ______________________________________________________________
    Private Sub btnCreateFile_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnCreateFile.Click

        Dim NewIPAdd As String = txtNewIPadd.Text       ' IP Address
        Dim NewSubnetMaskt As String = txtNewSubIP.Text ' Subnet Mask
        Dim NewDefGW As String = txtNewDefGW.Text       ' Default GateWay
        Dim NewPDNS As String = txtNewPDNS.Text         ' Primaly DNS Server
        Dim NewSDNS As String = txtNewSDNS.Text         ' Secondary DNS Server
        Dim newFileName As String                       ' 新規作成ファイル名
        Dim PathFile As String                          ' 新規作成ファイル名含む、フルパス
        Dim NewAddapterName As String                   ' コンボボックスの値を一旦取得

        Dim chkResult As Boolean = False  ' IPアドレス入力チェック結果返し、初期値NG
        Dim chkResultS As Boolean = False  ' サブネット入力チェック結果返し、初期値NG
        Dim chkResultG As Boolean = False  ' デフォルトゲートウェイ入力チェック結果返し、初期値NG
        Dim chkResultP As Boolean = False  ' プライマリDNS入力チェック結果返し、初期値NG
        Dim chkResultS2 As Boolean = False  ' セカンダリDNS入力チェック結果返し、初期値NG

        ' Trace only; the same check runs again on the next line, and that result is the one used.
        Console.WriteLine("戻り値=" + IP_InsertCheck(NewIPAdd).ToString())
        ' IP_InsertCheck returns True for an empty string, so each check below passes blank
        ' fields; blank address, mask and gateway are rejected further down, and a blank DNS field
        ' writes no DNS lines.
        chkResult = IP_InsertCheck(NewIPAdd)    ' IPアドレス未入力チェック関数へ
        ' The fields are checked in a fixed order, and the first failure shows its own message and
        ' returns, so no file is written.
        If chkResult = True Then
            ' IPアドレスOK
        Else
            ' IPアドレスNG
            MsgBox("正確に「IPアドレス」を入力して下さい。")
            Exit Sub
        End If

        chkResultS = IP_InsertCheck(NewSubnetMaskt)    ' サブネットマスクのチェック
        If chkResultS = True Then
            ' サブネットマスクはOK
        Else
            ' サブネットマスクはNG
            MsgBox("正確な「サブネットマスクアドレス」を入力して下さい。")
            Exit Sub
        End If

        chkResultG = IP_InsertCheck(NewDefGW)    ' デフォルトゲートウェイのチェック
        If chkResultG = True Then
            ' デフォルトゲートウェイはOK
        Else
            ' デフォルトゲートウェイはNG
            MsgBox("正確な「デフォルトゲートウェイ IPアドレス」を入力して下さい。")
            Exit Sub
        End If

        chkResultP = IP_InsertCheck(NewPDNS)    ' プライマリDNSのチェック
        If chkResultP = True Then
            ' プライマリDNSはOK
        Else
            ' プライマリDNSはNG
            MsgBox("正確に「プライマリDNS IPアドレス」を入力して下さい。")
            Exit Sub
        End If

        chkResultS2 = IP_InsertCheck(NewSDNS)    ' セカンダリDNSのチェック
        If chkResultS2 = True Then
            ' セカンダリDNSはOK
        Else
            ' セカンダリDNSはNG
            MsgBox("正確に「セカンダリDNS IPアドレス」を入力して下さい。")
            Exit Sub
        End If

        ' ファイル名は指定しない場合は、チェックなし
        If chkFileName.Checked = True Then   ' 指定する場合
            ' ファイル名の入力チェック
            If txtFileName.Text = "" Then
                MsgBox("新規ファイル名を記入して下さい。", , "File Name Error")
                Exit Sub
            ElseIf txtNewIPadd.Text = "" Then
                MsgBox("IPアドレスを入力してください。", , "IP add Error")
                Exit Sub
            Else
                ' ファイル名を定義
                newFileName = txtFileName.Text

            End If

        Else
            ' ファイル名を空欄のままにした場合、 IPアドレスをファイル名にする
            If txtNewIPadd.Text = "" Then
                MsgBox("IPアドレスを入力してください。", , "IP add Error")
                Exit Sub
            Else
                newFileName = txtNewIPadd.Text
            End If
        End If

        ' コンボボックスからアダプタ名を取得
        NewAddapterName = ""

        Try
            ' Text is read rather than SelectedItem, so whatever stands in the edit area counts,
            ' whether it was picked from the list or typed.
            NewAddapterName = cboAdpName.Text
            Console.WriteLine(NewAddapterName)

            ' Adapter名の入力漏れチェック
            If NewAddapterName = "" Then
                MsgBox("アダプタ名を選択してください。", , "Addapter Name Error")
                Exit Sub
            End If

            ' バッチファイルを壊す文字のチェック
            If NewAddapterName.IndexOfAny(New Char() {""""c, "%"c}) >= 0 Then
                MsgBox("アダプタ名に使用できない文字が含まれています。", , "Addapter Name Error")
                Exit Sub
            End If

        Catch eee As Exception
            ' Any exception raised while reading or checking the adapter name ends with this
            ' message, and no file is written.
            MsgBox("アダプタ名を正確に入力するか、もしくは" &
                 vbCrLf & "アダプタ名を選択後、更新を行って下さい。", , "Addapter Name Error")
            Exit Sub
        End Try

        ' サブネットマスク欄の入力漏れチェック
        If txtNewSubIP.Text = "" Then
            MsgBox("サブネットマスク欄に値を入力して下さい。", , "Subnet Mask Error")
            Exit Sub
        End If

        ' デフォルトゲートウェイ欄の入力漏れチェック
        If txtNewDefGW.Text = "" Then
            MsgBox("デフォルトゲートウェイ欄に値を入力して下さい。", , "Default Gateway Error")
            Exit Sub
        End If

        ' Batファイルを新規作成するときの名前を定義
        Try
            PathFile = PathName + "\" + newFileName + ".bat"

        Catch ee As Exception
        End Try

        ' ファイルを新規作成
        Try
            ' The Japanese echo text is stored as Shift_JIS bytes. The False argument means an
            ' existing file with the same name is overwritten without a prompt.
            Dim sw As StreamWriter = New StreamWriter(PathFile, False, System.Text.Encoding.GetEncoding("shift_jis"))
            ' 以下、新規ファイルの中に入れる内容
            sw.Write("@echo off" & sw.NewLine)
            ' Sets the console to bright white text on a blue background while the batch runs.
            sw.Write("color 1f" & sw.NewLine)
            sw.Write("echo アダプタ """ & NewAddapterName & """" & sw.NewLine)
            sw.Write("arp -d" & sw.NewLine)
            sw.Write("echo IPアドレス " + txtNewIPadd.Text + " 設定中..." & sw.NewLine)
            sw.Write("netsh interface ip set address """ + NewAddapterName + """ static " + txtNewIPadd.Text + " " + txtNewSubIP.Text + " " + txtNewDefGW.Text + " 1" & sw.NewLine)
            ' set dns replaces the whole DNS list with the primary, so it must run before add dns
            ' appends the secondary at index 2. netsh rejects either without an address.
            If txtNewPDNS.Text <> "" Then
                sw.Write("echo DNSアドレス " + txtNewPDNS.Text + " 設定中..." & sw.NewLine)
                sw.Write("netsh interface ip set dns """ + NewAddapterName + """ static " + txtNewPDNS.Text + " primary" & sw.NewLine)
            End If
            If txtNewSDNS.Text <> "" Then
                sw.Write("echo DNSアドレス " + txtNewSDNS.Text + " 設定中..." & sw.NewLine)
                sw.Write("netsh interface ip add dns """ + NewAddapterName + """ " + txtNewSDNS.Text + " index=2" & sw.NewLine)
            End If
            ' The exit ends cmd, so the console window closes once the commands finish.
            sw.Write("exit" & sw.NewLine)

            ' ファイルを閉じる
            sw.Close()

        Catch eee As Exception
            ' Any failure while creating or writing the file, not only bad characters, ends here
            ' with this message, followed by the error itself.
            MsgBox("ファイル名に、「/」・「\」などの記号はご使用できません。 " _
                   & vbCrLf & eee.Message, 0, "File Name Error")
            Exit Sub

        End Try

        ' 登録完了メッセージ表示
        lblCreateMsg.Text = "新規ファイル作成が完了しました。"
        ' The blue label is the only sign of success; the form stays open so more files can be
        ' made.
        lblCreateMsg.ForeColor = Color.Blue

    End Sub

    ' _______________________________________________
    ' 入力IPアドレスパラメーターのチェック
    ' _______________________________________________
    Public Function IP_InsertCheck(ans As String) As Boolean

        ' loc starts at 0, so the first IndexOf searches from the start of the string.
        Dim i As Integer = 0        ' カウンター
        Const mes As String = "."   ' 検索する文字
        Dim loc As Integer
        Dim loc0 = 0
        Dim loc1 = 0
        Dim loc2 = 0
        Dim octet1 As String = Nothing
        Dim octet2 As String = Nothing
        Dim octet3 As String = Nothing
        Dim octet4 As String = Nothing

        ' アドレスの全文字数を取得
        Dim addLength As Integer = ans.Length()
        '_______________________________________
        ' IPアドレスが空白でないかチェック
        '_______________________________________
        If ans = "" Then
            Return True

        Else
            ' 空白でない場合

        End If
        '_______________________________________
        ' IPアドレスの文字数 7～15であることのチェック
        '_______________________________________
        If addLength > 6 Then
            ' IPアドレスは7文字以上
            If addLength < 16 Then
                ' IPアドレスは15文字以下
                '_______________________________________
                ' IPアドレスに「.」が３つであることのチェック
                '_______________________________________
                Do
                    loc = ans.IndexOf(mes, loc) ' 最初に見つかう位置
                    ' i = 0 の時、１つ目の「.」の位置
                    ' i = 1 の時、２つ目の「.」の位置
                    ' i = 2 の時、３つ目の「.」の位置
                    Select Case i
                        Case 0
                            loc0 = loc
                        Case 1
                            loc1 = loc
                        Case 2
                            loc2 = loc
                    End Select

                    ' Only a position above 0 counts. -1 (no more dots) ends the loop, and so does
                    ' a dot at index 0, so ".1.2.3" stops with i=0 and fails the count below.
                    If loc > 0 Then
                        loc += 1 ' 次の検索位置へ進める
                        i += 1
                    End If
                    ' ループ継続（見つかれば継続）
                Loop While loc >= 1

                ' Exactly three dots are required; a fourth dot pushes i to 4, and the address is
                ' rejected.
                If i = 3 Then
                    ' 「.」が３つあることが確認できた場合

                    '_______________________________________
                    ' ４つのIP数字が、規定された数字であることのチェック
                    '_______________________________________
                    octet1 = ans.Substring(0, loc0)
                    Console.WriteLine("FirstIP:" & octet1)

                    octet2 = ans.Substring(loc0 + 1, loc1 - loc0 - 1)
                    Console.WriteLine("SecondIP:" & octet2)

                    octet3 = ans.Substring(loc1 + 1, loc2 - loc1 - 1)
                    Console.WriteLine("ThirdIP:" & octet3)

                    octet4 = ans.Substring(loc2 + 1, addLength - loc2 - 1)
                    Console.WriteLine("FourthIP:" & octet4)

                    ' 最後のテスト（４つのパラメーターが数字かどうか、規定された数値の中に収まっているか）
                    Try
                        ' The bounds -1 and 256 are exclusive, so 0 to 255 pass. CDbl throws on
                        ' text it cannot convert, including the empty octet that adjacent dots
                        ' give, as in "1..2.3", and the Catch turns that into False. Text that
                        ' CDbl does convert is judged only by its value.
                        If CDbl(octet1) > -1 AndAlso CDbl(octet1) < 256 Then

                            If CDbl(octet2) > -1 AndAlso CDbl(octet2) < 256 Then

                                If CDbl(octet3) > -1 AndAlso CDbl(octet3) < 256 Then

                                    If CDbl(octet4) > -1 AndAlso CDbl(octet4) < 256 Then
                                        Return True

                                    Else
                                        Return False
                                    End If

                                Else
                                    Return False

                                End If

                            Else
                                Return False

                            End If

                        Else
                            Return False
                        End If

                    Catch eErr As Exception
                        Return False

                    End Try

                Else
                    Return False

                End If

            Else
                Return False

            End If

        Else
            ' Fewer than 7 characters, as in "1.2.3", cannot hold four octets and three dots.
            Return False

        End If

    End Function

    ' _________________________________________________________________________________________________
    ' ファイル名を指定しない時は、チェックなし
    ' ファイル名を指定する場合には、チェックを入れ、任意のファイル名を入力する
    ' ファイル名を自動生成にする場合は、チェックを外す
    ' テキストボックスに初期値を、文字を灰色にさせ、入力時は黒にする
    ' _________________________________________________________________________________________________
    Private Sub chkFileName_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFileName.CheckedChanged

        ' 登録ボタンを有効にする
        btnCreateFile.Enabled = True

        ' 「ファイル名を指定して保存する」にチェックしたかどうか
        If chkFileName.Checked = True Then
            ' チェック有り、指定する場合
            txtFileName.Enabled = True
            ' The emptied box makes btnCreateFile_Click reject the request until a name is typed.
            txtFileName.Text = ""                   ' 入力欄の空白
            txtFileName.ForeColor = Color.Black     ' 文字色を黒にする
        Else
            ' チェックしない場合
            txtFileName.Text = "自動設定"
            txtFileName.ForeColor = Color.Gray
            ' Unchecking brings back the placeholder and discards any typed name, so the file is
            ' named after the IP address again.
            txtFileName.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Every edit to an input box turns the create button on. Nothing in this form turns it off
    ''' again after loading, so the input is checked only when the button is clicked.
    ''' </summary>
    Private Sub txtNewIPadd_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNewIPadd.TextChanged
        btnCreateFile.Enabled = True
    End Sub

    Private Sub txtNewSubIP_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNewSubIP.TextChanged
        btnCreateFile.Enabled = True
    End Sub

    Private Sub txtNewDefGW_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNewDefGW.TextChanged
        btnCreateFile.Enabled = True
    End Sub

    Private Sub txtNewPDNS_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNewPDNS.TextChanged
        btnCreateFile.Enabled = True
    End Sub

    Private Sub txtNewSDNS_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNewSDNS.TextChanged
        btnCreateFile.Enabled = True
    End Sub

    Private Sub txtFileName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFileName.TextChanged
        btnCreateFile.Enabled = True
    End Sub

End Class
