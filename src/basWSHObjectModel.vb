''' <summary>
''' Writes a desktop shortcut named strName plus ".lnk" that points at the running assembly, using
''' the WScript.Shell COM object created by ProgID and called late-bound.
''' </summary>
Module basWSHObjectModel
    '-------------------------------------------------------------------------------
    ' pCreateCurrentExeShoutCut  デスクトップにこのプログラムのショートカットを作成
    '   strName              ショートカット名 (.lnk なし)
    '   strArguments         引数 (空白は設定しない)
    '   strWorkingDirectory  作業フォルダ (空白は設定しない)
    '   strDescription       説明 (空白は設定しない)
    '-------------------------------------------------------------------------------
    Public Sub pCreateCurrentExeShoutCut(ByVal strName As String, ByVal strArguments As String, ByVal strWorkingDirectory As String, ByVal strDescription As String)
        Dim objShell As Object
        Dim objShortcut As Object
        Dim strLink_Net As String = basFile.pAdd_PathFileNet(basFile.pGetPath2DeskTop, strName & ".lnk")

        objShell = CreateObject("WScript.Shell")
        ' Members are resolved at run time, so a misspelled property name fails only when its line
        ' runs.
        objShortcut = objShell.CreateShortcut(strLink_Net)

        objShortcut.TargetPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' The three optional values must be strings, with an empty string meaning skip; Nothing
        ' throws at .Length.
        If strArguments.Length > 0 Then objShortcut.Arguments = strArguments
        If strWorkingDirectory.Length > 0 Then objShortcut.WorkingDirectory = strWorkingDirectory
        If strDescription.Length > 0 Then objShortcut.Description = strDescription

        ' No file is written before Save.
        objShortcut.Save()
    End Sub
End Module
