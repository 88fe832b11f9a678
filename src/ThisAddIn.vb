' Outlook add-in that steps in whenever an item is sent: mail with attachments going to at least
' one external recipient is shown a dialog that decides whether the prepared attachments are
' zipped with a password, left alone, or the send is cancelled. Startup loads the shared
' ZennetroPpapSysIns settings once, and the send handler reads its PassNotify template and license
' from that same instance. The send path runs in a fixed order: check attachments, check
' recipients, check files, show the dialog, then zip and optionally draft a password mail, or
' clean up. Any exception cancels the send.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Tools.Outlook

<Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0)> _
<System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.Outlook.OutlookAddInBase

    ''' <summary>
    ''' Runs once when Outlook loads the add-in, so the environment is loaded before any ItemSend
    ''' event reads it.
    ''' </summary>
    Private Sub ThisAddIn_Startup() Handles Me.Startup
        ZennetroPpapSysIns.GetInstance().LoadPpapEnv()
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

    ''' <summary>
    ''' 送信イベントハンドラー
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="cancel"></param>
    Private Sub MyItem_Send(item As Object, ByRef cancel As Boolean) Handles Application.ItemSend

        ' Meeting requests, task requests and other non-mail items fail this cast and go out
        ' untouched.
        Dim myItem = TryCast(item, MailItem) ' 送信するメールアイテム
        If myItem Is Nothing Then
            ' 送信するアイテムがmailItemでない場合、処理を抜ける
            Exit Sub
        End If

        ' The same singleton loaded at startup; it supplies the notification template and license
        ' state used further down.
        Dim oSys = ZennetroPpapSysIns.GetInstance()

        Try
            ' 添付ファイルのない場合
            If Not ZennetroPpapUtil.IsAttachmentFile(myItem) Then
                ' Leaving without touching cancel lets Outlook send the mail as is.
                Exit Sub
            End If
            ' メールの宛先チェック
            Dim addrList = ZennetroPpapUtil.CheckAddrList(myItem)
            ' No external recipients means the mail needs no handling and is sent unchanged.
            If addrList.ExternalList.Count.Equals(0) Then
                Exit Sub
            End If
            ' 添付ファイルのチェック
            Dim attFilelist = ZennetroPpapUtil.CheckAttachFile(myItem)
            ' With nothing to bundle, any files the check prepared are removed before sending
            ' proceeds normally.
            If Not attFilelist.IsCompression Then
                ' 一括圧縮対象の添付ファイルがない場合
                ZennetroPpapUtil.DeleteAttachFile(attFilelist)
                Exit Sub
            End If

            ' 送信チェックフォーム表示
            Dim form = New FormZipComp
            Dim dlgResult = form.ShowDialog()
            ' ZipParam is a plain field, so it can still be read once the form is disposed.
            form.Dispose()
            ' A dialog that closes without filling ZipParam is handled the same as Cancel, so
            ' later lines can rely on ZipParam being set.
            If dlgResult = DialogResult.Cancel OrElse form.ZipParam Is Nothing Then
                ' キャンセルの場合
                '   一括圧縮済みファイルを削除
                ZennetroPpapUtil.DeleteAttachFile(attFilelist)
                '   送信をキャンセル
                cancel = True
                Exit Sub
            End If

            ' Only this branch changes the outgoing mail; the Else branch leaves the attachments
            ' alone and just cleans up.
            If form.ZipParam.IsZipComp Then
                ' 一括圧縮する場合
                '   ZIPパスワード
                Dim strPassword As String = form.ZipParam.ZipPassword
                ' An empty or missing password from the dialog falls back to a generated one, so
                ' the zip and the notice always carry a password.
                If String.IsNullOrEmpty(strPassword) Then
                    ' パスワードの指定がない場合は自動生成
                    strPassword = ZennetroPpapUtil.MakePassword()
                End If
                ' ファイル圧縮
                Dim zipFileNm = ZennetroPpapUtil.CreateZip(myItem, attFilelist, strPassword)

                ' パスワードを別メールで送信
                If form.ZipParam.IsCreatePasswordMail Then
                    ' Records whether Copy worked, because a copied item already has the
                    ' recipients and attachments, while a new item has neither.
                    Dim isSuccess = True
                    Dim newItem As MailItem
                    Try
                        ' 送信メールをコピー
                        newItem = TryCast(myItem.Copy(), MailItem)
                    Catch ex As System.Exception
                        ' コピー出来ないアイテムがあるので、その時は新規に作成する
                        newItem = TryCast(Application.CreateItem(OlItemType.olMailItem), MailItem)
                        ' A freshly created item has no recipients, so the later CopyAddrList call
                        ' supplies them.
                        isSuccess = False
                    End Try
                    ' A plain-text body keeps the literal template text and password from being
                    ' changed by HTML formatting.
                    newItem.BodyFormat = OlBodyFormat.olFormatPlain
                    If Not isSuccess Then
                        ' 正常にコピーされていない場合
                        ' 宛先のコピー
                        ZennetroPpapUtil.CopyAddrList(myItem, newItem)
                    End If
                    ' メール件名
                    newItem.Subject = "[パスワード通知] " & myItem.Subject
                    ' メール本文
                    Dim strBody As String
                    ' Placeholders are swapped by plain text replacement; for a template like
                    ' "<%ZIPFILE%> / <%PASSWORD%>", zip name a.zip and password p1 give "a.zip /
                    ' p1".
                    strBody = oSys.PassNotify _
                        .Replace("<%ZIPFILE%>", zipFileNm) _
                        .Replace("<%PASSWORD%>", strPassword)
                    ' Without a registered license, a fixed notice and a blank line are put ahead
                    ' of the same body.
                    If oSys.license.IsLicense Then
                        newItem.Body = strBody
                    Else
                        newItem.Body = "(ライセンス未登録)" & vbCrLf & vbCrLf & strBody
                    End If
                    ' Only a copied item holds the original attachments, which must not travel
                    ' with the password.
                    If isSuccess Then
                        ' 添付ファイルの削除
                        For i = newItem.Attachments.Count - 1 To 0 Step -1
                            ' Outlook's Attachments collection is 1-based, hence i + 1, and
                            ' deleting from the end keeps the remaining indexes valid; with Count
                            ' 3 this removes items 3, 2, then 1.
                            newItem.Attachments(i + 1).Delete()
                        Next
                    End If
                    ' メールを表示
                    newItem.Display()
                End If
            Else
                ' 一括圧縮しない場合
                If form.ZipParam.IsRegistDomain Then
                    ' 信頼済みドメインとして登録
                    ZennetroPpapUtil.RegistDomain(addrList)
                End If
                ' 一括圧縮済みファイルを削除
                ZennetroPpapUtil.DeleteAttachFile(attFilelist)
            End If

        Catch ex As System.Exception
            ' エラーが発生した場合
            MessageBox.Show("AddInでエラーが発生しました" & vbCrLf & ex.Message)
            ' Any failure holds the mail back rather than letting it go out half processed.
            cancel = True
        End Try

    End Sub

    Friend WithEvents CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection
    ''' <summary>
    ''' Assigned in Initialize, and the WithEvents binding hooks ItemSend to MyItem_Send once it is
    ''' set.
    ''' </summary>
    Friend WithEvents Application As Microsoft.Office.Interop.Outlook.Application

