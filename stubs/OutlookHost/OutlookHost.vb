' Stand-in for Outlook as the add-in's host (Outlook itself is not rebuilt here). It loads ElsaZo through
' the add-in runtime's sequence, shows its ribbon in a main window and sends mail: ItemSend goes to the
' add-in, and a mail that is not cancelled is written to the Sent folder, one folder a mail.
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Public Class OutlookHost
    Public Shared ReadOnly SentFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "OutlookHost", "Sent")

    Public ReadOnly Application As New Microsoft.Office.Interop.Outlook.Application
    Public ReadOnly AddIn As ElsaZo.ThisAddIn
    Public ReadOnly Ribbon As ElsaZo.RibbonMain

    ''' <summary>Loads the add-in as Outlook does: Startup fires, then its ribbon is made and loaded.</summary>
    Public Sub New()
        Dim services As New ServiceContainer
        services.AddService(GetType(Microsoft.Office.Interop.Outlook.Application), Application)
        AddIn = New ElsaZo.ThisAddIn(New Microsoft.Office.Tools.Outlook.Factory, services)
        Dim entry As IEntryPoint = AddIn
        entry.Initialize()
        entry.InitializeDataBindings()
        entry.FinishInitialization()
        Ribbon = New ElsaZo.RibbonMain
        Ribbon.PerformLoad()
    End Sub

    Public Sub Shutdown()
        CType(AddIn, IEntryPoint).OnShutdown()
    End Sub

    ''' <summary>A new mail; addresses and attachment paths are separated by ';'.</summary>
    Public Function Compose(toList As String, ccList As String, bccList As String, subject As String, body As String, attachments As String) As MailItem
        Dim mail = CType(Application.CreateItem(OlItemType.olMailItem), MailItem)
        For Each field In {Tuple.Create(toList, OlMailRecipientType.olTo), Tuple.Create(ccList, OlMailRecipientType.olCC), Tuple.Create(bccList, OlMailRecipientType.olBCC)}
            For Each addr In Split(field.Item1)
                Dim r = mail.Recipients.Add(addr)
                r.Type = field.Item2
                ' An address without '@' fails here, before ItemSend is raised, and ComposeWindow
                ' shows the ArgumentException message in its status line; Outlook lets such a name
                ' stay unresolved until the mail is sent.
                If Not r.Resolve() Then Throw New ArgumentException("宛先を解決できません: " & addr)
            Next
        Next
        mail.Subject = subject
        mail.Body = body
        For Each file In Split(attachments)
            mail.Attachments.Add(file)
        Next
        Return mail
    End Function

    Private Shared Function Split(text As String) As String()
        Return text.Split(";"c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
    End Function

    ''' <summary>Sends the mail; False when the add-in cancelled it. A sent mail goes to the Sent folder.</summary>
    Public Function Send(mail As MailItem) As Boolean
        mail.Send()
        If Not mail.Sent Then Return False
        Dim folder = Path.Combine(SentFolder, Date.Now.ToString("yyyyMMdd-HHmmss-fff"))
        Directory.CreateDirectory(folder)
        Dim lines As New List(Of String)
        For Each kind In {OlMailRecipientType.olTo, OlMailRecipientType.olCC, OlMailRecipientType.olBCC}
            Dim addrs = mail.Recipients.Cast(Of Recipient)().Where(Function(r) r.Type = kind).Select(Function(r) r.Address)
            lines.Add({"To", "CC", "BCC"}(kind - 1) & ": " & String.Join("; ", addrs))
        Next
        lines.Add("Subject: " & mail.Subject)
        lines.Add("")
        lines.Add(mail.Body)
        File.WriteAllLines(Path.Combine(folder, "mail.txt"), lines)
        For Each at As Attachment In mail.Attachments
            at.SaveAsFile(Path.Combine(folder, at.FileName))
        Next
        Return True
    End Function

    <STAThread>
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New MainWindow(New OutlookHost))
    End Sub
End Class

Public Class MainWindow
    Inherits Form

    Public Sub New(host As OutlookHost)
        Text = "Outlook (host example)"
        ClientSize = New Size(420, 150)
        Dim x = 10
        For Each ribbonTab In host.Ribbon.Tabs
            For Each group In ribbonTab.Groups
                Controls.Add(New Label With {.Text = ribbonTab.Label & " / " & group.Label, .Location = New Point(10, 10), .AutoSize = True})
                For Each button In group.Items.OfType(Of Microsoft.Office.Tools.Ribbon.RibbonButton)()
                    Dim ribbonButton = button
                    Dim b As New Button With {.Text = button.Label, .Image = button.Image, .Name = button.Name,
                        .TextImageRelation = TextImageRelation.ImageAboveText, .Location = New Point(x, 35), .Size = New Size(90, 60)}
                    AddHandler b.Click, Sub() ribbonButton.PerformClick()
                    Controls.Add(b)
                    x += 100
                Next
            Next
        Next
        Dim newMail As New Button With {.Text = "新規メール", .Name = "newMail", .Location = New Point(10, 105), .Size = New Size(120, 30)}
        AddHandler newMail.Click, Sub() Call New ComposeWindow(host, Nothing).Show()
        Controls.Add(newMail)
        AddHandler host.Application.Inspectors.NewInspector, Sub(i) Call New ComposeWindow(host, CType(i.CurrentItem, MailItem)).Show()
        AddHandler FormClosed, Sub() host.Shutdown()
    End Sub
End Class

Public Class ComposeWindow
    Inherits Form

    Private ReadOnly fields As New Dictionary(Of String, TextBox)
    Private ReadOnly status As New Label With {.Location = New Point(100, 370), .AutoSize = True}

    ''' <summary>A new mail, or one that the add-in displays, filled from that mail.</summary>
    Public Sub New(host As OutlookHost, mail As MailItem)
        Text = "メッセージ"
        ClientSize = New Size(520, 400)
        Dim y = 10
        For Each field In {"To", "CC", "BCC", "件名", "本文", "添付"}
            Controls.Add(New Label With {.Text = field, .Location = New Point(10, y + 3), .AutoSize = True})
            Dim box As New TextBox With {.Name = field, .Location = New Point(70, y), .Width = 440}
            If field = "本文" Then box.Multiline = True : box.Height = 180 : box.ScrollBars = ScrollBars.Vertical
            Controls.Add(box)
            fields(field) = box
            y += box.Height + 8
        Next
        ' Only the recipients' addresses, the subject and the body are copied into the boxes. The
        ' displayed mail's attachments are not. 送信 then builds a new mail from the boxes, whereas
        ' Outlook's inspector edits and sends the displayed item itself.
        If mail IsNot Nothing Then
            For Each r As Recipient In mail.Recipients
                Dim box = fields({"To", "CC", "BCC"}(r.Type - 1))
                box.Text &= If(box.Text = "", "", "; ") & r.Address
            Next
            fields("件名").Text = mail.Subject
            fields("本文").Text = mail.Body
        End If
        Dim send As New Button With {.Text = "送信", .Name = "send", .Location = New Point(10, 365)}
        AddHandler send.Click, Sub()
                                   Try
                                       If host.Send(host.Compose(fields("To").Text, fields("CC").Text, fields("BCC").Text, fields("件名").Text, fields("本文").Text, fields("添付").Text)) Then
                                           Close()
                                       Else
                                           status.Text = "送信はキャンセルされました"
                                       End If
                                   Catch ex As System.Exception
                                       status.Text = ex.Message
                                   End Try
                               End Sub
        Controls.Add(send)
        Controls.Add(status)
    End Sub
End Class
