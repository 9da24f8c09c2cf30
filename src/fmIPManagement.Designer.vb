<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmIPManagement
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

    'Windowsフォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windowsフォーム デザイナーで必要です。
    'Windowsフォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmIPManagement))
        Me.btnChange = New System.Windows.Forms.Button()
        Me.cmbEditFileName = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAdapter = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtIPadd = New System.Windows.Forms.TextBox()
        Me.txtSbIP = New System.Windows.Forms.TextBox()
        Me.txtDefGW = New System.Windows.Forms.TextBox()
        Me.txtPDNS = New System.Windows.Forms.TextBox()
        Me.txtSDNS = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnBatDel = New System.Windows.Forms.Button()
        Me.lblChangeMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChange.Location = New System.Drawing.Point(181, 255)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(91, 33)
        Me.btnChange.TabIndex = 8
        Me.btnChange.Text = "設定変更(&E)"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'cmbEditFileName
        '
        Me.cmbEditFileName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbEditFileName.FormattingEnabled = True
        Me.cmbEditFileName.Location = New System.Drawing.Point(22, 33)
        Me.cmbEditFileName.Name = "cmbEditFileName"
        Me.cmbEditFileName.Size = New System.Drawing.Size(250, 23)
        Me.cmbEditFileName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "編集ファイル選択"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(17, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "アダプタ名："
        '
        'txtAdapter
        '
        Me.txtAdapter.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAdapter.Location = New System.Drawing.Point(130, 69)
        Me.txtAdapter.Name = "txtAdapter"
        Me.txtAdapter.Size = New System.Drawing.Size(142, 22)
        Me.txtAdapter.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "IPアドレス："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "サブネットマスク："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "デフォルトゲートウェイ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 199)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "プライマリDNS："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 225)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "セカンダリDNS："
        '
        'txtIPadd
        '
        Me.txtIPadd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIPadd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIPadd.Location = New System.Drawing.Point(130, 116)
        Me.txtIPadd.Name = "txtIPadd"
        Me.txtIPadd.Size = New System.Drawing.Size(142, 22)
        Me.txtIPadd.TabIndex = 3
        '
        'txtSbIP
        '
        Me.txtSbIP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSbIP.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSbIP.Location = New System.Drawing.Point(130, 142)
        Me.txtSbIP.Name = "txtSbIP"
        Me.txtSbIP.Size = New System.Drawing.Size(142, 22)
        Me.txtSbIP.TabIndex = 4
        '
        'txtDefGW
        '
        Me.txtDefGW.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDefGW.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDefGW.Location = New System.Drawing.Point(130, 168)
        Me.txtDefGW.Name = "txtDefGW"
        Me.txtDefGW.Size = New System.Drawing.Size(142, 22)
        Me.txtDefGW.TabIndex = 5
        '
        'txtPDNS
        '
        Me.txtPDNS.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPDNS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPDNS.Location = New System.Drawing.Point(130, 194)
        Me.txtPDNS.Name = "txtPDNS"
        Me.txtPDNS.Size = New System.Drawing.Size(142, 22)
        Me.txtPDNS.TabIndex = 6
        '
        'txtSDNS
        '
        Me.txtSDNS.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSDNS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSDNS.Location = New System.Drawing.Point(130, 220)
        Me.txtSDNS.Name = "txtSDNS"
        Me.txtSDNS.Size = New System.Drawing.Size(142, 22)
        Me.txtSDNS.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Brown
        Me.Label8.Location = New System.Drawing.Point(128, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 11)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "※ローカル エリア接続等"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(198, 295)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(74, 33)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnBatDel
        '
        Me.btnBatDel.ForeColor = System.Drawing.Color.Red
        Me.btnBatDel.Location = New System.Drawing.Point(88, 255)
        Me.btnBatDel.Name = "btnBatDel"
        Me.btnBatDel.Size = New System.Drawing.Size(87, 32)
        Me.btnBatDel.TabIndex = 17
        Me.btnBatDel.Text = "削除(&D)"
        Me.btnBatDel.UseVisualStyleBackColor = True
        '
        'lblChangeMsg
        '
        Me.lblChangeMsg.AutoSize = True
        Me.lblChangeMsg.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChangeMsg.Location = New System.Drawing.Point(22, 304)
        Me.lblChangeMsg.Name = "lblChangeMsg"
        Me.lblChangeMsg.Size = New System.Drawing.Size(47, 15)
        Me.lblChangeMsg.TabIndex = 18
        Me.lblChangeMsg.Text = "        "
        '
        'fmIPManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(296, 341)
        Me.Controls.Add(Me.lblChangeMsg)
        Me.Controls.Add(Me.btnBatDel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSDNS)
        Me.Controls.Add(Me.txtPDNS)
        Me.Controls.Add(Me.txtDefGW)
        Me.Controls.Add(Me.txtSbIP)
        Me.Controls.Add(Me.txtIPadd)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAdapter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbEditFileName)
        Me.Controls.Add(Me.btnChange)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fmIPManagement"
        Me.Text = "自動IP設定用ファイルの編集"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents cmbEditFileName As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAdapter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtIPadd As System.Windows.Forms.TextBox
    Friend WithEvents txtSbIP As System.Windows.Forms.TextBox
    Friend WithEvents txtDefGW As System.Windows.Forms.TextBox
    Friend WithEvents txtPDNS As System.Windows.Forms.TextBox
    Friend WithEvents txtSDNS As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnBatDel As System.Windows.Forms.Button
    Friend WithEvents lblChangeMsg As System.Windows.Forms.Label
End Class
