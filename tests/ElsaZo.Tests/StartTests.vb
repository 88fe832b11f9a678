Imports System.IO
Imports Xunit

Public Class StartTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub HostLoadsSettingsRibbonAndSendCheck()
        ' After start, the environment text holds the default prefix, and the history file and the
        ' work folder exist.
        Assert.Contains("<PrefixZip>Cre_</PrefixZip>", StartedEnv)
        Assert.True(File.Exists(Sys.RirekiFile))
        Assert.True(Directory.Exists(Sys.ZipWorkPath))
        ' There is one ribbon tab, holding one group of two buttons.
        Dim ribbonTab = Host.Ribbon.Tabs.Single()
        Assert.Equal("ZennetroPpap", ribbonTab.Label)
        Assert.Equal({"PW履歴", "設定"}, ribbonTab.Groups.Single().Items.Select(Function(b) b.Label))

        Dim dialogs = AnyDialog()
        ' A mail without attachments is sent with no dialog, while one with an attachment to an
        ' outside address raises the compression dialog and reports False.
        Assert.True(Host.Send(Host.Compose("someone@outside.example", "", "", "no files", "body", "")))
        Assert.Empty(dialogs)
        Assert.False(Host.Send(Host.Compose("someone@outside.example", "", "", "files", "body", MakeFiles("a.txt", "A"))))
        Assert.Equal({"添付ファイル圧縮"}, dialogs)
    End Sub
End Class
