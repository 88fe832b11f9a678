Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports MailItem = Microsoft.Office.Interop.Outlook.MailItem
Imports OlBodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat
Imports Recipient = Microsoft.Office.Interop.Outlook.Recipient

''' <summary>The send check, on mails sent through the host as its compose window sends them.</summary>
Public Class SendTests
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' Recipients become "type:address" strings, so a comparison checks both the order and the
    ''' field each address is in.
    ''' </summary>
    Private Shared Function Recipients(mail As MailItem) As String()
        Return mail.Recipients.Cast(Of Recipient)().Select(Function(r) r.Type & ":" & r.Address).ToArray()
    End Function

    <Fact>
    Public Sub ZipOnSendDraftsThePasswordNotice()
        ' A display-name address sits in To, and two separate files are both named b.csv.
        Dim mail = Host.Compose("Taro <taro@outside.example>", "cc@partner.example", "bcc@outside.example", "資料", "本文",
                                MakeFiles("見積書.txt", "estimate", "b.csv", "1,2") & ";" & MakeFiles("b.csv", "3,4"))
        ' Both options are on by default.
        WhenShown(Of FormZipComp)(Sub(f)
                                      Assert.True(Find(Of CheckBox)(f, "chkAutoPassword").Checked)
                                      Assert.True(Find(Of CheckBox)(f, "chkPasswordMail").Checked)
                                      Click(f, "cmdSend")
                                  End Sub)
        Assert.True(Host.Send(mail))
        Verify()

        Dim zipName = Attached(mail).Single()
        Assert.Matches("^Cre_\d{8}-\d{4}\.zip$", zipName)
        Dim kept = PassRireki.XmlDeserialize(Sys.RirekiFile).ZipRireki.Single()
        Assert.Equal(zipName, kept.ZipFile)
        ' The default password is 10 characters long, and every character comes from one of the
        ' four kinds.
        Assert.Matches("^[a-zA-Z0-9!#$%&'()\[\]+\-*{};:,.?_]{10}$", kept.ZipPass)
        ' The second b.csv is stored as "b(2).csv". The contents stay with their own files, and
        ' the Japanese file name is kept.
        Assert.Equal({"見積書.txt:estimate", "b.csv:1,2", "b(2).csv:3,4"}, ReadZip(mail, kept.ZipPass))
        Assert.Empty(WorkFiles())

        ' The notice is displayed rather than sent. It has the prefixed subject, the same
        ' recipients in the same fields, no attachments and a plain-text body that starts with the
        ' unlicensed header.
        Dim notice = DisplayedMails.Single()
        Assert.Equal("[パスワード通知] 資料", notice.Subject)
        Assert.Equal(Recipients(mail), Recipients(notice))
        Assert.Empty(Attached(notice))
        Assert.Equal(OlBodyFormat.olFormatPlain, notice.BodyFormat)
        Assert.StartsWith("(ライセンス未登録)" & vbCrLf & vbCrLf & "先ほど送信", notice.Body)
        Assert.Contains("[添付ファイル名]" & vbCrLf & zipName & vbCrLf, notice.Body)
        Assert.Contains("[パスワード]" & vbCrLf & kept.ZipPass & vbCrLf, notice.Body)
    End Sub

    <Fact>
    Public Sub TypedPasswordIsUsedAndAnEmptyOneIsRefused()
        Dim mail = Host.Compose("a@outside.example", "", "", "s", "b", MakeFiles("a.txt", "A"))
        Dim warning As List(Of String) = Nothing
        WhenShown(Of FormZipComp)(Sub(f)
                                      ' With automatic off and no password typed, the first send
                                      ' is refused with a warning and the form stays visible.
                                      Find(Of CheckBox)(f, "chkAutoPassword").Checked = False
                                      Find(Of CheckBox)(f, "chkPasswordMail").Checked = False
                                      warning = WhenMessage()
                                      Click(f, "cmdSend")
                                      Assert.True(f.Visible)
                                      Find(Of TextBox)(f, "txtPassword").Text = "Typed#1"
                                      Click(f, "cmdSend")
                                  End Sub)
        ' The typed password opens the zip. Notify is off, so no notice is drafted.
        Assert.True(Host.Send(mail))
        Verify()
        Assert.Equal({"ZIPパスワードを入力するか、自動生成をONにしてください"}, warning)
        Assert.Equal({"a.txt:A"}, ReadZip(mail, "Typed#1"))
        Assert.Empty(DisplayedMails)
    End Sub

    <Fact>
    Public Sub SendUnzippedRegistersTheOutsideDomains()
        ' Sending without zipping keeps the original files. Registering adds each external
        ' recipient domain once, so the two outside.example addresses give a single entry.
        Dim files = MakeFiles("a.txt", "A", "b.txt", "B")
        Dim mail = Host.Compose("x@outside.example; y@outside.example", "z@partner.example", "", "s", "b", files)
        WhenShown(Of FormZipComp)(Sub(f)
                                      Find(Of CheckBox)(f, "chkNonZip").Checked = True
                                      Find(Of CheckBox)(f, "chkRegistDomain").Checked = True
                                      Click(f, "cmdSend")
                                  End Sub)
        Assert.True(Host.Send(mail))
        Verify()
        Assert.Equal({"a.txt", "b.txt"}, Attached(mail))
        Assert.Empty(WorkFiles())
        Assert.Equal({"outside.example", "partner.example"}, ZennetroPpapEnv.XmlDeserialize(Sys.EnvFile).MyDomain)

        ' The next mail, to partner.example, now counts as internal: no dialog appears and its
        ' attachments go out unchanged.
        Dim dialogs = AnyDialog()
        Dim nextMail = Host.Compose("w@partner.example", "", "", "s", "b", files)
        Assert.True(Host.Send(nextMail))
        Assert.Empty(dialogs)
        Assert.Equal({"a.txt", "b.txt"}, Attached(nextMail))
    End Sub

    <Fact>
    Public Sub CancelStopsTheSend()
        ' Cancel makes the send report False and leaves the attachments, the work folder and the
        ' history untouched.
        Dim mail = Host.Compose("x@outside.example", "", "", "s", "b", MakeFiles("a.txt", "A", "b.txt", "B"))
        WhenShown(Of FormZipComp)(Sub(f) Click(f, "cmdCancel"))
        Assert.False(Host.Send(mail))
        Verify()
        Assert.Equal({"a.txt", "b.txt"}, Attached(mail))
        Assert.Empty(WorkFiles())
        Assert.Empty(Sys.Rireki.ZipRireki)
    End Sub

    <Fact>
    Public Sub AnErrorInTheCheckIsShownAndCancels()
        ' The mail is built directly with a recipient of "broken@". The failure is shown as one
        ' message and the send reports False.
        Dim mail = CType(Host.Application.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem), MailItem)
        mail.Recipients.Add("broken@").Resolve()
        mail.Attachments.Add(MakeFiles("a.txt", "A"))
        Dim message = WhenMessage()
        Assert.False(Host.Send(mail))
        Assert.StartsWith("AddInでエラーが発生しました", message.Single())
    End Sub

    <Fact>
    Public Sub MailsThatNeedNoZipPassWithNoDialog()
        ' Three mails pass with no dialog and with their attachments unchanged: one whose
        ' attachment gets the property set below, one to own-domain recipients only, and one whose
        ' only attachment is a password-protected zip.
        Dim dialogs = AnyDialog()
        Dim inline = Host.Compose("x@outside.example", "", "", "s", "b", MakeFiles("logo.png", "P"))
        inline.Attachments(1).PropertyAccessor.SetProperty("http://schemas.microsoft.com/mapi/proptag/0x3712001E", "logo@cid")
        Sys.SysEnv.MyDomain.Add("inside.example")
        Dim inside = Host.Compose("x@inside.example", "y@inside.example", "", "s", "b", MakeFiles("a.txt", "A"))
        Dim encrypted = Host.Compose("x@outside.example", "", "", "s", "b", MakeZip("locked.zip", "pw"))
        For Each mail In {inline, inside, encrypted}
            Dim names = Attached(mail)
            Assert.True(Host.Send(mail))
            Assert.Equal(names, Attached(mail))
        Next
        ' A non-mail item also passes through the send check.
        Assert.True(Host.Application.SendItem(New Microsoft.Office.Interop.Outlook.ContactItem))
        Assert.Empty(dialogs)
        Assert.Empty(WorkFiles())
    End Sub
End Class