#Region "VSTO が生成したコード"

    <DebuggerNonUserCode()> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub New(factory As Microsoft.Office.Tools.Outlook.Factory, serviceProvider As IServiceProvider)
        ' Globals.Factory is set right after the base constructor, before Initialize, because
        ' InitializeControls uses it to build the task pane collection.
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")

        Globals.Factory = factory
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Must come first, as the Application field, and so the ItemSend wiring, depends on this
        ' host item.
        Me.Application = Me.GetHostItem(Of Microsoft.Office.Interop.Outlook.Application)(GetType(Microsoft.Office.Interop.Outlook.Application), "Application")

        Globals.ThisAddIn = Me

        System.Windows.Forms.Application.EnableVisualStyles()

        ' Order matters: InitializeControls creates CustomTaskPanes, which the BeginInit and
        ' EndInit calls in data binding later use.
        InitializeCachedData()
        InitializeControls()
        InitializeComponents()
        InitializeData()
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Sub FinishInitialization()
        ' Raises the Startup event, which runs ThisAddIn_Startup and loads the settings.
        Me.OnStartup()
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Sub InitializeDataBindings()
        ' BindToData runs between BeginInit and EndInit so that the base object and the task panes
        ' finish initializing together.
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub InitializeCachedData()
        ' Cached data is filled only when a data host exists and its cache is already initialized;
        ' otherwise nothing happens.
        If (Not (Me.DataHost) Is Nothing) AndAlso Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub InitializeData()
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub BindToData()
    End Sub

    <DebuggerNonUserCode()> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Private Sub StartCaching(MemberName As String)
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <DebuggerNonUserCode()> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Private Sub StopCaching(MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <DebuggerNonUserCode()> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Private Function IsCached(MemberName As String) As Boolean
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub BeginInitialization()
        MyBase.BeginInit()
        ' CustomTaskPanes must already exist here, which InitializeControls ensures.
        Me.CustomTaskPanes.BeginInit()
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub EndInitialization()
        ' Ends in the reverse order of BeginInitialization: the task panes first, then the base
        ' object.
        Me.CustomTaskPanes.EndInit()
        MyBase.EndInit()
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub InitializeControls()
        Me.CustomTaskPanes = Globals.Factory.CreateCustomTaskPaneCollection(Nothing, Nothing, "CustomTaskPanes", "CustomTaskPanes", Me)
    End Sub

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub InitializeComponents()

    End Sub

    <DebuggerNonUserCode()> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Private Function NeedsFill(MemberName As String) As Boolean
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <DebuggerNonUserCode()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Sub OnShutdown()
        ' The task panes are disposed before the base shutdown runs.
        Me.CustomTaskPanes.Dispose()
        MyBase.OnShutdown()
    End Sub

#End Region

End Class
