' Decides whether a license is present by comparing the first line of the license file with a
' string derived from this machine's identifying number. RegistLicense writes that same string, so
' a later LoadLicense on the same machine finds a match.
Imports System.IO
''' <summary>
''' ライセンス情報
''' </summary>
Public Class InfoLicense

    ''' <summary>ライセンス有り無し判定</summary>
    Public IsLicense As Boolean = False

    ''' <summary>ライセンスファイルパス</summary>
    Public LicFile As String = ""


    Public IdentifyingNumber As String = ""

    Public LicHex As String = ""
    ''' <summary>
    ''' ライセンスをロードする
    ''' </summary>
    Public Sub LoadLicense()
        LicFile = ZennetroPpapUtil.LicenseFile()
        ' A missing file leaves IdentifyingNumber and LicHex at their previous values.
        If Not File.Exists(LicFile) Then
            IsLicense = False
            Return
        End If

        Using sr As StreamReader = New StreamReader(LicFile)
            Dim HexStr As String = sr.ReadLine
            IdentifyingNumber = ZennetroPpapUtil.GetIdentifyingNumber
            LicHex = ZennetroPpapUtil.MakeLicenseString(IdentifyingNumber)
            ' The comparison is exact. An empty file gives Nothing from ReadLine, which compares
            ' unequal, so the result is no license.
            If LicHex.CompareTo(HexStr) = 0 Then
                IsLicense = True
            Else
                IsLicense = False
            End If
        End Using

    End Sub
    Public Sub RegistLicense()
        IdentifyingNumber = ZennetroPpapUtil.GetIdentifyingNumber
        LicHex = ZennetroPpapUtil.MakeLicenseString(IdentifyingNumber)
        IsLicense = True

        LicFile = ZennetroPpapUtil.LicenseFile()

        ' The StreamWriter overwrites any existing license file.
        Using sw As New StreamWriter(LicFile)
            sw.WriteLine(LicHex)
        End Using

    End Sub

End Class
