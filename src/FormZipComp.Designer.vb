<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormZipComp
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
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkRegistDomain = New System.Windows.Forms.CheckBox()
        Me.chkNonZip = New System.Windows.Forms.CheckBox()
        Me.chkPasswordMail = New System.Windows.Forms.CheckBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAutoPassword = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(230, 143)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 32)
        Me.cmdCancel.TabIndex = 26
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSend
        '
        Me.cmdSend.Location = New System.Drawing.Point(306, 143)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(96, 32)
        Me.cmdSend.TabIndex = 25
        Me.cmdSend.Text = "圧縮後送信"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(318, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 20)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "）"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(154, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 20)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "（"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRegistDomain
        '
        Me.chkRegistDomain.Enabled = False
        Me.chkRegistDomain.Location = New System.Drawing.Point(166, 115)
        Me.chkRegistDomain.Name = "chkRegistDomain"
        Me.chkRegistDomain.Size = New System.Drawing.Size(152, 20)
        Me.chkRegistDomain.TabIndex = 21
        Me.chkRegistDomain.Text = "対象外ドメインに登録する"
        Me.chkRegistDomain.UseVisualStyleBackColor = True
        '
        'chkNonZip
        '
        Me.chkNonZip.Location = New System.Drawing.Point(10, 115)
        Me.chkNonZip.Name = "chkNonZip"
        Me.chkNonZip.Size = New System.Drawing.Size(144, 20)
        Me.chkNonZip.TabIndex = 22
        Me.chkNonZip.Text = "添付ファイル圧縮しない"
        Me.chkNonZip.UseVisualStyleBackColor = True
        '
        'chkPasswordMail
        '
        Me.chkPasswordMail.Location = New System.Drawing.Point(10, 91)
        Me.chkPasswordMail.Name = "chkPasswordMail"
        Me.chkPasswordMail.Size = New System.Drawing.Size(360, 20)
        Me.chkPasswordMail.TabIndex = 20
        Me.chkPasswordMail.Text = "パスワード通知用のメールを自動生成する（送信はしない）"
        Me.chkPasswordMail.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPassword.Location = New System.Drawing.Point(86, 63)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.ReadOnly = True
        Me.txtPassword.Size = New System.Drawing.Size(176, 19)
        Me.txtPassword.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "ZIPパスワード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutoPassword
        '
        Me.chkAutoPassword.Checked = True
        Me.chkAutoPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPassword.Location = New System.Drawing.Point(266, 67)
        Me.chkAutoPassword.Name = "chkAutoPassword"
        Me.chkAutoPassword.Size = New System.Drawing.Size(104, 16)
        Me.chkAutoPassword.TabIndex = 17
        Me.chkAutoPassword.Text = "自動生成"
        Me.chkAutoPassword.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 52)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "添付ファイルをパスワード付きZIP圧縮後に送信します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "下記のオプションを指定して「圧縮後送信」ボ" &
    "タンをクリックしてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "なお、送信をキャンセルする場合は、「キャンセル」ボ" &
    "タンをクリックしてください。"
        '
        'FormZipComp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.ClientSize = New System.Drawing.Size(413, 183)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkRegistDomain)
        Me.Controls.Add(Me.chkNonZip)
        Me.Controls.Add(Me.chkPasswordMail)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkAutoPassword)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormZipComp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "添付ファイル圧縮"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSend As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkRegistDomain As CheckBox
    Friend WithEvents chkNonZip As CheckBox
    Friend WithEvents chkPasswordMail As CheckBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkAutoPassword As CheckBox
    Friend WithEvents Label1 As Label
End Class
