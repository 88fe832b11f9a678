Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>The screens behind the ribbon buttons, opened as a user opens them.</summary>
Public Class ScreenTests
    ''' <summary>
    ''' The notice template file is read back with this encoding, so the assertions compare the text
    ''' as it was stored in Shift JIS.
    ''' </summary>
    Private Shared ReadOnly ShiftJis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")

    ''' <summary>
    ''' A new instance is made per test, so every test starts after a fresh Reset.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>Opens the settings screen from the ribbon and, inside it, acts on the screen that opens next.</summary>
    Private Shared Sub FromSettings(Of T As Form)(open As Action(Of FormZennetroPpapEnv), act As Action(Of T))
        ' The handler for the second screen is registered before open runs, because WhenShown is
        ' always set up before the step that brings up the form. Cancel then closes the settings
        ' screen without saving it.
        WhenShown(Of FormZennetroPpapEnv)(Sub(env)
                                               WhenShown(act)
                                               open(env)
                                               Click(env, "cmdCancel")
                                           End Sub)
        ClickRibbon("cmdEnv")
        Verify()
    End Sub

    <Fact>
    Public Sub SettingsScreenSavesWhatTheNextZipUses()
        ' These first checks read the defaults after Reset: prefix "Cre_", automatic and notify
        ' both on, all four password kinds checked, length 10 and history count 20, with the
        ' unlicensed label showing.
        WhenShown(Of FormZennetroPpapEnv)(Sub(f)
                                               Assert.Equal("Cre_", Find(Of TextBox)(f, "textZipPrefix").Text)
                                               Assert.True(Find(Of RadioButton)(f, "radioAuto").Checked AndAlso Find(Of RadioButton)(f, "radioMake").Checked)
                                               Assert.All({"chkLower", "chkUpper", "chkNumber", "chkKigo"}, Sub(n) Assert.True(Find(Of CheckBox)(f, n).Checked))
                                               Assert.Equal({"10", "20"}, {Find(Of TextBox)(f, "textPassLength").Text, Find(Of TextBox)(f, "textRirekiCount").Text})
                                               Assert.True(Find(Of Label)(f, "lbl_LicenseNo").Visible)
                                               ' The padded domain is added twice. The saved list
                                               ' ends up holding only "partner.example", so adding
                                               ' trims the text and skips a domain that is already
                                               ' there.
                                               Find(Of TextBox)(f, "textAddDomain").Text = " partner.example "
                                               Click(f, "cmdAddDomain")
                                               Click(f, "cmdAddDomain")
                                               Find(Of TextBox)(f, "textZipPrefix").Text = "Abc_"
                                               Find(Of RadioButton)(f, "radioManual").Checked = True
                                               Find(Of RadioButton)(f, "radioNonMake").Checked = True
                                               ' Unchecking upper case and symbols leaves lower
                                               ' case (1) plus digits (4), which is saved below as
                                               ' a PassKind of 5.
                                               Find(Of CheckBox)(f, "chkUpper").Checked = False
                                               Find(Of CheckBox)(f, "chkKigo").Checked = False
                                               Find(Of TextBox)(f, "textPassLength").Text = "6"
                                               Find(Of TextBox)(f, "textRirekiCount").Text = "5"
                                               Click(f, "cmdSave")
                                           End Sub)
        ClickRibbon("cmdEnv")
        Verify()
        Dim saved = ZennetroPpapEnv.XmlDeserialize(Sys.EnvFile)
        Assert.Equal({"partner.example"}, saved.MyDomain)
        ' From left to right, these are the prefix, radioManual (automatic off), radioNonMake
        ' (notify off), the kind mask, the length and the history count.
        Assert.Equal({"Abc_", "False", "False", "5", "6", "5"},
                     {saved.PrefixZip, saved.DefPassAuto, saved.DefPassMail, saved.PassKind, saved.PassLength, saved.PassRirekiSave}.Select(AddressOf Convert.ToString))

        ' The next send shows the saved values at work. Both checkboxes start off, and once
        ' automatic is switched back on, the password is 6 characters long and uses only lower
        ' case letters and digits.
        Dim mail = Host.Compose("x@outside.example", "", "", "s", "b", MakeFiles("a.txt", "A"))
        WhenShown(Of FormZipComp)(Sub(f)
                                      Assert.False(Find(Of CheckBox)(f, "chkAutoPassword").Checked)
                                      Assert.False(Find(Of CheckBox)(f, "chkPasswordMail").Checked)
                                      Find(Of CheckBox)(f, "chkAutoPassword").Checked = True
                                      Click(f, "cmdSend")
                                  End Sub)
        Assert.True(Host.Send(mail))
        Verify()
        ' The zip name now starts with the new prefix instead of "Cre_".
        Assert.StartsWith("Abc_", Attached(mail).Single())
        Assert.Matches("^[a-z0-9]{6}$", Sys.Rireki.ZipRireki.Single().ZipPass)
    End Sub

    <Fact>
    Public Sub SettingsScreenRefusesWrongValuesAndCancelSavesNothing()
        ' The file text is kept so the test can show that nothing was written, even after several
        ' refused saves and a cancel.
        Dim before = File.ReadAllText(Sys.EnvFile)
        Dim messages As New List(Of String)
        WhenShown(Of FormZennetroPpapEnv)(Sub(f)
                                               ' Each refusal applies one bad change, starts
                                               ' collecting messages before clicking save, and
                                               ' checks that the form stayed open (DialogResult
                                               ' None). It then undoes the change, so the next bad
                                               ' value is tested on its own.
                                               Dim refuse = Sub(change As Action, undo As Action)
                                                                change()
                                                                Dim seen = WhenMessage()
                                                                Click(f, "cmdSave")
                                                                messages.AddRange(seen)
                                                                Assert.Equal(DialogResult.None, f.DialogResult)
                                                                undo()
                                                            End Sub
                                               ' The bad values are a space-only prefix, a length
                                               ' and a history count that are not numbers, and a
                                               ' count of 101, which is refused while the default
                                               ' of 20 is accepted.
                                               For Each bad In {Tuple.Create("textZipPrefix", " "), Tuple.Create("textPassLength", "six"), Tuple.Create("textRirekiCount", "x"), Tuple.Create("textRirekiCount", "101")}
                                                   Dim box = Find(Of TextBox)(f, bad.Item1)
                                                   Dim good = box.Text
                                                   refuse(Sub() box.Text = bad.Item2, Sub() box.Text = good)
                                               Next
                                               Dim kinds = {"chkLower", "chkUpper", "chkNumber", "chkKigo"}.Select(Function(n) Find(Of CheckBox)(f, n)).ToArray()
                                               ' Clearing every password kind is refused as well;
                                               ' all four are checked again afterwards.
                                               refuse(Sub() Array.ForEach(kinds, Sub(c) c.Checked = False), Sub() Array.ForEach(kinds, Sub(c) c.Checked = True))

                                               ' The domain list is edited on screen only: two
                                               ' domains are added, the first is selected and
                                               ' deleted, and "b.example" is left.
                                               Dim domains = Find(Of ListBox)(f, "lboxDomain")
                                               Find(Of TextBox)(f, "textAddDomain").Text = "a.example"
                                               Click(f, "cmdAddDomain")
                                               Find(Of TextBox)(f, "textAddDomain").Text = "b.example"
                                               Click(f, "cmdAddDomain")
                                               domains.SelectedIndex = 0
                                               Click(f, "cmdDelDomain")
                                               Assert.Equal({"b.example"}, domains.Items.Cast(Of String)())
                                               ' Cancelling after these edits keeps both the
                                               ' settings file and the in-memory domain list
                                               ' unchanged, as the last two assertions show.
                                               Click(f, "cmdCancel")
                                           End Sub)
        ClickRibbon("cmdEnv")
        Verify()
        ' There is one message per refused save, in the same order as the changes above.
        Assert.Equal({"ファイル名Prefixを指定してください", "パスワード桁数は数値で指定してください", "パスワード履歴保存件数は数値で指定してください",
                      "パスワード履歴保存件数の上限は100です", "パスワード種別は1つ以上指定してください"}, messages)
        Assert.Equal(before, File.ReadAllText(Sys.EnvFile))
        Assert.Empty(Sys.SysEnv.MyDomain)
    End Sub

    <Fact>
    Public Sub TemplateScreenSavesTheNextNotice()
        Dim template = "パスワード: <%PASSWORD%> ファイル: <%ZIPFILE%>"
        ' The template screen is opened from the settings screen, and the settings screen is
        ' cancelled once the template screen closes.
        FromSettings(Of FormPassNotify)(Sub(env) Click(env, "cmdTemplate"),
                                        Sub(f)
                                            ' The text box opens with the template that is
                                            ' currently loaded.
                                            Assert.Equal(Sys.PassNotify, Find(Of TextBox)(f, "textNotify").Text)
                                            Find(Of TextBox)(f, "textNotify").Text = template
                                            Click(f, "cmdSave")
                                        End Sub)
        Assert.Equal(template, File.ReadAllText(Sys.PassNotifyFile, ShiftJis))

        Dim mail = Host.Compose("x@outside.example", "", "", "s", "b", MakeFiles("a.txt", "A"))
        ' The defaults are accepted, so the password is generated and a notice is drafted.
        WhenShown(Of FormZipComp)(Sub(f) Click(f, "cmdSend"))
        Assert.True(Host.Send(mail))
        ' The notice body is the unlicensed header, a blank line, and then the template with both
        ' placeholders filled in. The password comes from history entry 0, which is the newest
        ' entry.
        Assert.Equal("(ライセンス未登録)" & vbCrLf & vbCrLf & "パスワード: " & Sys.Rireki.ZipRireki(0).ZipPass & " ファイル: " & Attached(mail).Single(),
                     DisplayedMails.Single().Body)
    End Sub

    <Fact>
    Public Sub TemplateWithoutAPlaceholderAsksFirst()
        FromSettings(Of FormPassNotify)(Sub(env) Click(env, "cmdTemplate"),
                                        Sub(f)
                                            Find(Of TextBox)(f, "textNotify").Text = "no placeholders"
                                            ' Answering No to the question keeps the form open,
                                            ' and the template file is not created.
                                            Dim asked = WhenMessage("No")
                                            Click(f, "cmdSave")
                                            Assert.Equal({"<%ZIPFILE%> <%PASSWORD%> が含まれていませんが良いですか？"}, asked)
                                            Assert.Equal(DialogResult.None, f.DialogResult)
                                            Assert.False(File.Exists(Sys.PassNotifyFile))
                                            ' With one placeholder present, the question names
                                            ' only the missing one; answering Yes lets the save go
                                            ' through.
                                            Find(Of TextBox)(f, "textNotify").Text = "only <%PASSWORD%>"
                                            asked = WhenMessage("Yes")
                                            Click(f, "cmdSave")
                                            Assert.Equal({"<%ZIPFILE%> が含まれていませんが良いですか？"}, asked)
                                        End Sub)
        Assert.Equal("only <%PASSWORD%>", File.ReadAllText(Sys.PassNotifyFile, ShiftJis))
    End Sub

    <Fact>
    Public Sub LicenceScreenRefusesAWrongKey()
        ' The labels are read inside the settings handler after the licence screen has closed,
        ' because the settings screen is gone by the time the assertions run.
        Dim labels As Boolean() = Nothing
        FromSettings(Of FormPPapLicense)(Sub(env)
                                             Dim link = Find(Of LinkLabel)(env, "linkRegistLicense")
                                             ' OnLinkClicked is not public, so it is invoked
                                             ' through reflection with the first link. This raises
                                             ' LinkClicked as a user's click would.
                                             GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                                             labels = {Find(Of Label)(env, "lbl_LicenseNo").Visible, Find(Of Label)(env, "lbl_LicenseOK").Visible}
                                         End Sub,
                                         Sub(f)
                                             Find(Of TextBox)(f, "textLicense").Text = "WRONG-KEY"
                                             Dim refused = WhenMessage()
                                             ' A wrong key brings up one message and leaves the
                                             ' form open, so it has to be cancelled.
                                             Click(f, "cmdRegist")
                                             Assert.Equal({"ライセンスキーが不正です"}, refused)
                                             Assert.Equal(DialogResult.None, f.DialogResult)
                                             Click(f, "cmdCancel")
                                         End Sub)
        Assert.Equal({True, False}, labels)
        ' No licence is set and no licence file exists after the refusal.
        Assert.False(Sys.license.IsLicense)
        Assert.False(File.Exists(ZennetroPpapUtil.LicenseFile()))
    End Sub

    <Fact>
    Public Sub HistoryScreenListsNewestFirstAndCopiesThePassword()
        ' Two zips are made directly, "first" and then "second", and each adds one history entry.
        For Each password In {"first", "second"}
            Dim mail = Host.Compose("x@outside.example", "", "", "s", "b", MakeFiles("a.txt", "A"))
            ZennetroPpapUtil.CreateZip(mail, ZennetroPpapUtil.CheckAttachFile(mail), password)
        Next
        ' The clipboard is seeded so that a copy with no row selected shows up as no change.
        Clipboard.SetText("before")
        WhenShown(Of FormPassRireki)(Sub(f)
                                         Dim list = Find(Of ListView)(f, "lviewRireki")
                                         ' Each row becomes its sub-item texts in order: time, zip
                                         ' file name and password.
                                         Dim rows = list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToArray()
                                         ' The newest entry is listed first.
                                         Assert.Equal({"second", "first"}, rows.Select(Function(r) r(2)))
                                         Assert.Matches("^\d{4}/\d{2}/\d{2} \d{2}:\d{2}$", rows(0)(0))
                                         Assert.Equal(Sys.Rireki.ZipRireki(0).ZipFile, rows(0)(1))
                                         ' Copying with nothing selected leaves the clipboard as
                                         ' it was; once the second row is selected, copying puts
                                         ' its password there.
                                         Click(f, "cmdCopy")
                                         Assert.Equal("before", Clipboard.GetText())
                                         list.Items(1).Selected = True
                                         Click(f, "cmdCopy")
                                         Assert.Equal("first", Clipboard.GetText())
                                         Click(f, "cmdEnd")
                                     End Sub)
        ClickRibbon("cmdRireki")
        Verify()
    End Sub
End Class
