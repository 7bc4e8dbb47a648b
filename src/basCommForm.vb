''' <summary>
''' Form-level helpers: saving and restoring a form's position, showing a status label, switching
''' the wait cursor, enabling buttons and adding list items without duplicates. Positions are kept
''' with SaveSetting and GetSetting under the product name and the form's Name. For that reason eGet
''' belongs in Load, before the form is shown, and eSave belongs in FormClosing, and two forms with
''' the same Name share one entry. The other helpers are independent of each other.
''' </summary>
Module basCommForm
    '-------------------------------------------------------------------------------
    ' pGetSaveFormSetting  フォームの設定を 取得 / 保存
    '   eMode          eGet : 取得 (Load) / eSave : 保存 (FormClosing)
    '   objForm        対象フォーム
    '   bolNormalOnly  通常表示 (最小化・最大化でない) の時だけ保存
    '   bolLocation    フォームの位置
    '-------------------------------------------------------------------------------
    Public Sub pGetSaveFormSetting(ByVal eMode As eGetSave, ByVal objForm As Form,
                                   ByVal bolNormalOnly As Boolean, ByVal bolOption2 As Boolean,
                                   ByVal bolLocation As Boolean, ByVal bolOption4 As Boolean,
                                   ByVal bolOption5 As Boolean, ByVal bolOption6 As Boolean,
                                   ByVal bolOption7 As Boolean, ByVal bolOption8 As Boolean)
        Dim strApp As String = Application.ProductName
        Dim strSection As String = objForm.Name
        Dim strLeft As String
        Dim strTop As String

        If eMode = eGetSave.eSave Then
            ' When bolNormalOnly is set, a minimized or maximized form saves nothing, so the last
            ' normal position stays stored and is the one restored.
            If bolNormalOnly = True And objForm.WindowState <> FormWindowState.Normal Then Return

            If bolLocation = True Then
                ' Left and Top are written as text and read back through pIn2Number.
                SaveSetting(strApp, strSection, "Left", objForm.Left.ToString)
                SaveSetting(strApp, strSection, "Top", objForm.Top.ToString)
            End If

        ElseIf bolLocation = True Then
            ' The empty default marks a value that was never saved, and both values must exist
            ' before the form is moved.
            strLeft = GetSetting(strApp, strSection, "Left", "")
            strTop = GetSetting(strApp, strSection, "Top", "")

            '保存されていない時は既定の位置
            If strLeft.Length = 0 Or strTop.Length = 0 Then Return

            ' Manual is required; otherwise the form's start position would replace Location when
            ' it is shown.
            objForm.StartPosition = FormStartPosition.Manual
            ' A stored value that is not a number reads as 0 and puts that edge at 0; CInt rounds
            ' any fraction.
            objForm.Location = New Point(CInt(pIn2Number(strLeft)), CInt(pIn2Number(strTop)))
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' pShowMessageLabel  メッセージラベルの 表示 / 非表示
    '   objForm     対象フォーム
    '   objLabel    メッセージラベル
    '   bolVisible  True : 表示 / False : 非表示
    '   strMsg      メッセージ
    '-------------------------------------------------------------------------------
    Public Sub pShowMessageLabel(ByVal objForm As Form, ByVal objLabel As Label, ByVal bolVisible As Boolean, ByVal strMsg As String, ByVal intOption As Integer)
        objLabel.Text = strMsg
        objLabel.Visible = bolVisible
        ' BringToFront puts the label above any controls it overlaps.
        If bolVisible = True Then objLabel.BringToFront()

        '長い処理の前に描画する
        objForm.Refresh()
    End Sub

    '-------------------------------------------------------------------------------
    ' pMouseCursorWait  マウスカーソルを 砂時計 / 通常 にする
    '-------------------------------------------------------------------------------
    Public Sub pMouseCursorWait(ByVal bolWait As Boolean)
        If bolWait = True Then
            Cursor.Current = Cursors.WaitCursor
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' pEnabledCommandBoutton  フォームのボタンを 使用可 / 使用不可 にする
    '-------------------------------------------------------------------------------
    Public Sub pEnabledCommandBoutton(ByVal objForm As Form, ByVal bolEnabled As Boolean, ByVal bolOption1 As Boolean, ByVal bolOption2 As Boolean)
        Dim objCtl As Control

        ' Only the form's direct children are visited, so buttons inside a panel or group box keep
        ' their state.
        For Each objCtl In objForm.Controls
            If TypeOf objCtl Is Button Then objCtl.Enabled = bolEnabled
        Next objCtl
    End Sub

    '-------------------------------------------------------------------------------
    ' pAddListBoxItem  リストボックスに追加 (重複は追加しない)
    '   strItem     追加する文字列
    '   objListBox  対象リストボックス
    '-------------------------------------------------------------------------------
    Public Sub pAddListBoxItem(ByVal strItem As String, ByVal objListBox As ListBox,
                               ByVal bolOption1 As Boolean, ByVal bolOption2 As Boolean,
                               ByVal bolOption3 As Boolean, ByVal bolOption4 As Boolean,
                               ByVal bolOption5 As Boolean, ByVal bolOption6 As Boolean,
                               ByVal bolOption7 As Boolean)
        ' Contains compares with String.Equals, so the test is case-sensitive: "A.pdf" and "a.pdf"
        ' are both added.
        If objListBox.Items.Contains(strItem) = True Then Return

        objListBox.Items.Add(strItem)
    End Sub
End Module
