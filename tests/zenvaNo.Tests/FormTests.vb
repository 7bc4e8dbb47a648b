''' <summary>
''' The file, list and outside-program jobs, each run from its handler as the user starts it.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' Runs an action and returns what reached ExplorerLog. The log is deleted first so that an old
    ''' one cannot answer. It is then polled every 100 ms for up to 50 tries, about 5 s, because the
    ''' opening happens outside this thread; "" means nothing arrived.
    ''' </summary>
    Private Shared Function Opened(objAction As Action) As String
        File.Delete(ExplorerLog)
        objAction()
        For intWait = 1 To 50
            If File.Exists(ExplorerLog) Then Return File.ReadAllText(ExplorerLog).TrimEnd
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub DropOnBase_SetsOnePdfReadsPagesOutsideAddAndRefusesTheRest()
        Dim frm = NewForm()
        Dim strPdf = MakePdf("base3.pdf", 100, 200, 300)
        ' The default mode is add, so dropping one PDF sets the base but reads no pages.
        Drop(frm, "txtFileBase_DragDrop", strPdf)
        Assert.Equal(strPdf, frm.txtFileBase.Text)
        Assert.Equal(0, frm.lstPage.Items.Count)

        frm.chkDelete.Checked = True
        ' In delete mode the same drop also reads the page count, shown as 3.
        Drop(frm, "txtFileBase_DragDrop", strPdf)
        Assert.Equal("3", frm.lblPageMax.Text)

        File.WriteAllText(Path.Combine(Work, "note.txt"), "")
        Answer()
        ' Two files, a folder and a non-PDF are each refused with their own box, in drop order,
        ' and the earlier base stays set.
        Drop(frm, "txtFileBase_DragDrop", strPdf, strPdf)
        Drop(frm, "txtFileBase_DragDrop", Work)
        Drop(frm, "txtFileBase_DragDrop", Path.Combine(Work, "note.txt"))
        Assert.Equal({"複数のファイルは設定できません.", "フォルダは設定できません.", "PDFファイル以外は設定できません."}, Boxes)
        Assert.Equal(strPdf, frm.txtFileBase.Text)
    End Sub

    <Fact>
    Public Sub DropOnList_AddsEachPdfOnceAndWarnsOfFoldersAndOthers()
        Dim frm = NewForm()
        Dim strPdf = MakePdf("list1.pdf", 100)
        File.WriteAllText(Path.Combine(Work, "note.txt"), "")
        Answer()
        ' The same path dropped twice, and again together with a folder, is listed once.
        Drop(frm, "lstFileAdd_DragDrop", strPdf, strPdf)
        Drop(frm, "lstFileAdd_DragDrop", strPdf, Work)
        Drop(frm, "lstFileAdd_DragDrop", Path.Combine(Work, "note.txt"))
        Drop(frm, "lstFileAdd_DragDrop", Work, Path.Combine(Work, "note.txt"))

        ' Each item is the file name, a tab, 100 spaces and the full path, so the name shows and
        ' the path sits far to the right.
        Assert.Equal({"list1.pdf" & vbTab & Space(100) & strPdf}, frm.lstFileAdd.Items.Cast(Of String))
        ' A drop holding both a folder and a non-PDF gives one box with both lines.
        Assert.Equal({"フォルダが含まれていました.", "PDFファイル以外が含まれていました.",
                      "フォルダが含まれていました." & vbCrLf & "PDFファイル以外が含まれていました."}, Boxes)
    End Sub

    <Fact>
    Public Sub ListMenu_DeletesOneDeletesAllOnlyOnYesAndOpensTheSelectedPdf()
        Dim frm = NewForm()
        Dim strPaths = {MakePdf("menu1.pdf", 100), MakePdf("menu2.pdf", 100), MakePdf("menu3.pdf", 100)}
        Drop(frm, "lstFileAdd_DragDrop", strPaths)

        ' Index 1 is menu2.pdf; the open item sends it out, and the delete-one item then removes
        ' it.
        frm.lstFileAdd.SelectedIndex = 1
        Assert.Equal(strPaths(1), Opened(Sub() Raise(frm, "mnuOpenPDFAdd_Click", EventArgs.Empty)))
        Raise(frm, "objMenuDelOne_Click", EventArgs.Empty)
        Assert.Equal({"menu1.pdf", "menu3.pdf"}, frm.lstFileAdd.Items.Cast(Of String).Select(Function(s) s.Split(vbTab)(0)))

        ' Answer sets the reply to the confirmation box, and No keeps both items.
        Answer(DialogResult.No)
        Raise(frm, "objMenuDelAll_Click", EventArgs.Empty)
        Assert.Equal(2, frm.lstFileAdd.Items.Count)
        Answer(DialogResult.Yes)
        Raise(frm, "objMenuDelAll_Click", EventArgs.Empty)
        Assert.Equal({"ファイルをすべて削除しますか?"}, Boxes)
        Assert.Equal(0, frm.lstFileAdd.Items.Count)
    End Sub

    <Fact>
    Public Sub ModeBoxes_ExcludeEachOtherAndSwitchTheLayout()
        Dim frm = NewForm()
        ' Ticking one mode box unticks the others and switches the button text, the title and
        ' which inputs are enabled.
        frm.chkCutOut.Checked = True
        Assert.False(frm.chkAdd.Checked)
        Assert.Equal("切抜き", frm.cmdStart.Text)
        Assert.Equal("② 指定範囲を切り抜きする (From ～ To形式) ", frm.lblTitle2.Text)
        Assert.True(frm.panCutOut.Enabled)
        Assert.False(frm.cmbInput.Enabled)

        ' ChkInput is the angle mode: it enables cmbInput and disables the cut-out panel.
        frm.ChkInput.Checked = True
        Assert.False(frm.chkCutOut.Checked)
        Assert.Equal("任意回転", frm.cmdStart.Text)
        Assert.False(frm.panCutOut.Enabled)
        Assert.True(frm.cmbInput.Enabled)

        frm.chkAdd.Checked = True
        Assert.False(frm.ChkInput.Checked)
        Assert.Equal("② 追加 : PDF : ファイル　(右クリックでリスト内削除)", frm.lblTitle2.Text)
        Assert.False(frm.cmbInput.Enabled)
        Assert.False(frm.cmdSelectAll.Visible)
    End Sub

    <Fact>
    Public Sub Clear_EmptiesBaseAndList()
        Dim frm = NewForm()
        Drop(frm, "txtFileBase_DragDrop", MakePdf("clr.pdf", 100))
        Drop(frm, "lstFileAdd_DragDrop", MakePdf("clr2.pdf", 100))
        Raise(frm, "cmdClear_Click", EventArgs.Empty)
        Assert.Equal("", frm.txtFileBase.Text)
        Assert.Equal(0, frm.lstFileAdd.Items.Count)
    End Sub

    <Fact>
    Public Sub Explorer_OpensTheBaseFolderOrTheDesktopAndTheLabelAndPageMenuOpenTheBase()
        Dim frm = NewForm()
        ' With no base set, Explorer opens the desktop; with a base set, it opens the base's
        ' folder, while the label and the page menu open the file itself.
        Assert.Equal(Desktop, Opened(Sub() Raise(frm, "cmdExplorer_Click", EventArgs.Empty)))

        Dim strPdf = MakePdf("exp.pdf", 100)
        frm.txtFileBase.Text = strPdf
        Assert.Equal(Work, Opened(Sub() Raise(frm, "cmdExplorer_Click", EventArgs.Empty)))
        Assert.Equal(strPdf, Opened(Sub() Raise(frm, "lblBaseFile_Click", EventArgs.Empty)))
        frm.chkDelete.Checked = True
        Assert.Equal(strPdf, Opened(Sub() Raise(frm, "mnuOpenPDF_Click", EventArgs.Empty)))
    End Sub

    <Fact>
    Public Sub ShortCut_MakesPdfAddLinkToThisExeOnTheDesktop()
        ' The shortcut is removed before and after, so one left by another run cannot pass the
        ' test.
        DeleteOutput("PDF-Add.lnk")
        Raise(NewForm(), "cmdShurtCut_Click", EventArgs.Empty)
        ' It is read as name=value text lines, the way the WScriptShell class under stubs writes
        ' them.
        Assert.Contains("TargetPath=" & GetType(frmPDFAdd).Assembly.Location, File.ReadAllLines(Path.Combine(Desktop, "PDF-Add.lnk")))
        DeleteOutput("PDF-Add.lnk")
    End Sub

    <Fact>
    Public Sub Settings_AreNotSavedWhenAnotherInstanceRuns()
        Dim frm = NewForm()
        frm.Location = New Drawing.Point(77, 66)
        ' This first close runs with no other instance, so 77,66 is saved.
        Raise(frm, "frmPDFAdd_FormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))

        ' A process under this process's name, as a second instance of the program would be.
        Dim strTwin = Path.Combine(Work, Process.GetCurrentProcess.ProcessName)
        ' A copy of /bin/sleep under this process's name makes pAppPrevius count two processes;
        ' the wait lets it start.
        File.Copy("/bin/sleep", strTwin, True)
        Using objTwin = Process.Start(strTwin, "30")
            Threading.Thread.Sleep(300)
            frm = NewForm()
            frm.Location = New Drawing.Point(300, 200)
            Raise(frm, "frmPDFAdd_FormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))
            objTwin.Kill()
        End Using

        ' A fresh form loads the position saved by the first close, so the second close saved
        ' nothing.
        Assert.Equal(New Drawing.Point(77, 66), NewForm().Location)
    End Sub

    <Fact>
    Public Sub Keys_EnterMovesFocusAndIsSwallowedInThePageBoxes()
        Dim frm = NewForm()
        ' Shown holds the domain check, which ends the program here: the test begins behind it.
        RemoveHandler frm.Shown, CType([Delegate].CreateDelegate(GetType(EventHandler), frm, "frmPDFAdd_Shown"), EventHandler)
        frm.chkCutOut.Checked = True
        ' Show is safe once the Shown handler is gone, and a shown form lets Focus and
        ' ActiveControl work.
        frm.Show()
        frm.txtNumFrom.Focus()

        ' Enter moves to the next control in tab order, and Shift+Enter moves to the previous one.
        Raise(frm, "frmPDFAdd_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Same(frm.txtNumTo, frm.ActiveControl)
        Raise(frm, "frmPDFAdd_KeyDown", New KeyEventArgs(Keys.Enter Or Keys.Shift))
        Assert.Same(frm.txtNumFrom, frm.ActiveControl)

        ' Enter and Escape are marked handled so the text box takes no character, while a digit
        ' passes through.
        Dim e = New KeyPressEventArgs(ControlChars.Cr)
        Raise(frm, "TextBox_KeyPress", e)
        Assert.True(e.Handled)
        e = New KeyPressEventArgs(Chr(27))
        Raise(frm, "TextBox_KeyPress", e)
        Assert.True(e.Handled)
        e = New KeyPressEventArgs("5"c)
        Raise(frm, "TextBox_KeyPress", e)
        Assert.False(e.Handled)
        frm.Dispose()
    End Sub
End Class
