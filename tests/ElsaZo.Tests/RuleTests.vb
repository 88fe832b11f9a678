Imports System.IO
Imports Ionic.Zip
Imports Microsoft.Office.Interop.Outlook
Imports Xunit

''' <summary>The rules that the send check rests on, through the add-in's own helpers.</summary>
Public Class RuleTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub PasswordBaseTakesTheKindsOfEachBit()
        Assert.Equal("abcdefghijklmnopqrstuvwxyz", ZennetroPpapUtil.MakePasswordBase(1))
        Assert.Equal("ABCDEFGHIJKLMNOPQRSTUVWXYZ", ZennetroPpapUtil.MakePasswordBase(2))
        Assert.Equal("0123456789", ZennetroPpapUtil.MakePasswordBase(4))
        Assert.Equal("!#$%&'()[]+-*{};:,.?_", ZennetroPpapUtil.MakePasswordBase(8))
        Assert.Equal("abcdefghijklmnopqrstuvwxyz0123456789", ZennetroPpapUtil.MakePasswordBase(5))
        Assert.Equal("", ZennetroPpapUtil.MakePasswordBase(0))
    End Sub

    <Fact>
    Public Sub PasswordHasTheSetLengthFromTheBase()
        Sys.SysEnv.PassLength = 7
        Sys.PassBase = ZennetroPpapUtil.MakePasswordBase(4)
        Dim password = ZennetroPpapUtil.MakePassword()
        Assert.Matches("^[0-9]{7}$", password)
    End Sub
End Class
