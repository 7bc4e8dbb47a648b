' スタンドイン : Windows Script Host (WScript.Shell) の代わり。
' Windows 以外では WSH がないため、CreateObject("WScript.Shell") はこのクラスを作る。
' CreateShortcut と、basWSHObjectModel が設定するプロパティ・Save だけを持つ。
' Save はショートカットの内容を「名前=値」の行でそのパスに書き込む (.lnk の形式ではない)。
<System.Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function CreateShortcut(ByVal strPath As String) As WshShortcut
        ' Accepts any path, while WSH rejects names not ending in .lnk or .url.
        Return New WshShortcut(strPath)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly mstrFullName As String

    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""
    Public Property WorkingDirectory As String = ""
    Public Property Description As String = ""

    Public Sub New(ByVal strPath As String)
        mstrFullName = strPath
    End Sub

    Public Sub Save()
        System.IO.File.WriteAllLines(mstrFullName, {
            "TargetPath=" & TargetPath,
            "Arguments=" & Arguments,
            "WorkingDirectory=" & WorkingDirectory,
            "Description=" & Description})
    End Sub
End Class
