<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPassRireki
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
        Me.cmdEnd = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.lviewRireki = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(507, 173)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(48, 52)
        Me.cmdEnd.TabIndex = 5
        Me.cmdEnd.Text = "閉じる"
        Me.cmdEnd.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(507, 33)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(48, 52)
        Me.cmdCopy.TabIndex = 4
        Me.cmdCopy.Text = "PW" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Copy"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'lviewRireki
        '
        Me.lviewRireki.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lviewRireki.FullRowSelect = True
        Me.lviewRireki.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lviewRireki.HideSelection = False
        Me.lviewRireki.Location = New System.Drawing.Point(3, 5)
        Me.lviewRireki.MultiSelect = False
        Me.lviewRireki.Name = "lviewRireki"
        Me.lviewRireki.Size = New System.Drawing.Size(500, 220)
        Me.lviewRireki.TabIndex = 3
        Me.lviewRireki.UseCompatibleStateImageBehavior = False
        Me.lviewRireki.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "作成日時"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ZIPファイル"
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "ZIPパスワード"
        Me.ColumnHeader3.Width = 150
        '
        'FormPassRireki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.ClientSize = New System.Drawing.Size(558, 230)
        Me.Controls.Add(Me.cmdEnd)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.lviewRireki)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormPassRireki"
        Me.Text = "FormPassRireki"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdEnd As Button
    Friend WithEvents cmdCopy As Button
    Friend WithEvents lviewRireki As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
End Class
