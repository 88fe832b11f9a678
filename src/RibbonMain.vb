' Opens the dialogs behind the two ribbon buttons: cmdEnv shows FormZennetroPpapEnv and cmdRireki
' shows FormPassRireki, each modally. Both handlers report any exception from building or showing
' the form in a message box instead of letting it escape, and both dispose the form in Finally.
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms

Public Class RibbonMain

    Private Sub RibbonMain_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdEnv_Click(sender As Object, e As RibbonControlEventArgs) Handles cmdEnv.Click
        Dim frm As FormZennetroPpapEnv = Nothing

        Try
            frm = New FormZennetroPpapEnv()
            frm.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' frm is still Nothing when the constructor threw, so this check keeps Finally from
            ' failing on Dispose.
            If frm IsNot Nothing Then
                frm.Dispose()
                frm = Nothing
            End If
        End Try
    End Sub

    Private Sub cmdRireki_Click(sender As Object, e As RibbonControlEventArgs) Handles cmdRireki.Click
        Dim frm As FormPassRireki = Nothing

        Try
            frm = New FormPassRireki()
            frm.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If frm IsNot Nothing Then
                frm.Dispose()
                frm = Nothing
            End If
        End Try
    End Sub
End Class
