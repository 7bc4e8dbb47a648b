''' <summary>
''' Shared helpers for the rest of the program: a two-value result code with a last-result slot,
''' lenient conversion of text to a number and of any value to text, a check for a process with the
''' same name, a check of the Windows logon domain with an optional warning box, and a three-part
''' version string. The functions keep no state between calls, and pRetVal is only a public slot
''' that callers set and read.
''' </summary>
Module basComm
    '-------------------------------------------------------------------------------
    ' 処理結果
    '-------------------------------------------------------------------------------
    Public Enum eRetCode
        ''' <summary>
        ''' ok does not always mean success: pAppPrevius returns ok when another copy is running, so
        ''' read each function's return note.
        ''' </summary>
        ok = 0
        failed = 1
    End Enum

    '-------------------------------------------------------------------------------
    ' 設定の 取得 / 保存
    '-------------------------------------------------------------------------------
    Public Enum eGetSave
        eGet = 0
        eSave = 1
    End Enum

    ''' <summary>
    ''' 直前の処理結果
    ''' </summary>
    Public pRetVal As eRetCode

    ''' <summary>
    ''' Compared with the user's logon domain while ignoring case, so "toa" also passes.
    ''' </summary>
    Private Const mDOMAIN_TOA As String = "TOA"

    '-------------------------------------------------------------------------------
    ' pIn2Number  文字列を数値に変換 (桁区切り「,」も読む)
    '   strIn  変換する文字列
    ' return  数値 (空白・数値以外は 0)
    '-------------------------------------------------------------------------------
    Public Function pIn2Number(ByVal strIn As String) As Double
        ' This stays 0 when parsing fails, because TryParse writes 0 to its result on failure.
        ' NumberStyles.Number allows a sign, a decimal point, group separators and surrounding
        ' white space, using the current culture's symbols, so "1,234" gives 1234 where the group
        ' separator is a comma.
        Dim dblRet As Double = 0

        ' Nothing is checked first because calling Trim on it would throw.
        If strIn Is Nothing Then Return 0

        '数値でない時、TryParse は 0 を返す
        Double.TryParse(strIn.Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, dblRet)

        Return dblRet
    End Function

    '-------------------------------------------------------------------------------
    ' pIn2String  値を文字列に変換
    '   objIn       変換する値
    '   strDefault  Nothing・空白の時に返す文字列
    ' return  文字列
    '-------------------------------------------------------------------------------
    Public Function pIn2String(ByVal objIn As Object, ByVal bolOption1 As Boolean, ByVal strDefault As String, ByVal bolOption2 As Boolean) As String
        Dim strRet As String

        ' Only Nothing, or a ToString result of length zero, falls back to strDefault; a string of
        ' spaces is returned as it is.
        If objIn Is Nothing Then Return strDefault

        strRet = objIn.ToString
        If strRet.Length = 0 Then Return strDefault

        Return strRet
    End Function

    '-------------------------------------------------------------------------------
    ' pAppPrevius  同じプログラムが既に起動しているか？
    ' return  ok : 起動している / failed : 起動していない
    '-------------------------------------------------------------------------------
    Public Function pAppPrevius() As eRetCode
        Dim strName As String = Process.GetCurrentProcess.ProcessName

        ' The count includes this process, so more than one means another process of the same name
        ' is running, whatever executable it comes from.
        If Process.GetProcessesByName(strName).Length > 1 Then
            Return eRetCode.ok
        End If

        Return eRetCode.failed
    End Function

    '-------------------------------------------------------------------------------
    ' pNGDomainTOA  ドメイン TOA のPCか？
    '   bolMsg  NG の時に警告を表示する
    ' return  True : NG (ドメイン TOA ではない)
    '-------------------------------------------------------------------------------
    Public Function pNGDomainTOA(ByVal bolMsg As Boolean) As Boolean
        Dim strMsg As String = ""

        If String.Compare(Environment.UserDomainName, mDOMAIN_TOA, True) = 0 Then Return False

        If bolMsg = True Then
            strMsg = "このPCでは使用できません."
            strMsg = strMsg & vbCrLf & "ドメイン「" & mDOMAIN_TOA & "」のPCで使用してください."

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Return True
    End Function

    '-------------------------------------------------------------------------------
    ' pGetAppVersion  プログラムのバージョン (例 1.0.0)
    '-------------------------------------------------------------------------------
    Public Function pGetAppVersion(ByVal bolOption As Boolean) As String
        With My.Application.Info.Version
            Return .Major & "." & .Minor & "." & .Build
        End With
    End Function
End Module
