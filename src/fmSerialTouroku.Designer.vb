<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmSerialTouroku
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmSerialTouroku))
        Me.btnSN_Touroku = New System.Windows.Forms.Button()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnSN_Touroku
        '
        Me.btnSN_Touroku.Location = New System.Drawing.Point(123, 63)
        Me.btnSN_Touroku.Name = "btnSN_Touroku"
        Me.btnSN_Touroku.Size = New System.Drawing.Size(78, 24)
        Me.btnSN_Touroku.TabIndex = 0
        Me.btnSN_Touroku.Text = "登録(&T)"
        Me.btnSN_Touroku.UseVisualStyleBackColor = True
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSN.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSN.Location = New System.Drawing.Point(31, 35)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSN.Size = New System.Drawing.Size(259, 22)
        Me.txtSN.TabIndex = 1
        '
        'lblSN
        '
        Me.lblSN.AutoSize = True
        Me.lblSN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSN.Location = New System.Drawing.Point(29, 16)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(86, 12)
        Me.lblSN.TabIndex = 2
        Me.lblSN.Text = "シリアルナンバー："
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(207, 63)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'fmSerialTouroku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Brown
        Me.ClientSize = New System.Drawing.Size(319, 97)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblSN)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.btnSN_Touroku)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form8"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "シリアルナンバー登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSN_Touroku As System.Windows.Forms.Button
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents lblSN As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
