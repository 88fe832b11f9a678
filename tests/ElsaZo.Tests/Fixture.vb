Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports MailItem = Microsoft.Office.Interop.Outlook.MailItem
Imports Attachment = Microsoft.Office.Interop.Outlook.Attachment

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One host for the whole run (the add-in can be loaded once a process), first-run settings for each
''' test, and a user's hands: acting on the dialogs that the code under test opens and waits on.
''' </summary>
Friend Module Fixture
    Private started As OutlookHost
    Private ReadOnly timers As New List(Of Timer)
    Private ReadOnly failures As New List(Of String)
    Private ReadOnly guard As New Timer With {.Interval = 500}
    Private ReadOnly opened As New Dictionary(Of Form, Date)

    ''' <summary>Mails that the add-in displayed (MailItem.Display), since the test began.</summary>
    Friend ReadOnly DisplayedMails As New List(Of MailItem)

    ''' <summary>oyazippapenv.xml as the first start wrote it.</summary>
    Friend StartedEnv As String

    Friend ReadOnly Property Sys As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()

    Friend ReadOnly Property Host As OutlookHost
        Get
            If started Is Nothing Then
                started = New OutlookHost
                StartedEnv = File.ReadAllText(Sys.EnvFile)
                AddHandler started.Application.Inspectors.NewInspector, Sub(i) DisplayedMails.Add(CType(i.CurrentItem, MailItem))
                AddHandler guard.Tick, AddressOf CloseForgotten
                guard.Start()
            End If
            Return started
        End Get
    End Property

    ''' <summary>A dialog that no test answers is closed after a while, so that a run never hangs.</summary>
    Private Sub CloseForgotten(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not opened.ContainsKey(f) Then opened(f) = Date.Now
            If Date.Now - opened(f) > TimeSpan.FromSeconds(20) Then
                failures.Add("Left open: " & f.Text)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Back to a first run: the add-in's files are removed and loaded again.</summary>
    Friend Sub Reset()
        Dim unused = Host
        For Each t In timers
            t.Dispose()
        Next
        timers.Clear()
        failures.Clear()
        DisplayedMails.Clear()
        For Each f In {Sys.EnvFile, Sys.RirekiFile, Sys.PassNotifyFile}
            File.Delete(f)
        Next
        Sys.LoadPpapEnv()
    End Sub

    ''' <summary>Runs act once a matching form is shown. A failure in act closes the dialogs and is kept for Verify.</summary>
    Friend Sub WhenShown(match As Func(Of Form, Boolean), act As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        timers.Add(timer)
        AddHandler timer.Tick,
            Sub()
                Dim form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso match(f))
                If form Is Nothing Then Return
                timer.Stop()
                Try
                    act(form)
                Catch ex As System.Exception
                    failures.Add(ex.ToString())
                    For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
                        f.Close()
                    Next
                End Try
            End Sub
        timer.Start()
    End Sub

    Friend Sub WhenShown(Of T As Form)(act As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    ''' <summary>Answers the next message box with the button of that text; returns where its text will be.</summary>
    Friend Function WhenMessage(Optional answer As String = "OK") As List(Of String)
        Dim seen As New List(Of String)
        WhenShown(Function(f) f.GetType().Name = "MessageBoxForm",
                  Sub(f)
                      seen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                      CType(f.Controls.Cast(Of Control)().First(Function(c) c.Text = answer), Button).PerformClick()
                  End Sub)
        Return seen
    End Function

    ''' <summary>Closes any dialog that shows; returns where their titles will be.</summary>
    Friend Function AnyDialog() As List(Of String)
        Dim seen As New List(Of String)
        WhenShown(Function(f) True, Sub(f)
                                         seen.Add(f.Text)
                                         f.Close()
                                     End Sub)
        Return seen
    End Function

    ''' <summary>Fails with what went wrong inside a dialog.</summary>
    Friend Sub Verify()
        Xunit.Assert.Empty(failures)
    End Sub

    Friend Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Friend Sub Click(form As Form, name As String)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    ''' <summary>Presses a ribbon button in the host, as its main window does.</summary>
    Friend Sub ClickRibbon(name As String)
        Host.Ribbon.Tabs.Single().Groups.Single().Items.OfType(Of Microsoft.Office.Tools.Ribbon.RibbonButton)().Single(Function(b) b.Name = name).PerformClick()
    End Sub

    ''' <summary>Files in a fresh folder; returns their paths joined by ';' as the compose window takes them.</summary>
    Friend Function MakeFiles(ParamArray namesAndTexts As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim paths As New List(Of String)
        For i = 0 To namesAndTexts.Length - 1 Step 2
            paths.Add(Path.Combine(folder, namesAndTexts(i)))
            File.WriteAllText(paths.Last(), namesAndTexts(i + 1))
        Next
        Return String.Join(";", paths)
    End Function

    ''' <summary>A zip holding a.txt, encrypted when a password is given.</summary>
    Friend Function MakeZip(name As String, password As String) As String
        Dim zipPath = Path.Combine(Path.GetDirectoryName(MakeFiles("a.txt", "A")), name)
        Using zip As New Ionic.Zip.ZipFile
            zip.Password = password
            zip.AddEntry("a.txt", "A")
            zip.Save(zipPath)
        End Using
        Return zipPath
    End Function

    ''' <summary>The entries of the mail's one zip, as "name:text", read with the password and Shift_JIS names.</summary>
    Friend Function ReadZip(mail As MailItem, password As String) As String()
        Dim zipPath = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        mail.Attachments(1).SaveAsFile(zipPath)
        Using zip = Ionic.Zip.ZipFile.Read(zipPath, New Ionic.Zip.ReadOptions With {.Encoding = Text.Encoding.GetEncoding("shift_jis")})
            Return zip.Entries.Select(Function(e)
                                          Dim data As New MemoryStream
                                          e.ExtractWithPassword(data, password)
                                          Return e.FileName & ":" & Text.Encoding.UTF8.GetString(data.ToArray())
                                      End Function).ToArray()
        End Using
    End Function

    Friend Function WorkFiles() As String()
        Return Directory.GetFiles(Sys.ZipWorkPath)
    End Function

    Friend Function Attached(mail As MailItem) As String()
        Return mail.Attachments.Cast(Of Attachment)().Select(Function(a) a.FileName).ToArray()
    End Function
End Module
