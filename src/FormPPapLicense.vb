''' <summary>
''' Closes the dialog with OK only when the typed key matches a fixed string; otherwise it shows an
''' error.
''' </summary>
Public Class FormPPapLicense
    Private Sub cmdRegist_Click(sender As Object, e As EventArgs) Handles cmdRegist.Click
        If Me.textLicense.Text.CompareTo("Zennetro9633KBLic") <> 0 Then
            MessageBox.Show("ライセンスキーが不正です")
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
    End Sub
End Class
