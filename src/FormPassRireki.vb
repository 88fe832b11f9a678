''' <summary>
''' Fills a list from the shared instance's ZipRireki entries, one row each with the date to the
''' minute, the zip file and the password, after loading the environment if SysEnv is unset. Copy
''' puts the first selected row's password column on the clipboard, and any error while loading is
''' shown in a message box.
''' </summary>
Public Class FormPassRireki
    Private Sub FormPassRireki_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance

        Try
            If sysIns.SysEnv Is Nothing Then
                sysIns.LoadPpapEnv()
            End If

            For Each zipPass As PassInfo In sysIns.Rireki.ZipRireki
                Dim wItem As ListViewItem = Me.lviewRireki.Items.Add(zipPass.ZipDate.ToString("yyyy/MM/dd HH:mm"))
                wItem.SubItems.Add(zipPass.ZipFile)
                wItem.SubItems.Add(zipPass.ZipPass)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        If Me.lviewRireki.SelectedItems.Count > 0 Then
            Clipboard.SetText(Me.lviewRireki.SelectedItems(0).SubItems(2).Text)
        End If
    End Sub

    Private Sub cmdEnd_Click(sender As Object, e As EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub
End Class
