' Prepares an outgoing mail for password-protected zipping. CheckAttachFile saves the mail's real
' (non-inline) attachments to the work folder and marks those that are not already encrypted zips.
' CheckAddrList sorts the recipients into internal and external by domain. CreateZip packs the
' saved files under a password, records the password in the history file and replaces the mail's
' real attachments with the one zip. The other helpers copy recipients between mails, add external
' domains to the settings, build password alphabets, and derive the settings folder, the licence
' path and the licence string.
Imports Ionic.Zip
Imports System.Text
Imports System.IO
Imports System.Management
Imports System.Xml.Serialization

''' <summary>
''' Shared helpers for zipping attachments, sorting recipients, making passwords and building the
''' licence key. Most of them read settings and paths from the ZennetroPpapSysIns singleton.
''' </summary>
Public Class ZennetroPpapUtil

    ''' <summary>
    ''' 添付ファイルの有無チェック
    ''' </summary>
    ''' <param name="mItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsAttachmentFile(ByVal mItem As Microsoft.Office.Interop.Outlook.MailItem) As Boolean
        Dim ret As Boolean = False
        Dim cnt As Integer = 0
        ' Only attachments that IsAttachEmbedded rejects are counted, so a mail carrying nothing
        ' but inline images returns False.
        For Each at As Microsoft.Office.Interop.Outlook.Attachment In mItem.Attachments
            If Not IsAttachEmbedded(at) Then
                cnt = cnt + 1
            End If
        Next
        If cnt > 0 Then ret = True

        Return ret
    End Function

    ''' <summary>
    ''' 添付ファイルを検査する
    ''' </summary>
    ''' <param name="mItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CheckAttachFile(ByVal mItem As Microsoft.Office.Interop.Outlook.MailItem) As AttachFileList
        ' Starts empty with IsCompression False; a mail with no real attachments returns exactly
        ' that.
        Dim rets As New AttachFileList
        Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()

        For Each at As Microsoft.Office.Interop.Outlook.Attachment In mItem.Attachments
            If IsAttachEmbedded(at) Then Continue For

            ' ZipWorkPath is joined with no separator, so it must end with one. Each attachment is
            ' written to disk here, and DeleteAttachFile or CreateZip must remove it later.
            ' A name that an earlier attachment of this mail already took gets a number, e.g. a(2).txt.
            Dim path As String = sysIns.ZipWorkPath & at.FileName
            Dim seq As Integer = 1
            ' Names are compared case-insensitively, as Windows paths are. For example, a third
            ' attachment named a.txt first tries a(2).txt, finds it taken, and is saved as
            ' a(3).txt.
            While rets.FList.Exists(Function(f) String.Equals(f.FName, path, StringComparison.OrdinalIgnoreCase))
                seq = seq + 1
                path = sysIns.ZipWorkPath & System.IO.Path.GetFileNameWithoutExtension(at.FileName) & "(" & seq & ")" & System.IO.Path.GetExtension(at.FileName)
            End While
            at.SaveAsFile(path)
            Dim fInfo As New AttachFileInfo
            fInfo.FName = path
            ' Already-encrypted zips stay in FList and are still packed by CreateZip; the flag
            ' only decides whether IsCompression turns True.
            fInfo.IsCompTarget = Not IsPpap(path)
            If fInfo.IsCompTarget Then
                rets.IsCompression = True
            End If
            rets.FList.Add(fInfo)
        Next

        Return rets
    End Function

    ''' <summary>
    ''' An attachment counts as part of the body if it has nonzero attach flags, a content ID, or
    ''' is an OLE object. Any one of these tests is enough. A property that the attachment
    ''' does not have counts as not set.
    ''' </summary>
    Private Shared Function IsAttachEmbedded(ByVal at As Microsoft.Office.Interop.Outlook.Attachment) As Boolean
        Dim PR_ATTACH_FLAGS As String = "http://schemas.microsoft.com/mapi/proptag/0x37140003"
        Dim PR_ATTACH_CONTENT_ID As String = "http://schemas.microsoft.com/mapi/proptag/0x3712001E"
        Dim ret As Boolean = False
        Dim flags As Integer = 0
        Dim cid As String = ""

        ' GetProperty raises an error for a property that the attachment does not have.
        Try
            ' A value that is not a boxed Integer also throws on DirectCast; the Catch absorbs
            ' that as well and leaves flags at 0.
            flags = DirectCast(at.PropertyAccessor.GetProperty(PR_ATTACH_FLAGS), Integer)
        Catch ex As Exception
        End Try
        If Not flags.Equals(0) Then ret = True
        Try
            cid = DirectCast(at.PropertyAccessor.GetProperty(PR_ATTACH_CONTENT_ID), String)
        Catch ex As Exception
        End Try
        If String.IsNullOrEmpty(cid) = False Then ret = True
        If at.Type = Microsoft.Office.Interop.Outlook.OlAttachmentType.olOLE Then ret = True    'インライン画像

        Return ret
    End Function

    ''' <summary>
    ''' Removes every saved copy listed in fList. File.Delete ignores a file that is already gone,
    ''' but any exception, such as a locked file, stops the loop and leaves the later files on disk.
    ''' </summary>
    Public Shared Sub DeleteAttachFile(ByVal fList As AttachFileList)
        For Each finfo As AttachFileInfo In fList.FList
            File.Delete(finfo.FName)
        Next
    End Sub

    Private Shared Function IsPpap(ByVal fname As String) As Boolean
        Dim ret As Boolean = False

        Try
            ' Reads the first eight bytes of a zip local file header: a four-byte signature, a
            ' two-byte version field and a two-byte general-purpose flag. Any I/O error leaves ret
            ' False.
            Dim header As Byte() = New Byte(3) {}
            Dim vremain As Byte() = New Byte(1) {}
            Dim bitfg As Byte() = New Byte(1) {}
            Using fthru As New FileStream(fname, FileMode.Open, FileAccess.Read)
                Dim rsize As Integer = fthru.Read(header, 0, header.Length)
                ' A file shorter than four bytes cannot be a zip.
                If Not rsize.Equals(header.Length) Then Exit Try
                ' BitConverter reads the bytes little-endian, so this compares against the zip
                ' local-header signature as stored in the file.
                If (Not BitConverter.ToInt32(header, 0).Equals(&H4034B50)) Then Exit Try

                ' vremain is read only to move the stream past the version field to the flag word.
                rsize = fthru.Read(vremain, 0, vremain.Length)
                rsize = fthru.Read(bitfg, 0, bitfg.Length)
                ' Bit 0 of the general-purpose flag marks an encrypted entry, and only the first
                ' entry's header is checked. For example, a flag word of 9 has bit 0 set, so the
                ' file counts as already encrypted.
                If (Not (BitConverter.ToInt16(bitfg, 0) And 1).Equals(1)) Then Exit Try

                ret = True
            End Using
        Catch ex As Exception

        End Try

        Return ret
    End Function

    ''' <summary>
    ''' To,与CC,Bccのリストをチェックする
    ''' </summary>
    ''' <param name="mItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CheckAddrList(ByVal mItem As Microsoft.Office.Interop.Outlook.MailItem) As AddrList
        Dim PR_SMTP_ADDRESS As String = "http://schemas.microsoft.com/mapi/proptag/0x39FE001E"
        Dim PR_CONTACT_EMAIL_1 As String = "http://schemas.microsoft.com/mapi/id/{00062004-0000-0000-C000-000000000046}/8084001E"

        Dim addrList As New AddrList()
        Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()

        For Each r As Microsoft.Office.Interop.Outlook.Recipient In mItem.Recipients
            Dim addr As New AddrInfo()
            ' Recipients of any type other than To, CC or BCC keep the default AddrTo.
            If r.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olTo Then
                addr.AddrType = EnumAddrType.AddrTo
            ElseIf r.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olCC Then
                addr.AddrType = EnumAddrType.AddrCc
            ElseIf r.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olBCC Then
                addr.AddrType = EnumAddrType.AddrBcc
            End If

            ' メールアドレスの取得元を判定する [START] ２０１７／０７／２２
            Dim strAddress As String = ""
            Dim objEntry As Microsoft.Office.Interop.Outlook.AddressEntry = r.AddressEntry
            ' For a contact whose first e-mail is an Exchange ("EX") entry, and for a plain
            ' Exchange entry, the SMTP address is read from a MAPI property. All other entries use
            ' Address directly. TryCast yields Nothing when the property is not a String.
            If objEntry.AddressEntryUserType = Microsoft.Office.Interop.Outlook.OlAddressEntryUserType.olOutlookContactAddressEntry Then
                Dim objContact As Microsoft.Office.Interop.Outlook.ContactItem = objEntry.GetContact()
                If objContact.Email1AddressType.CompareTo("EX") = 0 Then
                    strAddress = TryCast(objContact.PropertyAccessor.GetProperty(PR_CONTACT_EMAIL_1), String)
                Else
                    strAddress = objEntry.Address
                End If
            ElseIf objEntry.Type.CompareTo("EX") = 0 Then
                strAddress = TryCast(r.PropertyAccessor.GetProperty(PR_SMTP_ADDRESS), String)
            Else
                strAddress = objEntry.Address
            End If
            ' メールアドレスの取得元を判定する [END]　 ２０１７／０７／２２
            addr.Addr = strAddress

            ' MailAddress throws for a Nothing, empty or malformed address, and that exception
            ' ends the whole check.
            Dim maddr As New System.Net.Mail.MailAddress(addr.Addr)
            If (sysIns.SysEnv.MyDomain.Contains(maddr.Host)) Then
                addrList.InternalList.Add(addr)
            Else
                addrList.ExternalList.Add(addr)
            End If
        Next

        Return addrList
    End Function

    ''' <summary>
    ''' Adds each external host not already in MyDomain. A host that appears twice is added once,
    ''' because the second pass sees the first Add. The settings file is rewritten only when at
    ''' least one host was added.
    ''' </summary>
    Public Shared Sub RegistDomain(ByVal addrList As AddrList)
        Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()
        Dim sysEnv As ZennetroPpapEnv = sysIns.SysEnv
        Dim updFlg As Boolean = False

        For Each addr As AddrInfo In addrList.ExternalList

            Dim maddr As New System.Net.Mail.MailAddress(addr.Addr)
            If (sysEnv.MyDomain.Contains(maddr.Host)) Then Continue For

            sysEnv.MyDomain.Add(maddr.Host)
            updFlg = True
        Next

        If updFlg = True Then
            ZennetroPpapEnv.XmlSerialize(sysIns.EnvFile, sysEnv)
        End If
    End Sub
    ''' <summary>
    '''パスワードキーの基となる文字列
    ''' </summary>
    ''' <param name="kind"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MakePasswordBase(ByVal kind As Byte) As String
        Dim strbase As New StringBuilder("")

        ' kind is a bit set: 1 adds lowercase, 2 uppercase, 4 digits and 8 symbols; higher bits
        ' are ignored. For example, kind 5 gives the 26 lowercase letters plus the 10 digits, 36
        ' characters, and kind 0 gives an empty string.
        If (kind And &H1).Equals(&H1) Then
            strbase.Append("abcdefghijklmnopqrstuvwxyz")
        End If

        If (kind And &H2).Equals(&H2) Then
            strbase.Append("ABCDEFGHIJKLMNOPQRSTUVWXYZ")
        End If

        If (kind And &H4).Equals(&H4) Then
            strbase.Append("0123456789")
        End If

        If (kind And &H8).Equals(&H8) Then
            strbase.Append("!#$%&'()[]+-*{};:,.?_")
        End If

        Return strbase.ToString()
    End Function
    ''' <summary>
    ''' ランダムパスワードの生成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MakePassword() As String
        Dim zipPass As New StringBuilder("")
        Dim ins As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()
        ' PassBase must not be empty, since Mod by a zero length throws. A PassLength of zero or
        ' less yields an empty password.
        Dim pwdLen As Integer = ins.SysEnv.PassLength
        Dim baseLen As Integer = ins.PassBase.Length

        Using rnd As New System.Security.Cryptography.RNGCryptoServiceProvider()
            Dim rndBuf(3) As Byte
            For idx As Integer = 0 To pwdLen - 1
                rnd.GetBytes(rndBuf)
                ' Each character takes four fresh random bytes as an unsigned 32-bit number and
                ' reduces it by the alphabet length. For example, 100 with a 36-character base
                ' picks index 28.
                Dim wkIdx As Integer = CInt(BitConverter.ToUInt32(rndBuf, 0) Mod CUInt(baseLen))
                zipPass.Append(ins.PassBase.ElementAt(wkIdx))
            Next
        End Using

        Return zipPass.ToString
    End Function
    ''' <summary>
    ''' 添付ファイルのzip圧縮
    ''' </summary>
    ''' <param name="mItem"></param>
    ''' <param name="fileList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateZip(ByVal mItem As Microsoft.Office.Interop.Outlook.MailItem, ByVal fileList As AttachFileList, ByVal zipPass As String) As String
        Dim sysIns As ZennetroPpapSysIns = ZennetroPpapSysIns.GetInstance()
        Dim wkdt As DateTime = DateTime.Now
        ' The name carries only minute precision, so two zips made in the same minute get the same
        ' name.
        Dim fnameZip As String = sysIns.SysEnv.PrefixZip & wkdt.ToString("yyyyMMdd-HHmm") & ".zip"

        Using zip As New ZipFile(System.Text.Encoding.GetEncoding("shift_jis"))
            zip.CompressionLevel = Ionic.Zlib.CompressionLevel.BestCompression
            ' The password is set before the AddFile calls because DotNetZip applies it to entries
            ' added after it is set.
            zip.Password = zipPass
            For Each finfo As AttachFileInfo In fileList.FList
                ' The empty directory puts each file at the root of the archive. The unique names
                ' from CheckAttachFile keep the entry names from clashing.
                zip.AddFile(finfo.FName, "")
            Next
            zip.Save(sysIns.ZipWorkPath & fnameZip)
        End Using

        ' 添付ファイル削除
        DeleteAttachFile(fileList)

        ' History is kept newest first, and the new entry goes to index 0. Trimming then removes
        ' from the end down to PassRirekiSave entries; for example, with a limit of 3 and 4
        ' entries, the loop runs once and drops the oldest.
        Dim rirekiData As PassRireki = sysIns.Rireki
        Dim wkpass As New PassInfo
        wkpass.ZipDate = wkdt
        wkpass.ZipPass = zipPass
        wkpass.ZipFile = fnameZip
        rirekiData.ZipRireki.Insert(0, wkpass)
        If rirekiData.ZipRireki.Count > sysIns.SysEnv.PassRirekiSave Then
            For idx As Integer = rirekiData.ZipRireki.Count - 1 To sysIns.SysEnv.PassRirekiSave Step -1
                rirekiData.ZipRireki.RemoveAt(idx)
            Next
        End If

        ' The whole history file is rewritten after every zip.
        PassRireki.XmlSerialize(sysIns.RirekiFile, rirekiData)

        ' Walks backwards because deleting shifts the later items. Attachments is 1-based, hence
        ' idx + 1. Inline attachments are left in place.
        For idx As Integer = mItem.Attachments.Count - 1 To 0 Step -1
            Dim at As Microsoft.Office.Interop.Outlook.Attachment = mItem.Attachments.Item(idx + 1)
            If Not IsAttachEmbedded(at) Then
                at.Delete()
            End If
        Next

        ' The zip's file name is also used as the attachment's display name.
        mItem.Attachments.Add(sysIns.ZipWorkPath & fnameZip, , , fnameZip)

        File.Delete(sysIns.ZipWorkPath & fnameZip)

        Return fnameZip
    End Function

    ''' <summary>
    ''' アドレスリストのコピー
    ''' </summary>
    ''' <param name="srcItem"></param>
    ''' <param name="dstItem"></param>
    ''' <remarks></remarks>
    Public Shared Sub CopyAddrList(ByVal srcItem As Microsoft.Office.Interop.Outlook.MailItem, ByVal dstItem As Microsoft.Office.Interop.Outlook.MailItem)
        ' Uses the same address lookup as CheckAddrList and rebuilds each recipient as "Name
        ' <address>". All To recipients are added first, then all CC, then all BCC, and other
        ' types are dropped. A lookup that returns Nothing gives "Name <>".
        Dim PR_SMTP_ADDRESS As String = "http://schemas.microsoft.com/mapi/proptag/0x39FE001E"
        Dim PR_CONTACT_EMAIL_1 As String = "http://schemas.microsoft.com/mapi/id/{00062004-0000-0000-C000-000000000046}/8084001E"

        Dim toList As New List(Of String)
        Dim ccList As New List(Of String)
        Dim bccList As New List(Of String)

        For Each r As Microsoft.Office.Interop.Outlook.Recipient In srcItem.Recipients

            ' アドレスを取り出す ２０１７／0７／２２ [START]
            Dim Address As String = ""
            Dim objEntry As Microsoft.Office.Interop.Outlook.AddressEntry = r.AddressEntry
            If objEntry.AddressEntryUserType = Microsoft.Office.Interop.Outlook.OlAddressEntryUserType.olOutlookContactAddressEntry Then
                Dim objContact As Microsoft.Office.Interop.Outlook.ContactItem = objEntry.GetContact()
                If objContact.Email1AddressType.CompareTo("EX") = 0 Then
                    Address = TryCast(objContact.PropertyAccessor.GetProperty(PR_CONTACT_EMAIL_1), String)
                Else
                    Address = objEntry.Address
                End If
            ElseIf objEntry.Type.CompareTo("EX") = 0 Then
                Address = TryCast(r.PropertyAccessor.GetProperty(PR_SMTP_ADDRESS), String)
            Else
                Address = objEntry.Address
            End If
            ' アドレスを取り出す ２０１７／0７／２２ [END]

            Address = r.Name & " <" & Address & ">"
            If r.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olTo Then
                toList.Add(Address)
            ElseIf r.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olCC Then
                ccList.Add(Address)
            ElseIf r.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olBCC Then
                bccList.Add(Address)
            End If
        Next

        If toList.Count > 0 Then
            For Each addr As String In toList
                Dim wkr As Microsoft.Office.Interop.Outlook.Recipient = dstItem.Recipients.Add(addr)
                wkr.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olTo
                ' The Resolve result is not checked, so an unresolved recipient still stays on
                ' dstItem.
                wkr.Resolve()
            Next
        End If

        If ccList.Count > 0 Then
            For Each addr As String In ccList
                Dim wkr As Microsoft.Office.Interop.Outlook.Recipient = dstItem.Recipients.Add(addr)
                wkr.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olCC
                wkr.Resolve()
            Next
        End If

        If bccList.Count > 0 Then
            For Each addr As String In bccList
                Dim wkr As Microsoft.Office.Interop.Outlook.Recipient = dstItem.Recipients.Add(addr)
                wkr.Type = Microsoft.Office.Interop.Outlook.OlMailRecipientType.olBCC
                wkr.Resolve()
            Next
        End If

    End Sub
    ''' <summary>
    ''' 環境設定格納フォルダの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOutputFolder() As String
        Dim envfn As String = ""
        Dim dirname As String = ""

        Dim AppDataDir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        dirname = My.Application.Info.AssemblyName

        ' Yields LocalApplicationData\AssemblyName\ with a trailing separator, so callers can
        ' append a file name directly. The folder is created if it is missing.
        envfn = AppDataDir & "\" & dirname & "\"

        If Directory.Exists(envfn) = False Then
            Directory.CreateDirectory(envfn)
        End If

        Return envfn
    End Function
    ''' <summary>
    ''' Bios識別コードの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetIdentifyingNumber() As String
        Dim ret As String = ""

        ' Queries WMI and returns IdentifyingNumber from the first Win32_ComputerSystemProduct
        ' instance. It returns an empty string when the query finds none.
        Dim ms As New ManagementScope("\\.\root\cimv2")
        Dim oq As New ObjectQuery("SELECT * FROM Win32_ComputerSystemProduct")

        Dim search As ManagementObjectSearcher = New ManagementObjectSearcher(ms, oq)
        Dim moCollection As ManagementObjectCollection = search.Get

        For Each mo As ManagementObject In moCollection
            ret = mo.Item("IdentifyingNumber")
            Exit For
        Next

        Return ret
    End Function
    ''' <summary>
    ''' ライセンス作成用文字列の生成
    ''' </summary>
    ''' <param name="identifyingNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeLicenseString(ByVal identifyingNumber As String) As String
        ' The number is wrapped in a fixed prefix and suffix and encoded as UTF-8.
        ' BitConverter.ToString turns the bytes into uppercase hex pairs joined by hyphens, so n
        ' bytes give 3n-1 characters; for example, bytes 41 and 42 (hex) give "41-42".
        Dim orgString As String = "Zennetro9633" & identifyingNumber & "KBLic"
        Dim result As String = BitConverter.ToString(Encoding.UTF8.GetBytes(orgString))
        Return result
    End Function
    ''' <summary>
    ''' ライセンスファイルフルパス
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LicenseFile() As String
        ' Calling this creates the settings folder through GetOutputFolder if it does not exist
        ' yet.
        Dim ret As String = ZennetroPpapUtil.GetOutputFolder() & My.Application.Info.AssemblyName.ToLower() & ".lic"
        Return ret
    End Function
End Class

Public Class PassRireki
    ''' <summary>
    ''' XmlElement on the list writes each PassInfo as a repeated ZipRireki element with no wrapper
    ''' element. CreateZip keeps the entries newest first.
    ''' </summary>
    <XmlElement()> Public ZipRireki As New List(Of PassInfo)
    ''' <summary>
    ''' XMLからオブジェクトへデシリアライズ
    ''' </summary>
    ''' <param name="xmlFile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function XmlDeserialize(ByVal xmlFile As String) As PassRireki
        Dim envData As PassRireki = Nothing
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(PassRireki))
        ' The file must exist; a missing file or malformed XML throws to the caller.
        Using reader As StreamReader = New StreamReader(xmlFile, Encoding.UTF8)
            envData = DirectCast(serializer.Deserialize(reader), PassRireki)
        End Using

        Return envData
    End Function
    ''' <summary>
    ''' オブジェクトからXMLへシリアライズ
    ''' </summary>
    ''' <param name="xmlFile"></param>
    ''' <param name="data"></param>
    ''' <remarks></remarks>
    Public Shared Sub XmlSerialize(ByVal xmlFile As String, ByVal data As PassRireki)
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(PassRireki))
        ' False means the file is overwritten, not appended to.
        Using writer As StreamWriter = New StreamWriter(xmlFile, False, Encoding.UTF8)
            serializer.Serialize(writer, data)
            writer.Flush()
        End Using
    End Sub

End Class
<Serializable()>
Public Class PassInfo
    ''' <summary>
    ''' ZipDate defaults to Date.MinValue. ZipFile holds only the zip's file name, without the work
    ''' folder.
    ''' </summary>
    <XmlElement()> Public ZipDate As Date = Nothing
    <XmlElement()> Public ZipFile As String = ""
    <XmlElement()> Public ZipPass As String = ""
End Class

''' <summary>
''' Attachments saved by CheckAttachFile. IsCompression is True when at least one of them is not
''' already an encrypted zip.
''' </summary>
Public Class AttachFileList
    Public FList As New List(Of AttachFileInfo)
    Public IsCompression As Boolean = False
End Class

Public Class AttachFileInfo
    ''' <summary>
    ''' Full path of the saved copy in the work folder, as built by CheckAttachFile.
    ''' </summary>
    Public FName As String = ""
    Public IsCompTarget As Boolean = False
End Class

Public Enum EnumAddrType
    AddrTo
    AddrCc
    AddrBcc
End Enum

''' <summary>
''' Recipients sorted by CheckAddrList: InternalList for hosts in MyDomain, ExternalList for the rest.
''' </summary>
Public Class AddrList
    Public InternalList As New List(Of AddrInfo)
    Public ExternalList As New List(Of AddrInfo)
End Class

Public Class AddrInfo
    Public AddrType As EnumAddrType = EnumAddrType.AddrTo
    ''' <summary>
    ''' Filled with the SMTP address found by CheckAddrList, without a display name.
    ''' </summary>
    Public Addr As String = ""
End Class

''' <summary>
''' The choices made in FormZipComp for one send.
''' </summary>
Public Class DataZipParam
    Public IsZipComp As Boolean = False
    Public ZipPassword As String = ""
    Public IsCreatePasswordMail As Boolean = False
    Public IsRegistDomain As Boolean = False
End Class
