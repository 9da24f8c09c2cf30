<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnManualAutoIPSetting = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblAutoKekka = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.自動再設定AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.自動IP設定用ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.新規追加NToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集削除EToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.オプションOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.シリアル登録SNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblNowIP = New System.Windows.Forms.Label()
        Me.lstIP = New System.Windows.Forms.ListBox()
        Me.lblKekkaMaru = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDL = New System.Windows.Forms.Button()
        Me.btnSelectChange = New System.Windows.Forms.Button()
        Me.lstBatFile = New System.Windows.Forms.ListBox()
        Me.cmbAutoCheck = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bwManualIPSet = New System.ComponentModel.BackgroundWorker()
        Me.bwStatus = New System.ComponentModel.BackgroundWorker()
        Me.tmrIPAutoSet = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_listIPView = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.tmrPgsBar = New System.Windows.Forms.Timer(Me.components)
        Me.btnStatus = New System.Windows.Forms.Button()
        Me.tmrPingCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoIPListView = New System.Windows.Forms.Timer(Me.components)
        Me.NowStatusBatDo_BW = New System.ComponentModel.BackgroundWorker()
        Me.bwPingCheck = New System.ComponentModel.BackgroundWorker()
        Me.bwIPAutoSetStart = New System.ComponentModel.BackgroundWorker()
        Me.bwIpResetting = New System.ComponentModel.BackgroundWorker()
        Me.bwPgsBar = New System.ComponentModel.BackgroundWorker()
        Me.bwSubPingCheck = New System.ComponentModel.BackgroundWorker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNokoriKaisuu = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnManualAutoIPSetting
        '
        Me.btnManualAutoIPSetting.BackColor = System.Drawing.Color.Coral
        Me.btnManualAutoIPSetting.ForeColor = System.Drawing.Color.DarkRed
        Me.btnManualAutoIPSetting.Location = New System.Drawing.Point(184, 86)
        Me.btnManualAutoIPSetting.Name = "btnManualAutoIPSetting"
        Me.btnManualAutoIPSetting.Size = New System.Drawing.Size(73, 27)
        Me.btnManualAutoIPSetting.TabIndex = 0
        Me.btnManualAutoIPSetting.Text = "実行(&A)"
        Me.btnManualAutoIPSetting.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(194, 267)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(68, 28)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "終了(&X)"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblAutoKekka
        '
        Me.lblAutoKekka.AutoSize = True
        Me.lblAutoKekka.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAutoKekka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAutoKekka.Location = New System.Drawing.Point(42, 36)
        Me.lblAutoKekka.Name = "lblAutoKekka"
        Me.lblAutoKekka.Size = New System.Drawing.Size(117, 13)
        Me.lblAutoKekka.TabIndex = 2
        Me.lblAutoKekka.Text = "ネットワーク通信状態"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.設定SToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(277, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自動再設定AToolStripMenuItem, Me.終了XToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '自動再設定AToolStripMenuItem
        '
        Me.自動再設定AToolStripMenuItem.Name = "自動再設定AToolStripMenuItem"
        Me.自動再設定AToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.自動再設定AToolStripMenuItem.Text = "自動再設定(&A)"
        '
        '終了XToolStripMenuItem
        '
        Me.終了XToolStripMenuItem.Name = "終了XToolStripMenuItem"
        Me.終了XToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.終了XToolStripMenuItem.Text = "終了(&X)"
        '
        '設定SToolStripMenuItem
        '
        Me.設定SToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自動IP設定用ファイルFToolStripMenuItem, Me.オプションOToolStripMenuItem})
        Me.設定SToolStripMenuItem.Name = "設定SToolStripMenuItem"
        Me.設定SToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.設定SToolStripMenuItem.Text = "設定(&S)"
        '
        '自動IP設定用ファイルFToolStripMenuItem
        '
        Me.自動IP設定用ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新規追加NToolStripMenuItem, Me.編集削除EToolStripMenuItem1})
        Me.自動IP設定用ファイルFToolStripMenuItem.Name = "自動IP設定用ファイルFToolStripMenuItem"
        Me.自動IP設定用ファイルFToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.自動IP設定用ファイルFToolStripMenuItem.Text = "自動IP設定用ファイル(&F)"
        '
        '新規追加NToolStripMenuItem
        '
        Me.新規追加NToolStripMenuItem.Name = "新規追加NToolStripMenuItem"
        Me.新規追加NToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.新規追加NToolStripMenuItem.Text = "新規追加(&N)"
        '
        '編集削除EToolStripMenuItem1
        '
        Me.編集削除EToolStripMenuItem1.Name = "編集削除EToolStripMenuItem1"
        Me.編集削除EToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.編集削除EToolStripMenuItem1.Text = "編集・削除(&E)"
        '
        'オプションOToolStripMenuItem
        '
        Me.オプションOToolStripMenuItem.Name = "オプションOToolStripMenuItem"
        Me.オプションOToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.オプションOToolStripMenuItem.Text = "オプション(&O)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.バージョン情報VToolStripMenuItem, Me.シリアル登録SNToolStripMenuItem})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'バージョン情報VToolStripMenuItem
        '
        Me.バージョン情報VToolStripMenuItem.Name = "バージョン情報VToolStripMenuItem"
        Me.バージョン情報VToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.バージョン情報VToolStripMenuItem.Text = "バージョン情報(&V)"
        '
        'シリアル登録SNToolStripMenuItem
        '
        Me.シリアル登録SNToolStripMenuItem.Name = "シリアル登録SNToolStripMenuItem"
        Me.シリアル登録SNToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.シリアル登録SNToolStripMenuItem.Text = "シリアル登録(&S)"
        '
        'lblNowIP
        '
        Me.lblNowIP.AutoSize = True
        Me.lblNowIP.ForeColor = System.Drawing.Color.Yellow
        Me.lblNowIP.Location = New System.Drawing.Point(12, 123)
        Me.lblNowIP.Name = "lblNowIP"
        Me.lblNowIP.Size = New System.Drawing.Size(81, 12)
        Me.lblNowIP.TabIndex = 6
        Me.lblNowIP.Text = "現状IPアドレス："
        '
        'lstIP
        '
        Me.lstIP.BackColor = System.Drawing.Color.Black
        Me.lstIP.ForeColor = System.Drawing.Color.Yellow
        Me.lstIP.FormattingEnabled = True
        Me.lstIP.ItemHeight = 12
        Me.lstIP.Location = New System.Drawing.Point(12, 139)
        Me.lstIP.Name = "lstIP"
        Me.lstIP.Size = New System.Drawing.Size(90, 64)
        Me.lstIP.TabIndex = 7
        '
        'lblKekkaMaru
        '
        Me.lblKekkaMaru.AutoSize = True
        Me.lblKekkaMaru.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaMaru.ForeColor = System.Drawing.Color.White
        Me.lblKekkaMaru.Location = New System.Drawing.Point(18, 34)
        Me.lblKekkaMaru.Name = "lblKekkaMaru"
        Me.lblKekkaMaru.Size = New System.Drawing.Size(24, 16)
        Me.lblKekkaMaru.TabIndex = 9
        Me.lblKekkaMaru.Text = "●"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(15, 249)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(221, 12)
        Me.lblMsg.TabIndex = 10
        Me.lblMsg.Text = "                                                      "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDL)
        Me.GroupBox1.Controls.Add(Me.btnSelectChange)
        Me.GroupBox1.Controls.Add(Me.lstBatFile)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(108, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(155, 116)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "指定IP設定用ファイル一覧"
        '
        'btnDL
        '
        Me.btnDL.BackColor = System.Drawing.Color.Red
        Me.btnDL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDL.ForeColor = System.Drawing.Color.MistyRose
        Me.btnDL.Location = New System.Drawing.Point(110, 84)
        Me.btnDL.Name = "btnDL"
        Me.btnDL.Size = New System.Drawing.Size(35, 24)
        Me.btnDL.TabIndex = 2
        Me.btnDL.Text = "DL"
        Me.btnDL.UseVisualStyleBackColor = False
        '
        'btnSelectChange
        '
        Me.btnSelectChange.BackColor = System.Drawing.Color.Aquamarine
        Me.btnSelectChange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSelectChange.Location = New System.Drawing.Point(7, 83)
        Me.btnSelectChange.Name = "btnSelectChange"
        Me.btnSelectChange.Size = New System.Drawing.Size(99, 25)
        Me.btnSelectChange.TabIndex = 1
        Me.btnSelectChange.Text = "選択設定(&M)"
        Me.btnSelectChange.UseVisualStyleBackColor = False
        '
        'lstBatFile
        '
        Me.lstBatFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lstBatFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstBatFile.ForeColor = System.Drawing.Color.Navy
        Me.lstBatFile.FormattingEnabled = True
        Me.lstBatFile.ItemHeight = 12
        Me.lstBatFile.Location = New System.Drawing.Point(7, 17)
        Me.lstBatFile.Name = "lstBatFile"
        Me.lstBatFile.Size = New System.Drawing.Size(138, 60)
        Me.lstBatFile.TabIndex = 0
        '
        'cmbAutoCheck
        '
        Me.cmbAutoCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbAutoCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbAutoCheck.ForeColor = System.Drawing.Color.Black
        Me.cmbAutoCheck.FormattingEnabled = True
        Me.cmbAutoCheck.Location = New System.Drawing.Point(95, 60)
        Me.cmbAutoCheck.Name = "cmbAutoCheck"
        Me.cmbAutoCheck.Size = New System.Drawing.Size(162, 20)
        Me.cmbAutoCheck.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Aquamarine
        Me.Label1.Location = New System.Drawing.Point(22, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "起動時："
        '
        'bwManualIPSet
        '
        '
        'bwStatus
        '
        '
        'tmrIPAutoSet
        '
        '
        'tmr_listIPView
        '
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 267)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(159, 21)
        Me.ProgressBar1.TabIndex = 15
        '
        'tmrPgsBar
        '
        Me.tmrPgsBar.Interval = 1000
        '
        'btnStatus
        '
        Me.btnStatus.BackColor = System.Drawing.Color.PaleGreen
        Me.btnStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStatus.Location = New System.Drawing.Point(12, 210)
        Me.btnStatus.Name = "btnStatus"
        Me.btnStatus.Size = New System.Drawing.Size(90, 24)
        Me.btnStatus.TabIndex = 16
        Me.btnStatus.Text = "通信確認(&N)"
        Me.btnStatus.UseVisualStyleBackColor = False
        '
        'tmrPingCheck
        '
        '
        'tmrAutoIPListView
        '
        '
        'NowStatusBatDo_BW
        '
        '
        'bwPingCheck
        '
        '
        'bwIPAutoSetStart
        '
        '
        'bwIpResetting
        '
        '
        'bwPgsBar
        '
        '
        'bwSubPingCheck
        '
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(23, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "IP自動再設定の実行："
        '
        'lblNokoriKaisuu
        '
        Me.lblNokoriKaisuu.AutoSize = True
        Me.lblNokoriKaisuu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblNokoriKaisuu.Location = New System.Drawing.Point(205, 34)
        Me.lblNokoriKaisuu.Name = "lblNokoriKaisuu"
        Me.lblNokoriKaisuu.Size = New System.Drawing.Size(25, 12)
        Me.lblNokoriKaisuu.TabIndex = 18
        Me.lblNokoriKaisuu.Text = "残り"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(277, 311)
        Me.Controls.Add(Me.lblNokoriKaisuu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnStatus)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbAutoCheck)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblKekkaMaru)
        Me.Controls.Add(Me.lstIP)
        Me.Controls.Add(Me.lblNowIP)
        Me.Controls.Add(Me.lblAutoKekka)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnManualAutoIPSetting)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "rIPオートセレクター"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnManualAutoIPSetting As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblAutoKekka As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNowIP As System.Windows.Forms.Label
    Friend WithEvents lstIP As System.Windows.Forms.ListBox
    Friend WithEvents lblKekkaMaru As System.Windows.Forms.Label
    Friend WithEvents オプションOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents 自動再設定AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectChange As System.Windows.Forms.Button
    Friend WithEvents lstBatFile As System.Windows.Forms.ListBox
    Friend WithEvents 自動IP設定用ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新規追加NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集削除EToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbAutoCheck As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bwManualIPSet As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnDL As System.Windows.Forms.Button
    Friend WithEvents bwStatus As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrIPAutoSet As System.Windows.Forms.Timer
    Friend WithEvents tmr_listIPView As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrPgsBar As System.Windows.Forms.Timer
    Friend WithEvents btnStatus As System.Windows.Forms.Button
    Friend WithEvents tmrPingCheck As System.Windows.Forms.Timer
    Friend WithEvents tmrAutoIPListView As System.Windows.Forms.Timer
    Friend WithEvents シリアル登録SNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NowStatusBatDo_BW As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwPingCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwIPAutoSetStart As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwIpResetting As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwPgsBar As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwSubPingCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNokoriKaisuu As System.Windows.Forms.Label

End Class
