<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormZennetroPpapEnv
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdDelDomain = New System.Windows.Forms.Button()
        Me.cmdAddDomain = New System.Windows.Forms.Button()
        Me.lboxDomain = New System.Windows.Forms.ListBox()
        Me.textAddDomain = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.textZipPrefix = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radioManual = New System.Windows.Forms.RadioButton()
        Me.radioAuto = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.radioNonMake = New System.Windows.Forms.RadioButton()
        Me.radioMake = New System.Windows.Forms.RadioButton()
        Me.cmdTemplate = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.textPassLength = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkKigo = New System.Windows.Forms.CheckBox()
        Me.chkNumber = New System.Windows.Forms.CheckBox()
        Me.chkUpper = New System.Windows.Forms.CheckBox()
        Me.chkLower = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.textRirekiCount = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.linkRegistLicense = New System.Windows.Forms.LinkLabel()
        Me.lbl_LicenseOK = New System.Windows.Forms.Label()
        Me.lbl_LicenseNo = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdDelDomain)
        Me.GroupBox1.Controls.Add(Me.cmdAddDomain)
        Me.GroupBox1.Controls.Add(Me.lboxDomain)
        Me.GroupBox1.Controls.Add(Me.textAddDomain)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 136)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "対象外Domain"
        '
        'cmdDelDomain
        '
        Me.cmdDelDomain.Location = New System.Drawing.Point(304, 40)
        Me.cmdDelDomain.Name = "cmdDelDomain"
        Me.cmdDelDomain.Size = New System.Drawing.Size(48, 24)
        Me.cmdDelDomain.TabIndex = 3
        Me.cmdDelDomain.Text = "削除"
        Me.cmdDelDomain.UseVisualStyleBackColor = True
        '
        'cmdAddDomain
        '
        Me.cmdAddDomain.Location = New System.Drawing.Point(304, 16)
        Me.cmdAddDomain.Name = "cmdAddDomain"
        Me.cmdAddDomain.Size = New System.Drawing.Size(48, 24)
        Me.cmdAddDomain.TabIndex = 2
        Me.cmdAddDomain.Text = "追加"
        Me.cmdAddDomain.UseVisualStyleBackColor = True
        '
        'lboxDomain
        '
        Me.lboxDomain.FormattingEnabled = True
        Me.lboxDomain.ItemHeight = 12
        Me.lboxDomain.Location = New System.Drawing.Point(8, 40)
        Me.lboxDomain.Name = "lboxDomain"
        Me.lboxDomain.Size = New System.Drawing.Size(296, 88)
        Me.lboxDomain.TabIndex = 1
        '
        'textAddDomain
        '
        Me.textAddDomain.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.textAddDomain.Location = New System.Drawing.Point(8, 20)
        Me.textAddDomain.Name = "textAddDomain"
        Me.textAddDomain.Size = New System.Drawing.Size(296, 19)
        Me.textAddDomain.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 156)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ファイル名Prefix"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textZipPrefix
        '
        Me.textZipPrefix.Location = New System.Drawing.Point(104, 156)
        Me.textZipPrefix.Name = "textZipPrefix"
        Me.textZipPrefix.Size = New System.Drawing.Size(84, 19)
        Me.textZipPrefix.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(192, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "＋ YYYYMMDD-HHMM.zip"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.radioManual)
        Me.GroupBox2.Controls.Add(Me.radioAuto)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(140, 44)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "パスワード指定デフォルト"
        '
        'radioManual
        '
        Me.radioManual.Location = New System.Drawing.Point(76, 20)
        Me.radioManual.Name = "radioManual"
        Me.radioManual.Size = New System.Drawing.Size(52, 20)
        Me.radioManual.TabIndex = 1
        Me.radioManual.Text = "手動"
        Me.radioManual.UseVisualStyleBackColor = True
        '
        'radioAuto
        '
        Me.radioAuto.Checked = True
        Me.radioAuto.Location = New System.Drawing.Point(12, 20)
        Me.radioAuto.Name = "radioAuto"
        Me.radioAuto.Size = New System.Drawing.Size(52, 20)
        Me.radioAuto.TabIndex = 0
        Me.radioAuto.TabStop = True
        Me.radioAuto.Text = "自動"
        Me.radioAuto.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.radioNonMake)
        Me.GroupBox3.Controls.Add(Me.radioMake)
        Me.GroupBox3.Location = New System.Drawing.Point(168, 184)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(172, 44)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "パスワード通知メールデフォルト"
        '
        'radioNonMake
        '
        Me.radioNonMake.Location = New System.Drawing.Point(92, 20)
        Me.radioNonMake.Name = "radioNonMake"
        Me.radioNonMake.Size = New System.Drawing.Size(68, 20)
        Me.radioNonMake.TabIndex = 2
        Me.radioNonMake.Text = "作成なし"
        Me.radioNonMake.UseVisualStyleBackColor = True
        '
        'radioMake
        '
        Me.radioMake.Checked = True
        Me.radioMake.Location = New System.Drawing.Point(12, 20)
        Me.radioMake.Name = "radioMake"
        Me.radioMake.Size = New System.Drawing.Size(68, 20)
        Me.radioMake.TabIndex = 1
        Me.radioMake.TabStop = True
        Me.radioMake.Text = "作成あり"
        Me.radioMake.UseVisualStyleBackColor = True
        '
        'cmdTemplate
        '
        Me.cmdTemplate.Location = New System.Drawing.Point(344, 192)
        Me.cmdTemplate.Name = "cmdTemplate"
        Me.cmdTemplate.Size = New System.Drawing.Size(76, 36)
        Me.cmdTemplate.TabIndex = 6
        Me.cmdTemplate.Text = "通知メール" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "テンプレート"
        Me.cmdTemplate.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.textPassLength)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.chkKigo)
        Me.GroupBox4.Controls.Add(Me.chkNumber)
        Me.GroupBox4.Controls.Add(Me.chkUpper)
        Me.GroupBox4.Controls.Add(Me.chkLower)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 236)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(392, 72)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "自動生成パスワード"
        '
        'textPassLength
        '
        Me.textPassLength.Location = New System.Drawing.Point(116, 44)
        Me.textPassLength.Name = "textPassLength"
        Me.textPassLength.Size = New System.Drawing.Size(72, 19)
        Me.textPassLength.TabIndex = 10
        Me.textPassLength.Text = "10"
        Me.textPassLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "パスワード桁数"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKigo
        '
        Me.chkKigo.Checked = True
        Me.chkKigo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKigo.Location = New System.Drawing.Point(324, 20)
        Me.chkKigo.Name = "chkKigo"
        Me.chkKigo.Size = New System.Drawing.Size(56, 20)
        Me.chkKigo.TabIndex = 8
        Me.chkKigo.Text = "記号"
        Me.chkKigo.UseVisualStyleBackColor = True
        '
        'chkNumber
        '
        Me.chkNumber.Checked = True
        Me.chkNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNumber.Location = New System.Drawing.Point(268, 20)
        Me.chkNumber.Name = "chkNumber"
        Me.chkNumber.Size = New System.Drawing.Size(56, 20)
        Me.chkNumber.TabIndex = 7
        Me.chkNumber.Text = "数字"
        Me.chkNumber.UseVisualStyleBackColor = True
        '
        'chkUpper
        '
        Me.chkUpper.Checked = True
        Me.chkUpper.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpper.Location = New System.Drawing.Point(192, 20)
        Me.chkUpper.Name = "chkUpper"
        Me.chkUpper.Size = New System.Drawing.Size(76, 20)
        Me.chkUpper.TabIndex = 6
        Me.chkUpper.Text = "英大文字"
        Me.chkUpper.UseVisualStyleBackColor = True
        '
        'chkLower
        '
        Me.chkLower.Checked = True
        Me.chkLower.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLower.Location = New System.Drawing.Point(116, 20)
        Me.chkLower.Name = "chkLower"
        Me.chkLower.Size = New System.Drawing.Size(76, 20)
        Me.chkLower.TabIndex = 5
        Me.chkLower.Text = "英小文字"
        Me.chkLower.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "パスワード文字種"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 316)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(212, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "パスワード履歴保存件数（最大：100）"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textRirekiCount
        '
        Me.textRirekiCount.Location = New System.Drawing.Point(228, 316)
        Me.textRirekiCount.Name = "textRirekiCount"
        Me.textRirekiCount.Size = New System.Drawing.Size(72, 19)
        Me.textRirekiCount.TabIndex = 11
        Me.textRirekiCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(384, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(48, 48)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(384, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(48, 48)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'linkRegistLicense
        '
        Me.linkRegistLicense.Location = New System.Drawing.Point(128, 348)
        Me.linkRegistLicense.Name = "linkRegistLicense"
        Me.linkRegistLicense.Size = New System.Drawing.Size(80, 23)
        Me.linkRegistLicense.TabIndex = 35
        Me.linkRegistLicense.TabStop = True
        Me.linkRegistLicense.Text = "ライセンス登録"
        Me.linkRegistLicense.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_LicenseOK
        '
        Me.lbl_LicenseOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl_LicenseOK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_LicenseOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_LicenseOK.Location = New System.Drawing.Point(12, 344)
        Me.lbl_LicenseOK.Name = "lbl_LicenseOK"
        Me.lbl_LicenseOK.Size = New System.Drawing.Size(108, 24)
        Me.lbl_LicenseOK.TabIndex = 34
        Me.lbl_LicenseOK.Text = "ライセンス登録済"
        Me.lbl_LicenseOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_LicenseNo
        '
        Me.lbl_LicenseNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_LicenseNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_LicenseNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_LicenseNo.Location = New System.Drawing.Point(12, 344)
        Me.lbl_LicenseNo.Name = "lbl_LicenseNo"
        Me.lbl_LicenseNo.Size = New System.Drawing.Size(108, 24)
        Me.lbl_LicenseNo.TabIndex = 33
        Me.lbl_LicenseNo.Text = "ライセンス未登録"
        Me.lbl_LicenseNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FormZennetroPpapEnv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.ClientSize = New System.Drawing.Size(437, 370)
        Me.Controls.Add(Me.linkRegistLicense)
        Me.Controls.Add(Me.lbl_LicenseOK)
        Me.Controls.Add(Me.lbl_LicenseNo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.textRirekiCount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdTemplate)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.textZipPrefix)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormZennetroPpapEnv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ZennetroPpap環境設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lboxDomain As System.Windows.Forms.ListBox
    Friend WithEvents textAddDomain As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelDomain As System.Windows.Forms.Button
    Friend WithEvents cmdAddDomain As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents textZipPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radioManual As System.Windows.Forms.RadioButton
    Friend WithEvents radioAuto As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents radioNonMake As System.Windows.Forms.RadioButton
    Friend WithEvents radioMake As System.Windows.Forms.RadioButton
    Friend WithEvents cmdTemplate As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKigo As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpper As System.Windows.Forms.CheckBox
    Friend WithEvents chkLower As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents textPassLength As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents textRirekiCount As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents linkRegistLicense As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_LicenseOK As System.Windows.Forms.Label
    Friend WithEvents lbl_LicenseNo As System.Windows.Forms.Label
End Class
