' Shows and edits the shared application settings held by the ZennetroPpapSysIns singleton: on
' load it fills the controls from SysEnv, loading the settings file first if needed. The add and
' delete buttons edit the domain list box only, and nothing reaches SysEnv until Save. Save checks
' the inputs in order, copies them into SysEnv, rebuilds PassBase from the chosen character kinds
' and writes SysEnv to EnvFile. The template button and the license link each open a modal dialog,
' and the license link updates the license labels once registration succeeds.
Imports System.Windows.Forms

Public Class FormZennetroPpapEnv

    Private Sub FormZennetroPpapEnv_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim instance As ZennetroPpapSysIns
        Dim tmp As String
        ' The same instance is used by Save and the license link, so changes made here go to the
        ' one shared SysEnv.
        instance = ZennetroPpapSysIns.GetInstance()           ' シングルトンインスタンスの取得

        ' iniファイル読み込み
        If instance.SysEnv Is Nothing Then instance.LoadPpapEnv()

        ' ドメインをリストボックスへセット
        For Each tmp In instance.SysEnv.MyDomain
            lboxDomain.Items.Add(tmp)
        Next

        ' ZIPファイルプレフィックス
        textZipPrefix.Text = instance.SysEnv.PrefixZip

        ' パスワード指定種別デフォルト
        If instance.SysEnv.DefPassAuto Then
            radioAuto.Checked = True
        Else
            radioManual.Checked = True
        End If

        ' パスワード通知メールデフォルト
        If instance.SysEnv.DefPassMail Then
            radioMake.Checked = True
        Else
            radioNonMake.Checked = True
        End If

        ' 自動生成パスワード文字種
        chkLower.Checked = (instance.SysEnv.PassKind And 1).Equals(1)
        ' PassKind is a bit set: 1 is lowercase (the line above), 2 uppercase, 4 digits and 8
        ' symbols. For example, PassKind 5 checks lowercase and digits only.
        chkUpper.Checked = (instance.SysEnv.PassKind And 2).Equals(2)
        chkNumber.Checked = (instance.SysEnv.PassKind And 4).Equals(4)
        chkKigo.Checked = (instance.SysEnv.PassKind And 8).Equals(8)

        ' パスワード桁数
        textPassLength.Text = instance.SysEnv.PassLength.ToString()

        ' パスワード履歴保存件数
        textRirekiCount.Text = instance.SysEnv.PassRirekiSave.ToString()

        ' The registration link is shown only when there is no license, so an already licensed
        ' install cannot reach the registration dialog from here.
        If instance.license.IsLicense Then
            lbl_LicenseOK.Visible = True
            lbl_LicenseNo.Visible = False
            linkRegistLicense.Visible = False
        Else
            lbl_LicenseOK.Visible = False
            lbl_LicenseNo.Visible = True
            linkRegistLicense.Visible = True
        End If

    End Sub

    Private Sub cmdAddDomain_Click(sender As Object, e As EventArgs) Handles cmdAddDomain.Click
        Dim tmp As String

        ' The trimmed text is added only if it is not empty and not already an item. Contains
        ' compares exact strings, so entries that differ only in letter case both stay.
        tmp = textAddDomain.Text.Trim()        ' 設定画面の対象外ドメインに値があったら
        If Not String.IsNullOrEmpty(tmp) AndAlso Not lboxDomain.Items.Contains(tmp) Then       ' かつ既に追加されていなかったら
            lboxDomain.Items.Add(tmp)       ' リストボックスに値をセットする
        End If
    End Sub

    Private Sub cmdDelDomain_Click(sender As Object, e As EventArgs) Handles cmdDelDomain.Click
        ' 選択していたら破棄 
        If 0 <= lboxDomain.SelectedIndex Then
            ' SelectedIndex is -1 when nothing is selected, and the check above skips that case.
            lboxDomain.Items.RemoveAt(lboxDomain.SelectedIndex)
        End If
    End Sub

    ''' <summary>設定保存処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' Each failed check shows a message and leaves with Exit Sub before SysEnv is touched, so
        ' the form stays open and the stored settings are unchanged.
        Try
            ' 入力数値チェック
            ' ファイル名prefix
            Dim tmp As String = textZipPrefix.Text.Trim()
            If String.IsNullOrEmpty(tmp) Then
                MessageBox.Show("ファイル名Prefixを指定してください")
                Exit Sub
            End If

            ' パスワード文字種
            Dim tmpPassKind As Byte = 0
            If chkLower.Checked Then
                ' The CByte wraps the Integer result of Or. Lowercase plus digits gives 1 Or 4 =
                ' 5.
                tmpPassKind = CByte(tmpPassKind Or 1)
            End If
            If chkUpper.Checked Then
                tmpPassKind = CByte(tmpPassKind Or 2)
            End If
            If chkNumber.Checked Then
                tmpPassKind = CByte(tmpPassKind Or 4)
            End If
            If chkKigo.Checked Then
                tmpPassKind = CByte(tmpPassKind Or 8)
            End If
            ' Zero means no checkbox was ticked, which leaves no characters for password
            ' generation.
            If tmpPassKind.Equals(CByte(0)) Then
                MessageBox.Show("パスワード種別は1つ以上指定してください")
                Exit Sub
            End If

            ' パスワードの長さ
            Dim tmpPassLength As Integer = 0
            If Not Integer.TryParse(textPassLength.Text, tmpPassLength) Then
                MessageBox.Show("パスワード桁数は数値で指定してください")
                Exit Sub
            End If

            ' パスワード履歴を残す数
            Dim tmpPassRirekiSave As Integer = 0
            ' Only text that does not parse as an Integer is rejected here. The only range check
            ' that follows is the upper limit of 100.
            If Not Integer.TryParse(textRirekiCount.Text, tmpPassRirekiSave) Then
                MessageBox.Show("パスワード履歴保存件数は数値で指定してください")
                Exit Sub
            End If

            ' パスワード履歴上限数チェック
            If tmpPassRirekiSave > 100 Then
                MessageBox.Show("パスワード履歴保存件数の上限は100です")
                Exit Sub
            End If

            ' バリデーションOK
            ' シングルトン
            Dim instance As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()
            ' tmpEnv is the SysEnv object itself, not a copy, so the assignments below change the
            ' live settings directly.
            Dim tmpEnv As ZennetroPpapEnv = instance.SysEnv
            With tmpEnv

                ' ドメインリストをクリアし再設定
                .MyDomain.Clear()
                ' The domain list is rebuilt from the list box in its display order, so deleted
                ' entries are dropped.
                For Each tmpListChild As String In lboxDomain.Items
                    .MyDomain.Add(tmpListChild)
                Next

                ' テキストボックスにある値をセットする
                ' ファイル名prefix
                .PrefixZip = tmp
                ' パスワード指定デフォルト
                .DefPassAuto = radioAuto.Checked
                ' パスワード通知メールデフォルト
                .DefPassMail = radioMake.Checked
                ' パスワード文字種
                .PassKind = tmpPassKind
                ' パスワード桁数
                .PassLength = tmpPassLength
                ' パスワード履歴保存件数
                .PassRirekiSave = tmpPassRirekiSave

            End With
            ' パスワードに使用する文字列を定める
            instance.PassBase = ZennetroPpapUtil.MakePasswordBase(tmpEnv.PassKind)

            ' PPAP環境設定ファイルを書き出す
            ZennetroPpapEnv.XmlSerialize(instance.EnvFile, tmpEnv)

            ' The form closes only after the XML write succeeds. A failure goes to the Catch,
            ' shows the message and keeps the form open, though SysEnv and PassBase have already
            ' been changed in memory.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' 処理中止
        Me.Close()
    End Sub

    Private Sub cmdTemplate_Click(sender As Object, e As EventArgs) Handles cmdTemplate.Click
        ' パスワード通知メールテンプレート
        Dim tmpForm As FormPassNotify = Nothing
        Try
            ' The dialog is modal and is disposed in Finally, whether it closes normally or
            ' throws.
            tmpForm = New FormPassNotify()      ' パスワード通知メールテンプレートフォームの生成
            tmpForm.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not tmpForm Is Nothing Then tmpForm.Dispose() : tmpForm = Nothing
        End Try
    End Sub

    ''' <summary>ライセンス登録のリンクを開く</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub linkRegistLicense_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkRegistLicense.LinkClicked
        ' ライセンス登録のリンクを開く
        Dim tmpForm As FormPPapLicense = Nothing
        Try
            tmpForm = New FormPPapLicense()      ' ライセンス登録フォームの生成
            Dim tmp As DialogResult
            tmp = tmpForm.ShowDialog()
            ' If the dialog is cancelled, RegistLicense is not called and the labels stay as they
            ' are. Any other result registers the license and switches the labels to the licensed
            ' state.
            If tmp = DialogResult.Cancel Then Exit Sub

            ZennetroPpapSysIns.GetInstance().license.RegistLicense()

            lbl_LicenseNo.Visible = False
            linkRegistLicense.Visible = False
            lbl_LicenseOK.Visible = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not tmpForm Is Nothing Then tmpForm = Nothing
        End Try
    End Sub
End Class
