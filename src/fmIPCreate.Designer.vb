<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmIPCreate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmIPCreate))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnCreateFile = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtNewIPadd = New System.Windows.Forms.TextBox()
        Me.txtNewSubIP = New System.Windows.Forms.TextBox()
        Me.txtNewDefGW = New System.Windows.Forms.TextBox()
        Me.txtNewPDNS = New System.Windows.Forms.TextBox()
        Me.txtNewSDNS = New System.Windows.Forms.TextBox()
        Me.chkFileName = New System.Windows.Forms.CheckBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboAdpName = New System.Windows.Forms.ComboBox()
        Me.lblCreateMsg = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "アダプタ名："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "IPアドレス ： "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "サブネットマスク ："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "デフォルトゲートウェイ ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "プライマリDNS ："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "セカンダリDNS ："
        '
        'btnCreateFile
        '
        Me.btnCreateFile.Location = New System.Drawing.Point(133, 312)
        Me.btnCreateFile.Name = "btnCreateFile"
        Me.btnCreateFile.Size = New System.Drawing.Size(82, 30)
        Me.btnCreateFile.TabIndex = 9
        Me.btnCreateFile.Text = "新規登録(&N)"
        Me.btnCreateFile.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(221, 312)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtNewIPadd
        '
        Me.txtNewIPadd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewIPadd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewIPadd.Location = New System.Drawing.Point(125, 56)
        Me.txtNewIPadd.Name = "txtNewIPadd"
        Me.txtNewIPadd.Size = New System.Drawing.Size(176, 22)
        Me.txtNewIPadd.TabIndex = 4
        '
        'txtNewSubIP
        '
        Me.txtNewSubIP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewSubIP.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewSubIP.Location = New System.Drawing.Point(125, 84)
        Me.txtNewSubIP.Name = "txtNewSubIP"
        Me.txtNewSubIP.Size = New System.Drawing.Size(176, 22)
        Me.txtNewSubIP.TabIndex = 5
        '
        'txtNewDefGW
        '
        Me.txtNewDefGW.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewDefGW.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewDefGW.Location = New System.Drawing.Point(125, 112)
        Me.txtNewDefGW.Name = "txtNewDefGW"
        Me.txtNewDefGW.Size = New System.Drawing.Size(176, 22)
        Me.txtNewDefGW.TabIndex = 6
        '
        'txtNewPDNS
        '
        Me.txtNewPDNS.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewPDNS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPDNS.Location = New System.Drawing.Point(125, 140)
        Me.txtNewPDNS.Name = "txtNewPDNS"
        Me.txtNewPDNS.Size = New System.Drawing.Size(176, 22)
        Me.txtNewPDNS.TabIndex = 7
        '
        'txtNewSDNS
        '
        Me.txtNewSDNS.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewSDNS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewSDNS.Location = New System.Drawing.Point(125, 168)
        Me.txtNewSDNS.Name = "txtNewSDNS"
        Me.txtNewSDNS.Size = New System.Drawing.Size(176, 22)
        Me.txtNewSDNS.TabIndex = 8
        '
        'chkFileName
        '
        Me.chkFileName.AutoSize = True
        Me.chkFileName.Location = New System.Drawing.Point(15, 206)
        Me.chkFileName.Name = "chkFileName"
        Me.chkFileName.Size = New System.Drawing.Size(164, 16)
        Me.chkFileName.TabIndex = 1
        Me.chkFileName.Text = "ファイル名を指定して保存する"
        Me.chkFileName.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFileName.Location = New System.Drawing.Point(15, 257)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(183, 22)
        Me.txtFileName.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(204, 264)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = ". bat"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Brown
        Me.Label9.Location = New System.Drawing.Point(26, 225)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(249, 12)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "※「ファイル名を指定して保存する」にチェックがないが"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(239, 264)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 12)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "(英数のみ)"
        '
        'cboAdpName
        '
        Me.cboAdpName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboAdpName.FormattingEnabled = True
        Me.cboAdpName.Location = New System.Drawing.Point(124, 22)
        Me.cboAdpName.Name = "cboAdpName"
        Me.cboAdpName.Size = New System.Drawing.Size(177, 23)
        Me.cboAdpName.TabIndex = 20
        '
        'lblCreateMsg
        '
        Me.lblCreateMsg.AutoSize = True
        Me.lblCreateMsg.Location = New System.Drawing.Point(19, 290)
        Me.lblCreateMsg.Name = "lblCreateMsg"
        Me.lblCreateMsg.Size = New System.Drawing.Size(29, 12)
        Me.lblCreateMsg.TabIndex = 21
        Me.lblCreateMsg.Text = "      "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Brown
        Me.Label2.Location = New System.Drawing.Point(43, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 12)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "無い場合は、自動的にファイル名が指定されます。"
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(321, 361)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCreateMsg)
        Me.Controls.Add(Me.cboAdpName)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.chkFileName)
        Me.Controls.Add(Me.txtNewSDNS)
        Me.Controls.Add(Me.txtNewPDNS)
        Me.Controls.Add(Me.txtNewDefGW)
        Me.Controls.Add(Me.txtNewSubIP)
        Me.Controls.Add(Me.txtNewIPadd)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCreateFile)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form5"
        Me.Text = "自動IP設定用ファイルの追加"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnCreateFile As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtNewIPadd As System.Windows.Forms.TextBox
    Friend WithEvents txtNewSubIP As System.Windows.Forms.TextBox
    Friend WithEvents txtNewDefGW As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPDNS As System.Windows.Forms.TextBox
    Friend WithEvents txtNewSDNS As System.Windows.Forms.TextBox
    Friend WithEvents chkFileName As System.Windows.Forms.CheckBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboAdpName As System.Windows.Forms.ComboBox
    Friend WithEvents lblCreateMsg As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
