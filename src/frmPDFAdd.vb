' Builds new PDF files on the desktop from a chosen base PDF with PdfSharp: appending other PDFs
' to it, dropping checked pages, turning checked pages, or keeping a From–To page range. The mode
' comes from six check boxes that the CheckedChanged handlers keep mutually exclusive, and each
' handler also swaps which list, title and button caption are shown. A PDF dropped on txtFileBase
' fills lstPage with one unchecked entry per page through GetPDFPageList. The delete, turn and
' cut-out routines later read that list and lblPageMax, so the page list must be loaded from the
' same file before cmdStart is pressed. cmdStart_Click runs ChkForm first and then at most one
' Start routine; mbolEvents and mbolEventsCheck are shared flags that stop handlers re-entering
' while work or a mode switch is in progress.
Imports PdfSharp.Pdf

Imports PdfSharp.Pdf.IO



Public Class frmPDFAdd
    ''' <summary>
    ''' Busy flag for cmdStart_Click and cmdSerachPage_Click. The processing loops call
    ''' Application.DoEvents, so a second click could arrive mid-run; each handler returns at once
    ''' while this is True and clears it at its proc_exit label.
    ''' </summary>
    Dim mbolEvents As Boolean = False
    Dim mbolShown As Boolean = False
    ''' <summary>
    ''' Set in Load when basComm.pAppPrevius reports ok; the form then closes straight away, and
    ''' FormClosing uses this flag to skip saving window settings for that instance.
    ''' </summary>
    Dim mbolPreviusApp As Boolean = False
    ''' <summary>
    ''' True while one of the mode CheckedChanged handlers is running. ChkBoxCheckUncheck unchecks
    ''' the other mode boxes, which raises their CheckedChanged; those nested calls see this flag
    ''' and return, so only the box the user clicked reconfigures the form.
    ''' </summary>
    Dim mbolEventsCheck As Boolean = False

    ''' <summary>
    ''' Shown looks for this file in the application folder, since every processing routine here
    ''' uses PdfSharp types.
    ''' </summary>
    Private Const mFILE_DLL As String = "PdfSharp.dll"

    ''' <summary>
    ''' Captions for cmdStart, one per mode; the matching CheckedChanged handler assigns them.
    ''' </summary>
    Private Const mMSG_CMD_ADD As String = "追加"
    Private Const mMSG_CMD_DELETE As String = "削除"
    Private Const mMSG_CMD_90LEFT As String = "左回転" & vbCrLf & "(" & ChrW(&H25B2) & "90)"
    Private Const mMSG_CMD_90RIGHT As String = "右回転" & vbCrLf & "(＋90)"
    Private Const mMSG_CMD_CUTOUT As String = "切抜き"
    Private Const mMSG_CMD_INPUT As String = "任意回転"

    ''' <summary>
    ''' Texts for lblTitle2 above the list area in each mode. ChkInput has no title of its own and
    ''' reuses its button caption mMSG_CMD_INPUT.
    ''' </summary>
    Private Const mMSG_TITLE_ADD As String = "② 追加 : PDF : ファイル　(右クリックでリスト内削除)"
    Private Const mMSG_TITLE_DELETE As String = "② 削除するページの✓(チェック)をする(残すページはOFF)"
    Private Const mMSG_TITLE_90LEFT As String = "② 左回転(" & ChrW(&H25B2) & "90°)するページ「だけ」✓(チェック)をする"
    Private Const mMSG_TITLE_90RIGHT As String = "② 右回転(+90°)するページ「だけ」✓(チェック)をする"
    Private Const mMSG_TITLE_CUTOUT As String = "② 指定範囲を切り抜きする (From ～ To形式) "
    ''' <summary>
    ''' Padding placed between the tab and the full path in every lstFileAdd entry, so an entry
    ''' reads name, tab, 100 spaces, path. Readers split the entry on the tab and Trim the second
    ''' part, so the padding never reaches a file path: "a.pdf", tab, spaces, "D:\in\a.pdf" splits
    ''' into "a.pdf" and a padded path that trims to "D:\in\a.pdf".
    ''' </summary>
    Dim SPACE_100 As String = Space(100)


    ''' <summary>
    ''' Saves the window settings on close, except for an instance that found another copy running
    ''' and is closing from Load.
    ''' </summary>
    Private Sub frmPDFAdd_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If mbolPreviusApp = True Then Return

        Call basCommForm.pGetSaveFormSetting(eGetSave.eSave, Me, True, False, True, False, False, False, False, False)
    End Sub

    ''' <summary>
    ''' When another copy of the application is already running, the form closes without
    ''' initializing anything. Otherwise it fills the angle list, restores saved settings and sets
    ''' the starting state with no mode checked, the progress display hidden and the page count
    ''' cleared.
    ''' </summary>
    Private Sub frmPDFAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If basComm.pAppPrevius = eRetCode.ok Then
            mbolPreviusApp = True
            Close()

        Else
            SetComboBox()

            ' Lets frmPDFAdd_KeyDown see Enter before the focused control does.
            Me.KeyPreview = True

            Call basCommForm.pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)

            lblMessageStatus.Visible = False
            lblMessage.Visible = False
            Me.Text = Me.Text & " ver." & basComm.pGetAppVersion(False)

            ' Both the base-file box and the add list accept dropped files; their DragEnter
            ' handlers allow the copy effect only for file drops.
            Me.AllowDrop = True
            txtFileBase.AllowDrop = True
            lstFileAdd.AllowDrop = True

            ' lstPage sits exactly over lstFileAdd, and the mode handlers show one and hide the
            ' other, so the two lists share one place on the form.
            lstPage.Left = lstFileAdd.Left
            lstPage.Top = lstFileAdd.Top
            lstPage.Width = lstFileAdd.Width
            lstPage.Height = lstFileAdd.Height

            lstPage.Visible = False
            cmdSerachPage.Visible = False

            chkDelete.Checked = False
            chk90Left.Checked = False
            chk90Right.Checked = False

            objProgressBar.Visible = False
            lblPageMax.Text = ""

        End If
    End Sub


    ''' <summary>
    ''' Quits the whole application when basComm.pNGDomainTOA returns True. Otherwise it brings the
    ''' form to the top and checks that the PdfSharp library file is in the application folder; when
    ''' it is missing, the start button is hidden and a warning is shown, so no processing can be
    ''' started from this form.
    ''' </summary>
    Private Sub frmPDFAdd_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim bolDomainTOA As Boolean

        Dim strPath As String

        Dim strFileDll As String

        Dim strFile_Net As String
        Dim strMsg As String = ""

        bolDomainTOA = basComm.pNGDomainTOA(True)
        If bolDomainTOA = True Then
            Application.Exit()

        Else


            If mbolShown = False Then
                Me.TopMost = True

                strPath = basFile.pGetAppPath


                strFileDll = mFILE_DLL

                strFile_Net = basFile.pAdd_PathFileNet(strPath, strFileDll)

                '===================================================================================
                '必要なフォルダ・ファイルが存在するか？
                '===================================================================================
                pRetVal = basFile.pChk_File(strFile_Net)
                ' pChk_File gives ok for an existing file; the same function is used below to test
                ' both input files and output names.
                If pRetVal = eRetCode.ok Then

                Else
                    cmdStart.Visible = False

                    Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "必要なファイルが存在しません.", 3)

                    Call basCommForm.pMouseCursorWait(False)

                    strMsg = "必要なファイルが存在しませんでした."
                    strMsg = strMsg & vbCrLf & "管理者に連絡してください."

                    MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Turns Enter into focus movement: plain Enter moves to the next control in tab order,
    ''' Shift+Enter to the previous one. bolShift is the forward flag, so it is True whenever the
    ''' modifiers are not exactly Shift; for example Enter alone gives Modifiers None, so True and a
    ''' forward move.
    ''' </summary>
    Private Sub frmPDFAdd_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim bolShift As Boolean

        If e.KeyCode = Keys.Enter Then
            bolShift = (e.Modifiers <> Keys.Shift)

            Me.SelectNextControl(Me.ActiveControl, bolShift, True, True, True)
            e.Handled = True                '音もならない.
        Else

            Return

        End If

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' Runs the selected operation. ChkForm must pass first; then command buttons are disabled and
    ''' the busy message shown while one Start routine writes its output to the desktop. Success and
    ''' failure both end at proc_exit, which re-enables the buttons, hides the message and clears
    ''' mbolEvents, so a failed run does not leave the form disabled.
    ''' </summary>
    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        Dim strMsg As String = ""

        If mbolEvents = True Then Return
        mbolEvents = True

        pRetVal = ChkForm()
        If pRetVal = eRetCode.failed Then GoTo proc_exit

        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "処理中です...", 3)


        ' Only one branch can apply because the mode handlers uncheck the other boxes; ChkForm has
        ' already refused the case where none is checked.
        If chkAdd.Checked = True Then
            pRetVal = StartFilePDFAdd()

        ElseIf chkDelete.Checked = True Then
            pRetVal = StartPDFDeletePage(txtFileBase.Text.Trim)

        ElseIf chk90Left.Checked = True Then
            ' Fixed quarter turns: -90 for the left button and 90 for the right. StartPDFTrunPage
            ' sets this value as the page rotation and uses it in the output name, so -90 gives a
            ' name starting "--90." and 90 one starting "+90.".
            pRetVal = StartPDFTrunPage(txtFileBase.Text.Trim, -90)

        ElseIf chk90Right.Checked = True Then
            pRetVal = StartPDFTrunPage(txtFileBase.Text.Trim, 90)

        ElseIf ChkInput.Checked Then
            ' The combo text becomes a whole angle here. StartPDFTrunPage turns the pages by the
            ' angle passed in, which is also the one in the file name.
            pRetVal = StartPDFTrunPage(txtFileBase.Text.Trim, CInt(pIn2Number(cmbInput.Text)))

        ElseIf chkCutOut.Checked = True Then
            pRetVal = StartPDFCutOutPage(txtFileBase.Text.Trim)

        End If
        ' A failed routine has already shown its own message, so only success gets the
        ' confirmation here.
        If pRetVal = eRetCode.failed Then GoTo proc_exit


        strMsg = "デスクトップにファイルを作成しました."

        MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

proc_exit:

        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "処理中です...", 3)

        mbolEvents = False
    End Sub

    Private Sub cmdShurtCut_Click(sender As Object, e As EventArgs) Handles cmdShurtCut.Click
        Call basWSHObjectModel.pCreateCurrentExeShoutCut("PDF-Add", "", "", "")
    End Sub

    ''' <summary>
    ''' Clears the base path and the add list. lstPage and lblPageMax keep the last page list until
    ''' a new file is loaded.
    ''' </summary>
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        txtFileBase.Text = ""
        lstFileAdd.Items.Clear()
        Application.DoEvents()

        txtFileBase.Focus()
    End Sub

    ''' <summary>
    ''' Opens Explorer on the folder of the base file, or on the desktop when the box is empty; the
    ''' desktop is also where every output file is written.
    ''' </summary>
    Private Sub cmdExplorer_Click(sender As Object, e As EventArgs) Handles cmdExplorer.Click
        Dim strPath As String
        Dim strFilePDF_Net As String

        strFilePDF_Net = pIn2String(txtFileBase.Text.Trim, False, "", False)

        strPath = basFile.pGetPath2DeskTop

        If strFilePDF_Net.Length = 0 Then
            'DeskTOP

        Else
            strPath = basFile.pGetFilePathName2PathNameNet(strFilePDF_Net)

        End If

        Call basFile.pOpenExplorer(strPath)

    End Sub

    ''' <summary>
    ''' Clicking the label opens the base file path itself through pOpenExplorer; nothing happens
    ''' when the box is empty.
    ''' </summary>
    Private Sub lblBaseFile_Click(sender As Object, e As EventArgs) Handles lblBaseFile.Click
        Dim strCurrentPath As String

        strCurrentPath = pIn2String(txtFileBase.Text.Trim, False, "", False)
        If strCurrentPath.Length = 0 Then

        Else
            'フォルダ名を開く
            basFile.pOpenExplorer(strCurrentPath)

        End If
    End Sub


    ''' <summary>
    ''' Reloads lstPage from the file in txtFileBase. It shares mbolEvents with cmdStart_Click, so
    ''' it does nothing while a run is in progress, and the empty-path warning is suppressed while
    ''' mbolEventsCheck is set.
    ''' </summary>
    Private Sub cmdSerachPage_Click(sender As Object, e As EventArgs) Handles cmdSerachPage.Click
        Dim strMsg As String = ""

        If mbolEvents = True Then Return
        mbolEvents = True


        If txtFileBase.Text.Trim.Length = 0 Then
            If mbolEventsCheck = True Then

            Else
                strMsg = "PDFファイルが未設定です."
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            GoTo proc_exit
        End If

        '=======================================================================================
        'メイン
        '=======================================================================================
        Call GetPDFPageList(txtFileBase.Text.Trim)

