' Add-in settings stored as XML, with each public field written as an element. XmlDeserialize
' reads a UTF-8 file into a new instance and XmlSerialize writes one back, so the two round-trip.
' Elements missing from a file keep the field initializer values, because the serializer starts
' from a default-constructed instance.
Imports System.Xml.Serialization
<Serializable>
   Public Class ZennetroPpapEnv
   ''' <summary>メール設定保持用</summary>
   <XmlElement>
   Public MyDomain As New List(Of String)

   ''' <summary>
   ''' ZIPファイル名の接頭辞
   ''' </summary>
   <XmlElement>
   Public PrefixZip As String = "Oyz_"

   ''' <summary>
   ''' Initial state of the auto-password checkbox in the ZIP dialog.
   ''' </summary>
   <XmlElement>
   Public DefPassAuto As Boolean = True

   ''' <summary>
   ''' Initial state of the password-mail checkbox in the ZIP dialog.
   ''' </summary>
   <XmlElement>
   Public DefPassMail As Boolean = True


   'パスワード履歴保存件数
   <XmlElement>
   Public PassRirekiSave As Integer = 20

   ''' <summary>パスワードの文字種</summary>
   <XmlElement>
   Public PassKind As Byte = 15

   ''' <summary>パスワードの文字数</summary>
   <XmlElement>
   Public PassLength As Integer = 10

   ''' <summary>
   ''' XMLファイルからインスタンスを読み込む
   ''' </summary>
   ''' <param name="xmlFile"></param>
   ''' <returns></returns>
    Public Shared Function XmlDeserialize(ByVal xmlFile As String) As ZennetroPpapEnv
       Dim retInstance As ZennetroPpapEnv = Nothing
       Dim serializer As New XmlSerializer(GetType(ZennetroPpapEnv))
       Using reader As New System.IO.StreamReader(xmlFile, System.Text.Encoding.UTF8)
           retInstance = CType(serializer.Deserialize(reader), ZennetroPpapEnv)
       End Using
       Return retInstance
   End Function


   ''' <summary>
   ''' インスタンスをXMLファイルに書き込む
   ''' </summary>
   ''' <param name="xmlFile"></param>
   ''' <param name="data"></param>
   Public Shared Sub XmlSerialize(ByVal xmlFile As String, ByVal data As ZennetroPpapEnv)
       Dim serializer As New XmlSerializer(GetType(ZennetroPpapEnv))
       ' Passing False replaces the file instead of appending to it.
       Using writer As New IO.StreamWriter(xmlFile, False, System.Text.Encoding.UTF8)
           serializer.Serialize(writer, data)
           writer.Flush()
       End Using
   End Sub

End Class
