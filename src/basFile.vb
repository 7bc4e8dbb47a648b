''' <summary>
''' Thin wrappers over System.IO and the shell for paths and files: the folder of the executable and
''' of the desktop, joining and splitting paths, a test for a file's existence that returns
''' eRetCode, and opening a path in Explorer. Each function keeps no state and passes its argument
''' straight to the framework, so its edge cases are those of Path, File and Environment.
''' </summary>
Module basFile
    '-------------------------------------------------------------------------------
    ' pGetAppPath  プログラム (exe) のフォルダ
    '-------------------------------------------------------------------------------
    Public Function pGetAppPath() As String
        ' The folder of the assembly that contains this module, taken from its Location.
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

    '-------------------------------------------------------------------------------
    ' pAdd_PathFileNet  フォルダ名とファイル名を結合
    '-------------------------------------------------------------------------------
    Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFile As String) As String
        ' If strFile is an absolute path, Path.Combine returns it and strPath is dropped.
        Return System.IO.Path.Combine(strPath, strFile)
    End Function

    '-------------------------------------------------------------------------------
    ' pChk_File  ファイルが存在するか？
    ' return  ok : 存在する / failed : 存在しない
    '-------------------------------------------------------------------------------
    Public Function pChk_File(ByVal strFile As String) As eRetCode
        ' A directory or a Nothing path gives failed and no exception, since File.Exists returns
        ' False for both.
        If System.IO.File.Exists(strFile) = True Then Return eRetCode.ok

        Return eRetCode.failed
    End Function

    '-------------------------------------------------------------------------------
    ' pGetPath2DeskTop  デスクトップのフォルダ
    '-------------------------------------------------------------------------------
    Public Function pGetPath2DeskTop() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    End Function

    '-------------------------------------------------------------------------------
    ' pGetFilePathName2PathNameNet  パス付ファイル名からフォルダ名
    '-------------------------------------------------------------------------------
    Public Function pGetFilePathName2PathNameNet(ByVal strFilePath As String) As String
        ' Everything before the last separator: "/a/b/Plan.v2.PDF" gives "/a/b".
        Return System.IO.Path.GetDirectoryName(strFilePath)
    End Function

    '-------------------------------------------------------------------------------
    ' pGetFilePathName2FileNameNet  パス付ファイル名からファイル名 (拡張子付)
    '-------------------------------------------------------------------------------
    Public Function pGetFilePathName2FileNameNet(ByVal strFilePath As String) As String
        Return System.IO.Path.GetFileName(strFilePath)
    End Function

    '-------------------------------------------------------------------------------
    ' pGetFileName2ExtendNameNet  ファイル名から拡張子 (「.」なし)
    '-------------------------------------------------------------------------------
    Public Function pGetFileName2ExtendNameNet(ByVal strFileName As String) As String
        ' Only the text after the last dot counts: "Plan.v2.PDF" gives ".PDF" and then "PDF", with
        ' case kept; a name without an extension gives "".
        Return System.IO.Path.GetExtension(strFileName).TrimStart("."c)
    End Function

    '-------------------------------------------------------------------------------
    ' pOpenExplorer  エクスプローラーでフォルダ・ファイルを開く
    '-------------------------------------------------------------------------------
    Public Sub pOpenExplorer(ByVal strPath As String)
        ' Process.Start returns without waiting for Explorer.
        Process.Start("explorer.exe", strPath)
    End Sub
End Module
