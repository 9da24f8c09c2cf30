<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmOprion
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
        Me.lblPing1 = New System.Windows.Forms.Label()
        Me.txtPing1 = New System.Windows.Forms.TextBox()
        Me.lblPing2 = New System.Windows.Forms.Label()
        Me.txtPing2 = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPing1
        '
        Me.lblPing1.AutoSize = True
        Me.lblPing1.ForeColor = System.Drawing.Color.White
        Me.lblPing1.Location = New System.Drawing.Point(29, 16)
        Me.lblPing1.Name = "lblPing1"
        Me.lblPing1.Size = New System.Drawing.Size(90, 12)
        Me.lblPing1.TabIndex = 0
        Me.lblPing1.Text = "Ping確認先1："
        '
        'txtPing1
        '
        Me.txtPing1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPing1.Location = New System.Drawing.Point(125, 13)
        Me.txtPing1.Name = "txtPing1"
        Me.txtPing1.Size = New System.Drawing.Size(165, 19)
        Me.txtPing1.TabIndex = 1
        '
        'lblPing2
        '
        Me.lblPing2.AutoSize = True
        Me.lblPing2.ForeColor = System.Drawing.Color.White
        Me.lblPing2.Location = New System.Drawing.Point(29, 41)
        Me.lblPing2.Name = "lblPing2"
        Me.lblPing2.Size = New System.Drawing.Size(90, 12)
        Me.lblPing2.TabIndex = 2
        Me.lblPing2.Text = "Ping確認先2："
        '
        'txtPing2
        '
        Me.txtPing2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPing2.Location = New System.Drawing.Point(125, 38)
        Me.txtPing2.Name = "txtPing2"
        Me.txtPing2.Size = New System.Drawing.Size(165, 19)
        Me.txtPing2.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(123, 68)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(207, 68)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'fmOprion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateGray
        Me.ClientSize = New System.Drawing.Size(319, 102)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtPing2)
        Me.Controls.Add(Me.lblPing2)
        Me.Controls.Add(Me.txtPing1)
        Me.Controls.Add(Me.lblPing1)
        Me.Name = "fmOprion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "オプション"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPing1 As System.Windows.Forms.Label
    Friend WithEvents txtPing1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPing2 As System.Windows.Forms.Label
    Friend WithEvents txtPing2 As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