proc_exit:
        mbolEvents = False
    End Sub
    ''' <summary>
    ''' Checks every page entry in lstPage by reusing the context-menu handler.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        Call objMenuSelectAll_Click(sender, e)
    End Sub

    Private Sub cmdUnSelectAll_Click(sender As Object, e As EventArgs) Handles cmdUnSelectAll.Click
        Call objMenuUnSelectAll_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Drops Enter and Escape keystrokes in the page-range boxes so they are not typed into the
    ''' box; focus movement on Enter comes from the form's KeyDown.
    ''' </summary>
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumTo.KeyPress, txtNumFrom.KeyPress
        If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Sets the base PDF from a drop. Only a single file is accepted; folders and files whose
    ''' extension is not PDF are refused with a warning, and the box keeps its old value in those
    ''' cases. In every mode except add, the page list is rebuilt at once so the delete, turn and
    ''' cut-out lists match the new file.
    ''' </summary>
    Private Sub txtFileBase_DragDrop(sender As Object, e As DragEventArgs) Handles txtFileBase.DragDrop
        Dim strData() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim objFi As System.IO.FileAttributes
        Dim strMsg As String = ""
        Dim bolErrPDF As Boolean = False
        Dim bolFolder As Boolean = False

        Dim strSelectFilePDF As String = ""
        Dim strExtFilePDF As String = ""


        lblMessageStatus.Text = ""
        lblMessageStatus.Visible = False

        objProgressBar.Visible = False

        Application.DoEvents()

        If strData.Length > 1 Then
            strMsg = "複数のファイルは設定できません."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else


            objFi = System.IO.File.GetAttributes(strData(0))
            If (objFi And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then
                strMsg = "フォルダは設定できません."
                bolFolder = True

            Else
                strSelectFilePDF = strData(0)
                ' The extension is upper-cased before the test, so "Scan.pdf" and "SCAN.PDF" are
                ' both accepted.
                strExtFilePDF = basFile.pGetFileName2ExtendNameNet(strSelectFilePDF).ToUpper

                If strExtFilePDF <> "PDF" Then
                    strMsg = "PDFファイル以外は設定できません."
                    bolErrPDF = True

                Else
                    txtFileBase.Text = strData(0)

                    ' Add mode does not use lstPage, so no page count is read here.
                    If chkAdd.Checked = True Then

                    Else
                        Call GetPDFPageList(txtFileBase.Text.Trim)

                    End If

                End If
            End If

            If bolFolder = True Or bolErrPDF = True Then
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
            End If
        End If

        txtFileBase.Focus()
        Application.DoEvents()
    End Sub

    Private Sub txtFileBase_DragEnter(sender As Object, e As DragEventArgs) Handles txtFileBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            Return

        End If
    End Sub


    ''' <summary>
    ''' Adds every dropped PDF to lstFileAdd as file name, tab, SPACE_100 and full path, the layout
    ''' that ChkForm, StartFilePDFAdd and mnuOpenPDF_Click split on the tab. Folders and non-PDF
    ''' files are skipped and only counted, so the valid files of a mixed drop are still added, and
    ''' one warning afterwards names the kinds that were skipped.
    ''' </summary>
    Private Sub lstFileAdd_DragDrop(sender As Object, e As DragEventArgs) Handles lstFileAdd.DragDrop
        Dim strData() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim objFi As System.IO.FileAttributes
        Dim intCnt As Integer = 0
        Dim strMsg As String = ""
        Dim intFolder As Integer = 0
        Dim intNoPDF As Integer = 0

        Dim strSelectFilePDF As String = ""
        Dim strSelectFileName As String = ""
        Dim strExtFilePDF As String = ""
        Dim strListFilePDF As String = ""

        lblMessageStatus.Text = ""
        lblMessageStatus.Visible = False

        objProgressBar.Visible = False

        Application.DoEvents()


        For intCnt = 0 To strData.Length - 1


            objFi = System.IO.File.GetAttributes(strData(intCnt))
            If (objFi And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then
                'フォルダの場合
                intFolder = intFolder + 1

            Else
                '========================================================================================================================
                'ファイルの時、重複チェック
                '========================================================================================================================
                strSelectFileName = strData(intCnt)
                strExtFilePDF = basFile.pGetFileName2ExtendNameNet(strSelectFileName).ToUpper

                If strExtFilePDF <> "PDF" Then
                    intNoPDF = intNoPDF + 1

                Else
                    strSelectFilePDF = strData(intCnt)
                    strSelectFileName = basFile.pGetFilePathName2FileNameNet(strSelectFilePDF)
                    strListFilePDF = strSelectFileName & vbTab & SPACE_100 & strSelectFilePDF

                    Call basCommForm.pAddListBoxItem(strListFilePDF, lstFileAdd, True, False, True, False, False, False, True)

                End If
            End If
        Next intCnt

        ' Four outcomes from the two counters: nothing skipped shows no message; only folders,
        ' only non-PDF files, or both each show their own warning. Dropping two PDFs and one
        ' folder adds the two PDFs and then warns about the folder only.
        If intFolder = 0 And intNoPDF = 0 Then
            'すべてのファイル
        ElseIf intFolder > 0 And intNoPDF = 0 Then
            strMsg = "フォルダが含まれていました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ElseIf intFolder = 0 And intNoPDF > 0 Then
            strMsg = "PDFファイル以外が含まれていました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else
            strMsg = "フォルダが含まれていました."
            strMsg = strMsg & vbCrLf & "PDFファイル以外が含まれていました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If


        lstFileAdd.Focus()
        Application.DoEvents()
    End Sub

    Private Sub lstFileAdd_DragEnter(sender As Object, e As DragEventArgs) Handles lstFileAdd.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            Return

        End If
    End Sub


    ''' <summary>
    ''' Removes the selected entry. Items.Remove takes the first item equal to the selected text, so
    ''' with two identical entries the first of them is removed.
    ''' </summary>
    Private Sub objMenuDelOne_Click(sender As Object, e As EventArgs) Handles objMenuDelOne.Click
        If lstFileAdd.Items.Count = 0 Then
            GoTo proc_exit
        End If

        If lstFileAdd.SelectedIndex = -1 Then GoTo proc_exit


        lstFileAdd.Items.Remove(lstFileAdd.Text)

proc_exit:

    End Sub

    ''' <summary>
    ''' Clears the add list after a Yes/No confirmation. MessageBox.Show returns a DialogResult that
    ''' is compared with MsgBoxResult.No; both enumerations give No the value 7, so pressing No
    ''' keeps the list.
    ''' </summary>
    Private Sub objMenuDelAll_Click(sender As Object, e As EventArgs) Handles objMenuDelAll.Click
        Dim strMsg As String = ""
        Dim intRetVal As MsgBoxResult = MsgBoxResult.No


        If lstFileAdd.Items.Count = 0 Then
            GoTo proc_exit
        End If


        strMsg = "ファイルをすべて削除しますか?"

        intRetVal = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If intRetVal = MsgBoxResult.No Then GoTo proc_exit

        '===========================================================================================================
        'リストを初期化 & 再作成
        '===========================================================================================================
        lstFileAdd.Items.Clear()      'カラを作成

proc_exit:
        lstFileAdd.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks every page in lstPage; an empty list is left as it is.
    ''' </summary>
    Private Sub objMenuUnSelectAll_Click(sender As Object, e As EventArgs) Handles objMenuUnSelectAll.Click
        Dim intCnt As Integer

        If lstPage.Items.Count = 0 Then
            GoTo proc_exit
        End If

        For intCnt = 0 To lstPage.Items.Count - 1
            lstPage.SetItemChecked(intCnt, False)
        Next


proc_exit:

    End Sub

    Private Sub objMenuSelectAll_Click(sender As Object, e As EventArgs) Handles objMenuSelectAll.Click
        Dim intCnt As Integer

        If lstPage.Items.Count = 0 Then
            GoTo proc_exit
        End If

        For intCnt = 0 To lstPage.Items.Count - 1
            lstPage.SetItemChecked(intCnt, True)
        Next


proc_exit:

    End Sub


    ''' <summary>
    ''' Opens a PDF through pOpenExplorer. In add mode it opens the selected add-list entry, taking
    ''' the path from the part after the tab; in other modes it opens the base file. Any exception
    ''' is ignored, so an entry without a tab, where index 1 does not exist, simply opens nothing.
    ''' </summary>
    Private Sub mnuOpenPDF_Click(sender As Object, e As EventArgs) Handles mnuOpenPDF.Click
        Try
            If chkAdd.Checked = True Then

                If lstFileAdd.Items.Count = 0 Then GoTo proc_exit

                'ファイルが選択されているか？
                If lstFileAdd.SelectedIndex = -1 Then GoTo proc_exit


                Dim strListData As String = lstFileAdd.Text.Trim

                Dim strSplit_ListData() As String

                Dim strFilePDF_Net As String

                strSplit_ListData = strListData.Split(vbTab)

                strFilePDF_Net = strSplit_ListData(1).Trim

                'ファイルを開く
                Call basFile.pOpenExplorer(strFilePDF_Net)


            Else
                Dim strFilePDF_Net As String

                strFilePDF_Net = pIn2String(txtFileBase.Text.Trim, False, "", False)

                If strFilePDF_Net.Length = 0 Then

                Else

                    'ファイルを開く
                    Call basFile.pOpenExplorer(strFilePDF_Net)

                End If

            End If

proc_exit:
        Catch ex As Exception

        End Try
    End Sub
    Private Sub mnuOpenPDFAdd_Click(sender As Object, e As EventArgs) Handles mnuOpenPDFAdd.Click
        Call mnuOpenPDF_Click(sender, e)
    End Sub

    ''' <summary>
    ''' All six mode handlers follow this pattern. Unchecking a box only restores its background;
    ''' checking it sets the start caption and colours, the title, the visible list, the cut-out
    ''' panel state and the angle and select controls, and unchecks the other five boxes. Unchecking
    ''' the active box therefore leaves no mode selected, which ChkForm turns into add mode on the
    ''' next start.
    ''' </summary>
    Private Sub chkAdd_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdd.CheckedChanged
        If mbolEventsCheck = True Then Return
        mbolEventsCheck = True

        If chkAdd.Checked = False Then
            chkAdd.BackColor = Me.BackColor

        Else
            cmdStart.Text = mMSG_CMD_ADD
            cmdStart.BackColor = Color.LightBlue
            chkAdd.BackColor = Color.LightGreen

            cmdSerachPage.Visible = False

            lblTitle2.Text = mMSG_TITLE_ADD

            lstFileAdd.Visible = True
            lstFileAdd.BringToFront()

            lstPage.Visible = False
            panCutOut.Enabled = False

            Call ChkBoxCheckUncheck(chkDelete)
            Call ChkBoxCheckUncheck(chk90Left)
            Call ChkBoxCheckUncheck(chk90Right)
            Call ChkBoxCheckUncheck(chkCutOut)
            Call ChkBoxCheckUncheck(ChkInput)
            ' Add mode hides the select buttons and disables the angle box, since it uses no page
            ' checks.
            Call SetRateControlVisible(False, False)

        End If

        mbolEventsCheck = False
    End Sub


    ''' <summary>
    ''' Delete mode shows lstPage and the search button so the pages to remove can be checked; the
    ''' angle box stays disabled.
    ''' </summary>
    Private Sub chkDelete_CheckedChanged(sender As Object, e As EventArgs) Handles chkDelete.CheckedChanged
        If mbolEventsCheck = True Then Return
        mbolEventsCheck = True

        If chkDelete.Checked = False Then
            chkDelete.BackColor = Me.BackColor

        Else
            cmdStart.Text = mMSG_CMD_DELETE
            cmdStart.BackColor = Color.LightGray
            chkDelete.BackColor = Color.LightGreen

            cmdSerachPage.Visible = True

            lblTitle2.Text = mMSG_TITLE_DELETE
            lstPage.BringToFront()

            lstPage.Visible = True
            lstPage.BringToFront()

            lstFileAdd.Visible = False
            panCutOut.Enabled = False

            Call ChkBoxCheckUncheck(chkAdd)
            Call ChkBoxCheckUncheck(chk90Left)
            Call ChkBoxCheckUncheck(chk90Right)
            Call ChkBoxCheckUncheck(chkCutOut)
            Call ChkBoxCheckUncheck(ChkInput)
            Call SetRateControlVisible(True, False)
        End If

        mbolEventsCheck = False
    End Sub

    ''' <summary>
    ''' Left-turn mode; same layout as delete mode with its own caption and title.
    ''' </summary>
    Private Sub chk90Left_CheckedChanged(sender As Object, e As EventArgs) Handles chk90Left.CheckedChanged

        If mbolEventsCheck = True Then Return
        mbolEventsCheck = True

        If chk90Left.Checked = False Then
            chk90Left.BackColor = Me.BackColor

        Else
            cmdStart.Text = mMSG_CMD_90LEFT
            cmdStart.BackColor = Color.LightYellow
            chk90Left.BackColor = Color.LightGreen

            cmdSerachPage.Visible = True

            lblTitle2.Text = mMSG_TITLE_90LEFT
            lstPage.BringToFront()

            lstPage.Visible = True
            lstPage.BringToFront()

            lstFileAdd.Visible = False
            panCutOut.Enabled = False

            Call ChkBoxCheckUncheck(chkAdd)
            Call ChkBoxCheckUncheck(chkDelete)
            Call ChkBoxCheckUncheck(chk90Right)
            Call ChkBoxCheckUncheck(chkCutOut)
            Call ChkBoxCheckUncheck(ChkInput)
            Call SetRateControlVisible(True, False)
        End If

        mbolEventsCheck = False
    End Sub

    ''' <summary>
    ''' Right-turn mode; same layout as left-turn mode.
    ''' </summary>
    Private Sub chk90Right_CheckedChanged(sender As Object, e As EventArgs) Handles chk90Right.CheckedChanged

        If mbolEventsCheck = True Then Return
        mbolEventsCheck = True

        If chk90Right.Checked = False Then
            chk90Right.BackColor = Me.BackColor

        Else
            cmdStart.Text = mMSG_CMD_90RIGHT
            cmdStart.BackColor = Color.LightYellow
            chk90Right.BackColor = Color.LightGreen

            cmdSerachPage.Visible = True

            lblTitle2.Text = mMSG_TITLE_90RIGHT
            lstPage.BringToFront()

            lstPage.Visible = True
            lstPage.BringToFront()

            lstFileAdd.Visible = False
            panCutOut.Enabled = False


            Call ChkBoxCheckUncheck(chkAdd)
            Call ChkBoxCheckUncheck(chkDelete)
            Call ChkBoxCheckUncheck(chk90Left)
            Call ChkBoxCheckUncheck(chkCutOut)
            Call ChkBoxCheckUncheck(ChkInput)
            Call SetRateControlVisible(True, False)
        End If

        mbolEventsCheck = False
    End Sub

    ''' <summary>
    ''' Free-angle mode; the only mode that enables cmbInput, whose value cmdStart_Click passes on
    ''' as the angle.
    ''' </summary>
    Private Sub ChkInput_CheckedChanged(sender As Object, e As EventArgs) Handles ChkInput.CheckedChanged
        If mbolEventsCheck = True Then Return
        mbolEventsCheck = True

        If ChkInput.Checked = False Then
            ChkInput.BackColor = Me.BackColor

        Else
            cmdStart.Text = mMSG_CMD_INPUT
            cmdStart.BackColor = Color.LightYellow
            ChkInput.BackColor = Color.LightGreen

            cmdSerachPage.Visible = True

            lblTitle2.Text = mMSG_CMD_INPUT
            lstPage.BringToFront()

            lstPage.Visible = True
            lstPage.BringToFront()

            lstFileAdd.Visible = False
            panCutOut.Enabled = False


            Call ChkBoxCheckUncheck(chkAdd)
            Call ChkBoxCheckUncheck(chkDelete)
            Call ChkBoxCheckUncheck(chk90Left)
            Call ChkBoxCheckUncheck(chk90Right)
            Call ChkBoxCheckUncheck(chkCutOut)
            Call SetRateControlVisible(True, True)
        End If

        mbolEventsCheck = False
    End Sub

    ''' <summary>
    ''' Cut-out mode enables the From/To panel and moves focus into the From box; page checks are
    ''' not used here, so the select buttons are hidden.
    ''' </summary>
    Private Sub chkCutOut_CheckedChanged(sender As Object, e As EventArgs) Handles chkCutOut.CheckedChanged
        If mbolEventsCheck = True Then Return
        mbolEventsCheck = True

        If chkCutOut.Checked = False Then
            chkCutOut.BackColor = Me.BackColor

        Else
            cmdStart.Text = mMSG_CMD_CUTOUT
            cmdStart.BackColor = Color.LightYellow
            chkCutOut.BackColor = Color.LightGreen

            cmdSerachPage.Visible = True

            lblTitle2.Text = mMSG_TITLE_CUTOUT
            lstPage.BringToFront()

            lstPage.Visible = True
            lstPage.BringToFront()

            lstFileAdd.Visible = False
            panCutOut.Enabled = True

            txtNumFrom.Focus()

            Call ChkBoxCheckUncheck(chkAdd)
            Call ChkBoxCheckUncheck(chkDelete)
            Call ChkBoxCheckUncheck(chk90Left)
            Call ChkBoxCheckUncheck(chk90Right)
            Call ChkBoxCheckUncheck(ChkInput)
            Call SetRateControlVisible(False, False)
        End If

        mbolEventsCheck = False
    End Sub

    ''' <summary>
    ''' Validates the form for the checked mode and shows one warning when something is wrong. Each
    ''' check sets intErr and a message; later checks replace the message, and any exception inside
    ''' the Try is ignored, leaving the result decided by intErr alone. Returns failed when intErr
    ''' is above zero and ok otherwise.
    ''' </summary>
    Private Function ChkForm() As eRetCode
        ChkForm = eRetCode.ok

        Dim strMsg As String = ""
        Dim strEdit() As String = Nothing
        Dim intCnt As Integer = 0
        Dim intErr As Integer = 0

        Dim strBaseName As String = basFile.pGetFilePathName2FileNameNet(txtFileBase.Text.Trim)
        Dim strBaseName_WK As String = basFile.pGetFilePathName2FileNameNet(txtFileBase.Text.Trim).ToLower     '小文字変換

        Dim lngFromPage As Long = pIn2Number(txtNumFrom.Text)
        Dim lngToPage As Long = pIn2Number(txtNumTo.Text)

        Try
            ' With no mode checked, add mode is checked here, which runs chkAdd_CheckedChanged and
            ' switches the layout, and the run is refused so the user can review and press start
            ' again.
            If chkAdd.Checked = False And chkDelete.Checked = False And chk90Left.Checked = False And chk90Right.Checked = False And chkCutOut.Checked = False And ChkInput.Checked = False Then
                intErr = 1

                strMsg = "処理モードが未選択です."
                strMsg = strMsg & vbCrLf & "[追加]を選択にしました."

                chkAdd.Checked = True

            ElseIf chkAdd.Checked Then
                If txtFileBase.Text.Trim.Length = 0 Then
                    intErr = 1
                    strMsg = "ベース.PDFファイルが未設定です."

                Else
                    pRetVal = basFile.pChk_File(txtFileBase.Text.Trim)
                    If pRetVal = eRetCode.failed Then
                        intErr = 1
                        strMsg = "ベース.PDFファイルが存在しません."

                    Else
                        If lstFileAdd.Items.Count = 0 Then
                            intErr = 1
                            strMsg = "追加.PDFファイルが未設定です."

                        Else

                            ' Checks every add entry. Entries without a tab are skipped. An entry
                            ' whose file name equals the base name, ignoring case, stops the loop
                            ' with its own message even when the folders differ. Missing files are
                            ' counted: the first name starts the message, the second to fifth are
                            ' appended, and from the sixth on a further-files line is appended
                            ' each time, so seven missing files give five names and two such
                            ' lines.
                            For intCnt = 0 To lstFileAdd.Items.Count - 1
                                strEdit = lstFileAdd.Items(intCnt).ToString.Split(vbTab)

                                If strEdit.Length = 1 Then
                                    Continue For

                                Else

                                    If strEdit(0).Trim.ToLower = strBaseName_WK Then    '小文字変換
                                        intErr = 1
                                        strMsg = "ベースファイルと追加ファイルが同じです."
                                        strMsg = strMsg & vbCrLf & " " & strBaseName
                                        Exit For

                                    Else
                                        pRetVal = basFile.pChk_File(strEdit(1).Trim)

                                        If pRetVal = eRetCode.failed Then
                                            intErr = intErr + 1
                                            If intErr = 1 Then
                                                strMsg = strEdit(0).Trim
                                            ElseIf intErr > 5 Then
                                                strMsg = strMsg & vbCrLf & "その他複数ファイル"
                                            Else
                                                strMsg = strMsg & vbCrLf & strEdit(0).Trim
                                            End If
                                        Else

                                        End If
                                    End If
                                End If

                            Next intCnt
                        End If
                    End If
                End If
            End If


            ' Delete mode needs a loaded page list with at least one checked and one unchecked
            ' page, so the output keeps a page and removes one. For a five-page list, checking all
            ' five or none is refused, while checking pages 2 and 4 passes.
            If chkDelete.Checked Then
                If txtFileBase.Text.Trim.Length = 0 Then
                    strMsg = "PDFファイルが未設定です."
                    intErr = 1
                Else
                    If lstPage.Items.Count = 0 Then
                        strMsg = "ページ数が取得されていません."
                        intErr = 1
                    Else
                        If lstPage.CheckedIndices.Count = 0 Then
                            strMsg = "全てが✓(チェック)オフになっています."
                            intErr = 1

                        ElseIf lstPage.Items.Count = lstPage.CheckedIndices.Count Then
                            strMsg = "全てが✓(チェック)オンになっています."
                            intErr = 1
                        Else

                        End If
                    End If
                End If
            End If


            ' Cut-out range rules: both ends at least 1, From not above To, and a loaded page
            ' list. A To beyond the last page is not refused here; StartPDFCutOutPage then stops
            ' at the last page of the file.
            If chkCutOut.Checked Then

                If lngFromPage <= 0 Then
                    strMsg = "切り抜き [開始] ページが正しくありません."
                    txtNumFrom.Focus()

                    intErr = 1
                ElseIf lngToPage <= 0 Then
                    strMsg = "切り抜き [終了] ページが正しくありません."
                    txtNumTo.Focus()

                    intErr = 1
                ElseIf lngFromPage > lngToPage Then
                    strMsg = "切り抜き [終了] より [開始]が大きい."
                    txtNumTo.Focus()

                    intErr = 1
                ElseIf lstPage.Items.Count = 0 Then
                    strMsg = "ページ数が取得されていません."
                    intErr = 1
                End If
            End If

            ' All three turn modes need a loaded page list, and free-angle mode also needs an
            ' angle that pIn2Number reads as non-zero. Whether any page is checked is tested
            ' later, in StartPDFTrunPage.
            If chk90Left.Checked Or chk90Right.Checked Or ChkInput.Checked Then
                If lstPage.Items.Count = 0 Then
                    strMsg = "ページ数が取得されていません."
                    intErr = 1
                Else
                    If ChkInput.Checked And pIn2Number(cmbInput.Text.Trim) = 0 Then
                        strMsg = "回転度が未設定です."
                        intErr = 1
                    End If
                End If
            End If


        Catch ex As Exception
            'エラーは無視

        End Try

        If intErr > 0 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkForm = eRetCode.failed
        End If
    End Function


    ''' <summary>
    ''' Unchecking raises the box's CheckedChanged, which returns at once because the calling
    ''' handler has set mbolEventsCheck.
    ''' </summary>
    Private Sub ChkBoxCheckUncheck(objChk As CheckBox)
        objChk.Checked = False
        objChk.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' bolButtonVisible shows the select-all and unselect-all buttons for modes that use page
    ''' checks; bolCmbEnabled enables the angle box, which only free-angle mode passes as True.
    ''' </summary>
    Private Sub SetRateControlVisible(bolButtonVisible As Boolean, bolCmbEnabled As Boolean)
        cmbInput.Enabled = bolCmbEnabled


        cmdSelectAll.Visible = bolButtonVisible
        cmdUnSelectAll.Visible = bolButtonVisible

    End Sub

    ''' <summary>
    ''' Writes the base PDF followed by every add-list file, in list order, into one new desktop
    ''' document named "+" and the lower-cased base file name. A three-page base with add files of
    ''' two and four pages gives a nine-page output and " Page : 9 " in the status label. Returns ok
    ''' only after the save completes.
    ''' </summary>
    Private Function StartFilePDFAdd() As eRetCode
        StartFilePDFAdd = eRetCode.failed

        Dim strMsg As String = ""
        Dim strPath As String = basFile.pGetPath2DeskTop
        Dim strAddName As String = ""
        Dim strAdd_Net As String = ""

        Dim strBaseFile As String = txtFileBase.Text.Trim
        Dim strFile_Net As String = ""

        Dim intCnt As Integer = 0

        Dim strEditFile() As String = Nothing

        Dim objPdfDoc1 As New PdfSharp.Pdf.PdfDocument
        Dim objPdfDocX As PdfSharp.Pdf.PdfDocument = Nothing
        Dim objPdfPage As PdfSharp.Pdf.PdfPage

        Dim intPage As Integer = 0


        strAddName = "+" & basFile.pGetFilePathName2FileNameNet(strBaseFile).ToLower

        strAdd_Net = basFile.pAdd_PathFileNet(strPath, strAddName)

        '===================================================================================
        '追加する.ファイル とする.ファイルが重複してないか？
        '===================================================================================
        pRetVal = basFile.pChk_File(strAdd_Net)
        ' failed here means no file with the output name exists yet, the only case in which
        ' processing continues, so an earlier output is not overwritten.
        If pRetVal = eRetCode.failed Then
            'OK

        Else
            strMsg = "StartFilePDFAdd.でエラーがありました."
            strMsg = strMsg & vbCrLf & " 出力先ファイルが存在しています."
            strMsg = strMsg & vbCrLf & "「" & strAddName & "」"
            strMsg = strMsg & vbCrLf & " 手動で削除してください."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            GoTo proc_exit
        End If

        objProgressBar.Visible = True
        objProgressBar.Minimum = 0
        ' One step per add entry plus one; Value is set to the loop index, so it reaches the entry
        ' count minus one before the bar is hidden.
        objProgressBar.Maximum = lstFileAdd.Items.Count + 1
        objProgressBar.Value = 0

        lblMessageStatus.Visible = True
        lblMessageStatus.Text = " "

        Try
            'ベースファイル読み込み
            For intCnt = 0 To lstFileAdd.Items.Count - 1
                objProgressBar.Value = intCnt
                Application.DoEvents()


                ' The base file is read only on the first pass, before the first add entry, so its
                ' pages come first in the output.
                If intCnt = 0 Then
                    strFile_Net = strBaseFile

                    ' PdfSharp only lets pages be added to another document from a document opened
                    ' in import mode.
                    objPdfDocX = PdfReader.Open(strFile_Net, PdfDocumentOpenMode.Import)

                    For Each objPdfPage In objPdfDocX.Pages
                        intPage = intPage + 1

                        ' 新しい.PDF に Pageを追加
                        objPdfDoc1.AddPage(objPdfPage)
                    Next

                    objPdfDocX.Close()
                End If

                ' Index 1 after the tab is the padded path; Trim strips SPACE_100.
                strEditFile = lstFileAdd.Items(intCnt).ToString.Split(vbTab)

                strFile_Net = strEditFile(1).Trim

                objPdfDocX = PdfReader.Open(strFile_Net, PdfDocumentOpenMode.Import)

                For Each objPdfPage In objPdfDocX.Pages
                    intPage = intPage + 1

                    ' 新しい.PDF に Pageを追加
                    objPdfDoc1.AddPage(objPdfPage)
                Next

                objPdfDocX.Close()

            Next

            ' The output is saved only after every source has been read, so an error in any file
            ' leaves no output file.
            objPdfDoc1.Save(strAdd_Net)
            objPdfDoc1.Close()

            StartFilePDFAdd = eRetCode.ok

        Catch ex As Exception
            strMsg = "StartFilePDFAdd.でエラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Disposed whether or not the save succeeded.
            objPdfDoc1.Dispose()
        End Try

        ' Shows the number of pages copied so far, also after an error, with group separators for
        ' large counts.
        lblMessageStatus.Text = " Page : " & intPage.ToString("#,0") & " "

        objProgressBar.Visible = False

proc_exit:
    End Function


    ''' <summary>
    ''' Copies pages From to To, inclusive, of the given file into a new desktop PDF named "c", both
    ''' page numbers padded to three digits, and the lower-cased source name; for From 2 and To 15
    ''' the name starts "c002-015_". An existing output name stops the run before any reading.
    ''' Returns ok only after the save.
    ''' </summary>
    Private Function StartPDFCutOutPage(strFilePDF As String) As eRetCode

        StartPDFCutOutPage = eRetCode.failed

        Dim strMsg As String = ""
        Dim strPath As String = basFile.pGetPath2DeskTop
        Dim strCutOutName As String = ""
        Dim strCutOut_Net As String = ""

        'あれば開く
        Dim objPdfDocO As New PdfSharp.Pdf.PdfDocument
        Dim objPdfDocC As New PdfSharp.Pdf.PdfDocument

        Dim objPdfPage As PdfSharp.Pdf.PdfPage

        Dim intNowPage As Integer = 0
        Dim lngFromPage As Long = pIn2Number(txtNumFrom.Text)
        Dim lngToPage As Long = pIn2Number(txtNumTo.Text)
        Dim bolCutOutIn As Boolean = False

        strCutOutName = "c" & lngFromPage.ToString("000") & "-" & lngToPage.ToString("000") & "_" & basFile.pGetFilePathName2FileNameNet(strFilePDF).ToLower
        strCutOut_Net = basFile.pAdd_PathFileNet(strPath, strCutOutName)

        pRetVal = basFile.pChk_File(strCutOut_Net)
        If pRetVal = eRetCode.failed Then
            'OK

        Else
            strMsg = "StartPDFCutOutPage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " 出力先ファイルが存在しています."
            strMsg = strMsg & vbCrLf & "「" & strCutOutName & "」"
            strMsg = strMsg & vbCrLf & " 手動で削除してください."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            GoTo proc_exit
        End If


        Try

            ' A missing source jumps out of the Try to proc_exit; Finally still disposes both
            ' documents.
            pRetVal = basFile.pChk_File(strFilePDF)
            If pRetVal = eRetCode.failed Then
                strMsg = "StartPDFCutOutPage.でエラーがありました."
                strMsg = strMsg & vbCrLf & " ベース.PDFファイルが存在しません."

                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                GoTo proc_exit
            Else
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                ' lblPageMax is filled by GetPDFPageList, so the bar range follows the last loaded
                ' page list.
                objProgressBar.Maximum = pIn2Number(lblPageMax.Text)

                Application.DoEvents()

                objPdfDocO = PdfReader.Open(strFilePDF, PdfDocumentOpenMode.Import)

                For Each objPdfPage In objPdfDocO.Pages

                    intNowPage = intNowPage + 1

                    objProgressBar.Value = intNowPage
                    ' Calling DoEvents every tenth page keeps the window painting without pumping
                    ' messages on each page.
                    If intNowPage Mod 10 = 0 Then Application.DoEvents()

                    '取得するページかを判定
                    bolCutOutIn = False
                    Select Case intNowPage
                        ' Inclusive range: with From 2 and To 4, pages 2, 3 and 4 are copied.
                        Case lngFromPage To lngToPage
                            bolCutOutIn = True

                        Case Else
                            bolCutOutIn = False
                    End Select

                    If bolCutOutIn = False Then

                    Else
                        ' 新しい.PDF紙に Pageを追加
                        objPdfDocC.AddPage(objPdfPage)
                    End If

                    ' The loop ends on the first page after To, which the range test has already
                    ' excluded, so the rest of the file is not walked. With To beyond the last
                    ' page, the loop runs to the end and copies up to the final page.
                    If intNowPage > lngToPage Then
                        Exit For
                    End If
                Next

                objPdfDocO.Close()

                ' Saved only after the loop, so an error while reading leaves no output file.
                objPdfDocC.Save(strCutOut_Net)
                objPdfDocC.Close()

            End If

            StartPDFCutOutPage = eRetCode.ok

        Catch ex As Exception
            strMsg = "StartPDFCutOutPage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            objPdfDocO.Dispose()
            objPdfDocC.Dispose()

        End Try

        objProgressBar.Visible = False
        Application.DoEvents()

proc_exit:

    End Function


    ''' <summary>
    ''' Copies every page of the file except those checked in lstPage into a new desktop PDF named
    ''' "-" and the lower-cased source name. Page n is matched with list entry n - 1, so lstPage
    ''' must have been loaded from this same file; if the file has more pages than the list,
    ''' GetItemChecked throws and the catch shows the message. With five pages and pages 2 and 4
    ''' checked, the output holds pages 1, 3 and 5.
    ''' </summary>
    Private Function StartPDFDeletePage(strFilePDF As String) As eRetCode

        StartPDFDeletePage = eRetCode.failed

        Dim strMsg As String = ""
        Dim strPath As String = basFile.pGetPath2DeskTop
        Dim strDelName As String = ""
        Dim strDel_Net As String = ""

        'あれば開く
        Dim objPdfDocO As New PdfSharp.Pdf.PdfDocument
        Dim objPdfDocD As New PdfSharp.Pdf.PdfDocument

        Dim objPdfPage As PdfSharp.Pdf.PdfPage
        Dim intNowPage As Integer = 0

        strDelName = "-" & basFile.pGetFilePathName2FileNameNet(strFilePDF).ToLower
        strDel_Net = basFile.pAdd_PathFileNet(strPath, strDelName)

        pRetVal = basFile.pChk_File(strDel_Net)
        If pRetVal = eRetCode.failed Then
            'OK

        Else
            strMsg = "StartPDFDeletePage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " 出力先ファイルが存在しています."
            strMsg = strMsg & vbCrLf & "「" & strDelName & "」"
            strMsg = strMsg & vbCrLf & " 手動で削除してください."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            GoTo proc_exit
        End If


        Try

            pRetVal = basFile.pChk_File(strFilePDF)
            If pRetVal = eRetCode.failed Then
                strMsg = "StartPDFDeletePage.でエラーがありました."
                strMsg = strMsg & vbCrLf & " ベース.PDFファイルが存在しません."

                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                GoTo proc_exit
            Else
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                objProgressBar.Maximum = pIn2Number(lblPageMax.Text)

                Application.DoEvents()

                objPdfDocO = PdfReader.Open(strFilePDF, PdfDocumentOpenMode.Import)

                For Each objPdfPage In objPdfDocO.Pages

                    intNowPage = intNowPage + 1

                    objProgressBar.Value = intNowPage
                    If intNowPage Mod 10 = 0 Then Application.DoEvents()

                    '削除するページかを判定
                    If lstPage.GetItemChecked(intNowPage - 1) = True Then Continue For

                    ' 新しい.PDF紙に Pageを追加
                    objPdfDocD.AddPage(objPdfPage)

                Next

                objPdfDocO.Close()

                objPdfDocD.Save(strDel_Net)
                objPdfDocD.Close()


            End If

            StartPDFDeletePage = eRetCode.ok

        Catch ex As Exception
            strMsg = "StartPDFDeletePage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            objPdfDocO.Dispose()
            objPdfDocD.Dispose()

        End Try

        objProgressBar.Visible = False
        Application.DoEvents()

proc_exit:

    End Function

    ''' <summary>
    ''' Copies every page of the file into a new desktop PDF, setting the rotation of each page
    ''' checked in lstPage to intRotate; unchecked pages are copied unchanged. The name is a sign,
    ''' the angle formatted with "00", a dot and the lower-cased source name: -90 gives "--90."
    ''' because the formatted value keeps its own minus sign, and 180 gives "+180.". Page n is
    ''' matched with list entry n - 1, as in StartPDFDeletePage.
    ''' </summary>
    Private Function StartPDFTrunPage(strFilePDF As String, intRotate As Integer) As eRetCode

        StartPDFTrunPage = eRetCode.failed

        Dim strMsg As String = ""
        Dim strPath As String = basFile.pGetPath2DeskTop
        Dim strTurnName As String = ""
        Dim strTurn_Net As String = ""

        'あれば開く
        Dim objPdfDocO As New PdfSharp.Pdf.PdfDocument
        Dim objPdfDocD As New PdfSharp.Pdf.PdfDocument

        Dim intNowPage As Integer = 0

        If intRotate < 0 Then
            strTurnName = "-" & intRotate.ToString("00") & "." & basFile.pGetFilePathName2FileNameNet(strFilePDF).ToLower
        Else
            strTurnName = "+" & intRotate.ToString("00") & "." & basFile.pGetFilePathName2FileNameNet(strFilePDF).ToLower

        End If
        strTurn_Net = basFile.pAdd_PathFileNet(strPath, strTurnName)

        pRetVal = basFile.pChk_File(strTurn_Net)
        If pRetVal = eRetCode.failed Then
            'OK

        Else
            strMsg = "StartPDFDeletePage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " 出力先ファイルが存在しています."
            strMsg = strMsg & vbCrLf & "「" & strTurnName & "」"
            strMsg = strMsg & vbCrLf & " 手動で削除してください."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            GoTo proc_exit
        End If

        Dim objPdfPage As PdfSharp.Pdf.PdfPage

        ' The page list must be loaded and at least one page checked; both are tested before any
        ' file is opened.
        If lstPage.Items.Count = 0 Then
            strMsg = "StartPDFDeletePage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " ページ情報が取得されていません."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            GoTo proc_exit

        ElseIf lstPage.CheckedIndices.Count = 0 Then
            strMsg = "StartPDFDeletePage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " 回転対象がありません.(未チェック)"

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            GoTo proc_exit

        End If


        Try

            pRetVal = basFile.pChk_File(strFilePDF)
            If pRetVal = eRetCode.failed Then
                strMsg = "StartPDFDeletePage.でエラーがありました."
                strMsg = strMsg & vbCrLf & " ベース.PDFファイルが存在しません."

                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                GoTo proc_exit
            Else
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                objProgressBar.Maximum = pIn2Number(lblPageMax.Text)

                Application.DoEvents()

                objPdfDocO = PdfReader.Open(strFilePDF, PdfDocumentOpenMode.Import)

                For Each objPdfPage In objPdfDocO.Pages

                    intNowPage = intNowPage + 1

                    objProgressBar.Value = intNowPage
                    If intNowPage Mod 10 = 0 Then Application.DoEvents()

                    '指定値で回転
                    If lstPage.GetItemChecked(intNowPage - 1) = True Then
                        ' The angle is assigned, not added, so a page that already had a rotation
                        ' ends up with exactly intRotate.
                        objPdfPage.Rotate = intRotate

                    End If

                    ' 新しい.PDF紙に Pageを追加
                    objPdfDocD.AddPage(objPdfPage)
                Next

                objPdfDocO.Close()

                objPdfDocD.Save(strTurn_Net)
                objPdfDocD.Close()


            End If

            StartPDFTrunPage = eRetCode.ok

        Catch ex As Exception
            strMsg = "StartPDFDeletePage.でエラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            objPdfDocO.Dispose()
            objPdfDocD.Dispose()

        End Try

        objProgressBar.Visible = False
        Application.DoEvents()

proc_exit:

    End Function

    ''' <summary>
    ''' Rebuilds lstPage with one unchecked entry per page and writes the count to lblPageMax, for
    ''' example "3" for a three-page file. A path that pChk_File rejects leaves the list empty and
    ''' the count "0". The message label's visibility and text are saved first and restored at the
    ''' end, so a message shown by a caller survives the load. After an error the count stays empty
    ''' and the list keeps the pages read before it.
    ''' </summary>
    Private Sub GetPDFPageList(strFilePDF As String)
        'あれば開く
        Dim objPdfDocO As New PdfSharp.Pdf.PdfDocument

        Dim strMsg As String = ""
        Dim objPdfPage As PdfSharp.Pdf.PdfPage
        Dim intNowPage As Integer = 0

        Dim bolOld_lblMessageVisible As Boolean
        Dim strOld_lblMessageText As String

        bolOld_lblMessageVisible = lblMessage.Visible
        strOld_lblMessageText = lblMessage.Text

        lstPage.Items.Clear()
        lblPageMax.Text = ""

        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "ページ取得中です...", 3)

        Try

            pRetVal = basFile.pChk_File(strFilePDF)
            If pRetVal = eRetCode.failed Then

            Else

                objPdfDocO = PdfReader.Open(strFilePDF, PdfDocumentOpenMode.Import)


                For Each objPdfPage In objPdfDocO.Pages

                    intNowPage = intNowPage + 1

                    ' Entries are page numbers as text starting at "1", so list index i stands for
                    ' page i + 1.
                    lstPage.Items.Add(intNowPage.ToString)
                    lstPage.SetItemChecked(intNowPage - 1, False)
                Next

                objPdfDocO.Close()

            End If


            lblPageMax.Text = lstPage.Items.Count.ToString("#,0")

        Catch ex As Exception
            strMsg = "GetPDFPageList.でエラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            objPdfDocO.Dispose()

        End Try

        ' Puts the message label back the way the caller left it: hidden again, or showing its
        ' earlier text.
        If bolOld_lblMessageVisible = False Then
            Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "ページ取得中です...", 3)
        Else
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, strOld_lblMessageText, 3)
        End If

    End Sub

    Private Sub SetComboBox()
        Dim intCnt As Integer = 0

        ' This fills the angle list with 90, 180, 270 and 360, the angles a page can be turned by.
        ' The box also accepts a typed value.
        For intCnt = 1 To 4
            ' Items are stored as integers; pIn2Number in cmdStart_Click and ChkForm reads the
            ' chosen text back as a number.
            cmbInput.Items.Add(intCnt * 90)
        Next intCnt

    End Sub
End Class
