Imports System.IO
Imports Ionic.Zip
Imports Microsoft.Office.Interop.Outlook
Imports Xunit

''' <summary>The rules that the send check rests on, through the add-in's own helpers.</summary>
Public Class RuleTests
    ''' <summary>
    ''' xUnit creates a new instance of the class for each test method, so Reset runs once before
    ''' every test below.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub PasswordBaseTakesTheKindsOfEachBit()
        ' The argument is a bit mask: 1 gives lower case, 2 upper case, 4 digits and 8 symbols,
        ' each set returned in a fixed order.
        Assert.Equal("abcdefghijklmnopqrstuvwxyz", ZennetroPpapUtil.MakePasswordBase(1))
        Assert.Equal("ABCDEFGHIJKLMNOPQRSTUVWXYZ", ZennetroPpapUtil.MakePasswordBase(2))
        Assert.Equal("0123456789", ZennetroPpapUtil.MakePasswordBase(4))
        Assert.Equal("!#$%&'()[]+-*{};:,.?_", ZennetroPpapUtil.MakePasswordBase(8))
        ' A mask of 5 is 1 plus 4, so the lower case set comes first and the digits follow, with
        ' nothing in between.
        Assert.Equal("abcdefghijklmnopqrstuvwxyz0123456789", ZennetroPpapUtil.MakePasswordBase(5))
        ' A mask with no bits set yields an empty base.
        Assert.Equal("", ZennetroPpapUtil.MakePasswordBase(0))
    End Sub

    <Fact>
    Public Sub PasswordHasTheSetLengthFromTheBase()
        ' A base of digits only (mask 4) lets the pattern check both the set length of 7 and that
        ' every character comes from the base.
        Sys.SysEnv.PassLength = 7
        Sys.PassBase = ZennetroPpapUtil.MakePasswordBase(4)
        Dim password = ZennetroPpapUtil.MakePassword()
        Assert.Matches("^[0-9]{7}$", password)
    End Sub
End Class

Public Class SendRuleTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub HistoryKeepsTheNewestUpToTheSetCount()
        ' The history limit is 2 and two entries already exist. After one more zip, the saved file
        ' holds "new" first and then "old1", so the newest goes to the front and the oldest
        ' ("old2") is dropped. The result is read back from the history file, which shows that
        ' CreateZip also writes that file.
        Sys.SysEnv.PassRirekiSave = 2
        Sys.Rireki.ZipRireki.Add(New PassInfo With {.ZipPass = "old1"})
        Sys.Rireki.ZipRireki.Add(New PassInfo With {.ZipPass = "old2"})
        Dim mail = Host.Compose("x@outside.example", "", "", "s", "b", MakeFiles("a.txt", "A"))
        ZennetroPpapUtil.CreateZip(mail, ZennetroPpapUtil.CheckAttachFile(mail), "new")
        Assert.Equal({"new", "old1"}, PassRireki.XmlDeserialize(Sys.RirekiFile).ZipRireki.Select(Function(p) p.ZipPass))
    End Sub

    <Fact>
    Public Sub OnlyAnEncryptedZipIsNoZipTarget()
        ' Both zip paths are joined with ";" into one attachment list: one zip has a password and
        ' the other has none.
        Dim mail = Host.Compose("x@outside.example", "", "", "s", "b", MakeZip("locked.zip", "pw") & ";" & MakeZip("open.zip", Nothing))
        Dim list = ZennetroPpapUtil.CheckAttachFile(mail)
        ZennetroPpapUtil.DeleteAttachFile(list)
        ' The password-protected zip is not a compression target, but the open one is.
        Assert.Equal({False, True}, list.FList.Select(Function(f) f.IsCompTarget))
        ' The list as a whole still needs compression, because the open zip does.
        Assert.True(list.IsCompression)
    End Sub

    <Fact>
    Public Sub RecipientsAreSplitByTheirDomain()
        ' With "inside.example" as an own domain, To and Bcc land in the internal list and Cc in
        ' the external one, each tagged with the field it came from.
        Sys.SysEnv.MyDomain.Add("inside.example")
        Dim mail = Host.Compose("a@inside.example", "b@outside.example", "c@inside.example", "s", "b", "")
        Dim list = ZennetroPpapUtil.CheckAddrList(mail)
        Assert.Equal({"AddrTo:a@inside.example", "AddrBcc:c@inside.example"}, list.InternalList.Select(Function(a) a.AddrType.ToString() & ":" & a.Addr))
        Assert.Equal({"AddrCc:b@outside.example"}, list.ExternalList.Select(Function(a) a.AddrType.ToString() & ":" & a.Addr))
    End Sub
End Class
