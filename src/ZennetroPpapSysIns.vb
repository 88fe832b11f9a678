' Process-wide singleton holding the add-in's settings, password history, notification template,
' password base string and license state. LoadPpapEnv fills these in order: it creates the work
' folder, builds the file paths, loads or creates the settings and the history, reads the notify
' template, derives PassBase from the settings and loads the license. Callers read fields
' directly, so LoadPpapEnv must run before any of them is used.
Imports System.Text
''' <summary>
''' アドインのシステム設定をまとめるクラス
''' </summary>
Public Class ZennetroPpapSysIns

    ''' <summary>システム環境情報</summary>
    Public SysEnv As ZennetroPpapEnv = Nothing

    ''' <summary>
    ''' Password history, read from or created at RirekiFile.
    ''' </summary>
    Public Rireki As PassRireki = Nothing

    Public EnvFile As String = ""
    Public RirekiFile As String = ""
    Public PassNotifyFile As String = ""

    Public ZipWorkPath As String = ""

    ''' <summary>パスワード生成元ベース</summary>
    Public PassBase As String = ""

    Public PassNotify As String = ""

    ''' <summary>ライセンスオブジェクト</summary>
    Public license As InfoLicense = Nothing

    ''' <summary>シングルトンインスタンス</summary>
    Private Shared _theInstance As ZennetroPpapSysIns = New ZennetroPpapSysIns()

    ''' <summary>シングルトンコンストラクタ</summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' シングルトンアクセス関数
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetInstance() As ZennetroPpapSysIns
        ' Always the one instance built when the type is initialised.
        Return _theInstance
    End Function

    ''' <summary>
    ''' 環境設定をロードする
    ''' </summary>
    Public Sub LoadPpapEnv()

        Try
            Dim outputPath As String
            outputPath = ZennetroPpapUtil.GetOutputFolder()

            ' 添付ファイル作成、操作など作業用のフォルダを作成
            ZipWorkPath = outputPath & "work\"
            If Not IO.Directory.Exists(ZipWorkPath) Then
                IO.Directory.CreateDirectory(ZipWorkPath)
            End If

            EnvFile = outputPath & "oyazippapenv.xml"
            RirekiFile = outputPath & "passrireki.xml"
            PassNotifyFile = outputPath & "passnotify.txt"

            ' 設定ファイルが存在する場合は読み込む
            If System.IO.File.Exists(EnvFile) Then
                SysEnv = ZennetroPpapEnv.XmlDeserialize(EnvFile)
            Else
                ' ない場合デフォルトで作成する
                SysEnv = New ZennetroPpapEnv
                ' On first run these values replace the field initializers and are saved, so later
                ' loads read them from the file.
                SysEnv.PrefixZip = "Cre_"
                SysEnv.DefPassAuto = True
                SysEnv.DefPassMail = True
                SysEnv.PassKind = 15
                SysEnv.PassLength = 10
                SysEnv.PassRirekiSave = 20

                ZennetroPpapEnv.XmlSerialize(EnvFile, SysEnv)
            End If


            If System.IO.File.Exists(RirekiFile) Then
                Rireki = PassRireki.XmlDeserialize(RirekiFile)
            Else
                Rireki = New PassRireki
                PassRireki.XmlSerialize(RirekiFile, Rireki)
            End If

            ' The template file is read as Shift_JIS. The built-in fallback is never written to
            ' disk.
            If System.IO.File.Exists(PassNotifyFile) Then
                Using sr As System.IO.StreamReader = New System.IO.StreamReader(PassNotifyFile, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    PassNotify = sr.ReadToEnd
                End Using
            Else
                PassNotify = "先ほど送信したメールの添付ファイル復号パスワードをお知らせ致します。" & vbCrLf
                PassNotify += vbCrLf
                PassNotify += "[添付ファイル名]" & vbCrLf
                PassNotify += "<%ZIPFILE%>" & vbCrLf
                PassNotify += vbCrLf
                PassNotify += "[パスワード]" & vbCrLf
                PassNotify += "<%PASSWORD%>" & vbCrLf

            End If

            ' パスワード生成元のベース文字列を作る
            PassBase = ZennetroPpapUtil.MakePasswordBase(SysEnv.PassKind)

            license = New InfoLicense
            license.LoadLicense()
        Catch ex As Exception
            MessageBox.Show("アドインでエラーが発生しました。" & vbCrLf & ex.Message)
        End Try

    End Sub


End Class
