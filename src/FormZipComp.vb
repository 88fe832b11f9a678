''' <summary>
''' Modal dialog that collects ZIP options for sending. On load it sets the two password checkboxes
''' from the shared settings' defaults. Send builds a DataZipParam, checks it and stores it in
''' ZipParam before closing with OK. Cancel closes with Cancel and leaves ZipParam as Nothing. The
''' checkbox handlers lock the password box and switch the domain option and the button caption.
''' </summary>
Public Class FormZipComp
    ''' <summary>圧縮オプション</summary>
    Public ZipParam As DataZipParam = Nothing

    Private Sub FormZipComp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SysEnv is Nothing until LoadPpapEnv has run, so the shared settings must be loaded
        ' before this form opens.
        Dim sysins As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance
        chkAutoPassword.Checked = sysins.SysEnv.DefPassAuto
        chkPasswordMail.Checked = sysins.SysEnv.DefPassMail
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()


    End Sub

    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        Dim newParam As New DataZipParam
        ' Checking the no-ZIP box skips every password field, so only IsRegistDomain is filled in
        ' that case.
        newParam.IsZipComp = Not chkNonZip.Checked
        If newParam.IsZipComp Then
            newParam.ZipPassword = txtPassword.Text.Trim
            newParam.IsCreatePasswordMail = chkPasswordMail.Checked

            ' A password of only spaces trims to empty and is rejected unless auto-generation is
            ' on; the dialog stays open and ZipParam keeps its previous value.
            If Not chkAutoPassword.Checked AndAlso String.IsNullOrEmpty(newParam.ZipPassword) Then
                MessageBox.Show("ZIPパスワードを入力するか、自動生成をONにしてください")
                Exit Sub
            End If
        Else
            newParam.IsRegistDomain = chkRegistDomain.Checked
        End If

        Me.ZipParam = newParam
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub chkAutoPassword_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoPassword.CheckedChanged
        Dim check As CheckBox = TryCast(sender, CheckBox)
        If check.Checked Then
            ' Clearing the text means auto-generation always produces an empty ZipPassword in
            ' cmdSend_Click.
            txtPassword.Text = ""
            txtPassword.ReadOnly = True
        Else
            txtPassword.ReadOnly = False
        End If
    End Sub

    Private Sub chkNonZip_CheckedChanged(sender As Object, e As EventArgs) Handles chkNonZip.CheckedChanged
        Dim check As CheckBox = TryCast(sender, CheckBox)
        If check.Checked Then
            chkRegistDomain.Enabled = True
            cmdSend.Text = "送信"
        Else
            chkRegistDomain.Enabled = False
            cmdSend.Text = "圧縮後送信"
        End If
    End Sub
End Class
