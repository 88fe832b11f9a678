' Edits the password notice text kept on the shared ZennetroPpapSysIns instance. On load it shows
' that text; on save it asks for confirmation if either placeholder is missing, then stores the
' text on the instance and overwrites its file in Shift_JIS before closing with OK.
Imports System.IO
Imports System.Text

Public Class FormPassNotify
    Private Sub FormPassNotify_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance

        Me.textNotify.Text = sysIns.PassNotify
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance

            ' テキストのパラメーターを確認する
            Dim wMessage As String = Me.textNotify.Text
            Dim wZipFileInx As Integer = wMessage.IndexOf("<%ZIPFILE%>")
            Dim wPasswordInx As Integer = wMessage.IndexOf("<%PASSWORD%>")

            ' Each missing placeholder is added to one warning, so if only <%PASSWORD%> is absent,
            ' only that tag is named; answering No keeps the form open with nothing saved.
            If wZipFileInx < 0 OrElse wPasswordInx < 0 Then
                Dim wErr As String = ""
                If wZipFileInx < 0 Then
                    wErr = "<%ZIPFILE%> "
                End If
                If wPasswordInx < 0 Then
                    wErr = wErr & "<%PASSWORD%> "
                End If
                wErr = wErr & "が含まれていませんが良いですか？"
                If MessageBox.Show(Me, wErr, Me.Text, MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            sysIns.PassNotify = wMessage

            ' False overwrites the file instead of appending; the value on the shared instance is
            ' already changed even if this write throws.
            Using sw As StreamWriter = New StreamWriter(sysIns.PassNotifyFile, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                sw.Write(wMessage)
            End Using

            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
