' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook), which can't be had here.
' Outlook itself is not rebuilt: only the members that the add-in and the host example call are here,
' kept in memory. Sending a mail raises Application.ItemSend and goes ahead only when Cancel stays False.
Imports System.IO

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Enum OlBodyFormat
        olFormatUnspecified = 0
        olFormatPlain = 1
        olFormatHTML = 2
    End Enum

    Public Enum OlAttachmentType
        olByValue = 1
        olOLE = 6
    End Enum

    Public Enum OlMailRecipientType
        olTo = 1
        olCC = 2
        olBCC = 3
    End Enum

    Public Enum OlAddressEntryUserType
        olOutlookContactAddressEntry = 10
        olSmtpAddressEntry = 30
    End Enum

    Public Class Application
        Public Event ItemSend(Item As Object, ByRef Cancel As Boolean)

        Public ReadOnly Property Inspectors As New Inspectors

        ''' <summary>
        ''' ItemType is not looked at here: every call returns a new MailItem tied to this
        ''' Application, whereas Outlook creates an item of the requested type.
        ''' </summary>
        Public Function CreateItem(ItemType As OlItemType) As Object
            Return New MailItem(Me)
        End Function

        ''' <summary>Raises ItemSend for an item; True when nobody cancelled, so the item may go out.</summary>
        Public Function SendItem(Item As Object) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent ItemSend(Item, cancel)
            Return Not cancel
        End Function
    End Class

    Public Class Inspectors
        Public Event NewInspector(Inspector As Inspector)

        Friend Sub Open(item As Object)
            RaiseEvent NewInspector(New Inspector With {.CurrentItem = item})
        End Sub
    End Class

    Public Class Inspector
        Public Property CurrentItem As Object
    End Class

    Public Class Explorer
    End Class

    Public Class MailItem
        Public ReadOnly Property Application As Application
        Public ReadOnly Property Recipients As New Recipients
        Public ReadOnly Property Attachments As New Attachments
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Property BodyFormat As OlBodyFormat = OlBodyFormat.olFormatHTML
        Public ReadOnly Property Sent As Boolean

        Friend Sub New(app As Application)
            Application = app
        End Sub

        Public Function Copy() As Object
            Dim item As New MailItem(Application)
            For Each r As Recipient In Recipients
                Dim copied = item.Recipients.Add(r.Name & " <" & r.Address & ">")
                copied.Type = r.Type
                copied.Resolve()
            Next
            For Each at As Attachment In Attachments
                item.Attachments.Add(at.Copy(item.Attachments))
            Next
            item.Subject = Subject
            item.Body = Body
            item.BodyFormat = BodyFormat
            Return item
        End Function

        Public Sub Display()
            ' Display opens no window here: it only raises Inspectors.NewInspector with this item
            ' as CurrentItem, and what appears depends on the handlers. Outlook opens its own
            ' inspector window.
            Application.Inspectors.Open(Me)
        End Sub

        Public Sub Send()
            _Sent = Application.SendItem(Me)
        End Sub
    End Class

    Public Class PropertyAccessor
        Private ReadOnly values As New Dictionary(Of String, Object)

        ''' <summary>A property that was never set raises an error, as Outlook's does.</summary>
        Public Function GetProperty(SchemaName As String) As Object
            Dim value As Object = Nothing
            If Not values.TryGetValue(SchemaName, value) Then Throw New System.Runtime.InteropServices.COMException("プロパティ """ & SchemaName & """ が不明か、見つかりません。")
            Return value
        End Function

        Public Sub SetProperty(SchemaName As String, Value As Object)
            values(SchemaName) = Value
        End Sub

        Friend Sub CopyTo(other As PropertyAccessor)
            For Each pair In values
                other.values(pair.Key) = pair.Value
            Next
        End Sub
    End Class

    Public Class Attachments
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Attachment)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>1-based, as in Outlook.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As Attachment
            Get
                Return List(Index - 1)
            End Get
        End Property

        ''' <summary>Keeps its own copy of the file's bytes, so the file may be deleted afterwards.</summary>
        Public Function Add(Source As Object, Optional Type As Object = Nothing, Optional Position As Object = Nothing, Optional DisplayName As Object = Nothing) As Attachment
            Dim at As New Attachment(Me, File.ReadAllBytes(CStr(Source)))
            ' Here a DisplayName replaces the FileName, which otherwise is the last part of the
            ' source path, and Position is not used. In Outlook, DisplayName sets the separate
            ' DisplayName property and FileName keeps the source file's name.
            at.FileName = If(DisplayName Is Nothing, Path.GetFileName(CStr(Source)), CStr(DisplayName))
            If Type IsNot Nothing Then at.Type = CType(Type, OlAttachmentType)
            Return Add(at)
        End Function

        Friend Function Add(at As Attachment) As Attachment
            List.Add(at)
            Return at
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Attachment
        Private ReadOnly owner As Attachments
        Private ReadOnly data As Byte()

        Public Property FileName As String
        Public Property Type As OlAttachmentType = OlAttachmentType.olByValue
        Public ReadOnly Property PropertyAccessor As New PropertyAccessor

        ''' <summary>A plain attachment: it has neither attach flags (0x3714) nor a content ID (0x3712).</summary>
        Friend Sub New(owner As Attachments, data As Byte())
            Me.owner = owner
            Me.data = data
        End Sub

        Friend Function Copy(newOwner As Attachments) As Attachment
            Dim at As New Attachment(newOwner, data) With {.FileName = FileName, .Type = Type}
            PropertyAccessor.CopyTo(at.PropertyAccessor)
            Return at
        End Function

        Public Sub SaveAsFile(Path As String)
            File.WriteAllBytes(Path, data)
        End Sub

        Public Sub Delete()
            owner.List.Remove(Me)
        End Sub
    End Class

    Public Class Recipients
        Implements IEnumerable

        Private ReadOnly list As New List(Of Recipient)

        Public Function Add(Name As String) As Recipient
            Dim r As New Recipient With {.Name = Name}
            list.Add(r)
            Return r
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Recipient
        Public Property Name As String
        Public Property Type As Integer = OlMailRecipientType.olTo
        Public ReadOnly Property AddressEntry As AddressEntry
        Public ReadOnly Property PropertyAccessor As New PropertyAccessor

        Public ReadOnly Property Address As String
            Get
                Return If(AddressEntry Is Nothing, Nothing, AddressEntry.Address)
            End Get
        End Property

        ''' <summary>Reads "Name &lt;address&gt;" or a bare address into the name and an SMTP address entry.</summary>
        Public Function Resolve() As Boolean
            ' Resolution here only parses text: for "x <a@b>" the Name becomes x and the address
            ' a@b, a bare "a@b" gives a@b for both, and any text without '@' fails. Outlook
            ' resolves names against its address books.
            Dim text = Name.Trim()
            Dim address = text
            Dim open = text.LastIndexOf("<"c)
            If open >= 0 AndAlso text.EndsWith(">") Then
                address = text.Substring(open + 1, text.Length - open - 2).Trim()
                Name = text.Substring(0, open).Trim()
                If Name = "" Then Name = address
            End If
            If Not address.Contains("@") Then Return False
            _AddressEntry = New AddressEntry With {.Address = address}
            Return True
        End Function
    End Class

    Public Class AddressEntry
        Public Property Address As String
        Public Property Type As String = "SMTP"
        Public Property AddressEntryUserType As OlAddressEntryUserType = OlAddressEntryUserType.olSmtpAddressEntry

        ''' <summary>The stand-in's entries are plain SMTP addresses with no contact behind them.</summary>
        Public Function GetContact() As ContactItem
            Return Nothing
        End Function
    End Class

    Public Class ContactItem
        Public Property Email1AddressType As String = "SMTP"
        Public ReadOnly Property PropertyAccessor As New PropertyAccessor
    End Class

End Namespace
