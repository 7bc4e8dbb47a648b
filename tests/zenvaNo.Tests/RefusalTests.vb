''' <summary>
''' Every refusal of Start: its box, and no file on the desktop.
''' </summary>
Public Class RefusalTests
    ''' <summary>
    ''' Runs Start and also checks that the output never appeared on the desktop, so each refusal is
    ''' shown to write nothing.
    ''' </summary>
    Private Shared Function Refused(frm As frmPDFAdd, strOutput As String) As String
        Dim strBox = JobTests.Start(frm)
        Assert.False(File.Exists(Path.Combine(Desktop, strOutput)))
        Return strBox
    End Function

    <Fact>
    Public Sub Add_RefusesNoModeNoBaseNoListSameNameAndMissingFiles()
        Dim frm = NewForm()
        ' With no mode ticked, Start refuses but ticks add itself, so the next Start checks the
        ' add inputs.
        frm.chkAdd.Checked = False
        Assert.Equal("処理モードが未選択です." & vbCrLf & "[追加]を選択にしました.", Refused(frm, "+.pdf"))
        Assert.True(frm.chkAdd.Checked)

        Assert.Equal("ベース.PDFファイルが未設定です.", Refused(frm, "+.pdf"))
        frm.txtFileBase.Text = Path.Combine(Work, "gone.pdf")
        ' A base path that does not exist is refused before the list is checked.
        Assert.Equal("ベース.PDFファイルが存在しません.", Refused(frm, "+gone.pdf"))
        frm.txtFileBase.Text = MakePdf("refbase.pdf", 100)
        Assert.Equal("追加.PDFファイルが未設定です.", Refused(frm, "+refbase.pdf"))

        Directory.CreateDirectory(Path.Combine(Work, "other"))
        ' A file of the same name in another folder, differing only in case, still counts as the
        ' base itself, and the box shows the lower-cased name after a space.
        File.Copy(frm.txtFileBase.Text, Path.Combine(Work, "other", "RefBase.pdf"), True)
        Drop(frm, "lstFileAdd_DragDrop", Path.Combine(Work, "other", "RefBase.pdf"))
        Assert.Equal("ベースファイルと追加ファイルが同じです." & vbCrLf & " refbase.pdf", Refused(frm, "+refbase.pdf"))

        frm.lstFileAdd.Items.Clear()
        Dim strNames = {"m1.pdf", "m2.pdf", "m3.pdf", "m4.pdf", "m5.pdf", "m6.pdf"}
        ' Six list files are deleted after being added; the box names the first five and sums up
        ' the rest in one line.
        Drop(frm, "lstFileAdd_DragDrop", strNames.Select(Function(n) MakePdf(n, 100)).ToArray)
        For Each strName In strNames
            File.Delete(Path.Combine(Work, strName))
        Next
        Assert.Equal(String.Join(vbCrLf, strNames.Take(5)) & vbCrLf & "その他複数ファイル", Refused(frm, "+refbase.pdf"))
    End Sub

    <Fact>
    Public Sub Delete_RefusesNoBaseNoPagesAndNoneOrAllTicked()
        Dim frm = NewForm()
        frm.chkDelete.Checked = True
        ' In delete mode the text for a missing base has no ベース prefix.
        Assert.Equal("PDFファイルが未設定です.", Refused(frm, "-.pdf"))
        frm.txtFileBase.Text = MakePdf("refdel.pdf", 100, 200)
        ' The base was typed, not dropped, so no page count has been read.
        Assert.Equal("ページ数が取得されていません.", Refused(frm, "-refdel.pdf"))

        Raise(frm, "cmdSerachPage_Click", EventArgs.Empty)
        ' Once pages are read, neither none ticked nor all ticked is accepted, so deleting every
        ' page is refused.
        Assert.Equal("全てが✓(チェック)オフになっています.", Refused(frm, "-refdel.pdf"))
        Raise(frm, "objMenuSelectAll_Click", EventArgs.Empty)
        Assert.Equal("全てが✓(チェック)オンになっています.", Refused(frm, "-refdel.pdf"))
    End Sub

    <Fact>
    Public Sub CutOut_RefusesAWrongRangeOrNoPages()
        Dim frm = NewForm()
        frm.chkCutOut.Checked = True
        frm.txtFileBase.Text = MakePdf("refcut.pdf", 100, 200)
        ' A From of 0 is below page 1; then a blank To is refused, then From above To, and a valid
        ' range still needs its pages read.
        frm.txtNumFrom.Text = "0"
        frm.txtNumTo.Text = "2"
        Assert.Equal("切り抜き [開始] ページが正しくありません.", Refused(frm, "c000-002_refcut.pdf"))
        frm.txtNumFrom.Text = "1"
        frm.txtNumTo.Text = ""
        Assert.Equal("切り抜き [終了] ページが正しくありません.", Refused(frm, "c001-000_refcut.pdf"))
        frm.txtNumFrom.Text = "2"
        frm.txtNumTo.Text = "1"
        Assert.Equal("切り抜き [終了] より [開始]が大きい.", Refused(frm, "c002-001_refcut.pdf"))
        frm.txtNumTo.Text = "2"
        Assert.Equal("ページ数が取得されていません.", Refused(frm, "c002-002_refcut.pdf"))
    End Sub

    <Fact>
    Public Sub Turn_RefusesNoPagesNoAngleAndNothingTicked()
        Dim frm = NewForm()
        frm.ChkInput.Checked = True
        frm.txtFileBase.Text = MakePdf("refturn.pdf", 100, 200)
        frm.cmbInput.Text = "90"
        Assert.Equal("ページ数が取得されていません.", Refused(frm, "+90.refturn.pdf"))

        Raise(frm, "cmdSerachPage_Click", EventArgs.Empty)
        ' A blank angle is refused, and the checked name shows 00 for it.
        frm.cmbInput.Text = ""
        Assert.Equal("回転度が未設定です.", Refused(frm, "+00.refturn.pdf"))

        frm.chk90Right.Checked = True
        ' +90 mode with no page ticked passes the first checks and fails inside the delete-page
        ' routine.
        Assert.Equal("StartPDFDeletePage.でエラーがありました." & vbCrLf & " 回転対象がありません.(未チェック)", Refused(frm, "+90.refturn.pdf"))
    End Sub

    <Fact>
    Public Sub ABaseGoneAfterItsPagesWereRead_IsReportedNotDone()
        ' Pages are read while the base exists and the file is then removed, so each mode passes
        ' its first checks and finds the base gone inside its job routine.
        Dim strBase = MakePdf("moved.pdf", 100, 200)
        Dim frmDelete = JobTests.FormWithBase(Function(f) f.chkDelete, strBase, 1)
        Dim frmTurn = JobTests.FormWithBase(Function(f) f.chk90Right, strBase, 1)
        Dim frmCut = JobTests.FormWithBase(Function(f) f.chkCutOut, strBase)
        frmCut.txtNumFrom.Text = "1"
        frmCut.txtNumTo.Text = "1"
        File.Delete(strBase)

        Assert.Equal("StartPDFDeletePage.でエラーがありました." & vbCrLf & " ベース.PDFファイルが存在しません.", Refused(frmDelete, "-moved.pdf"))
        Assert.Equal("StartPDFDeletePage.でエラーがありました." & vbCrLf & " ベース.PDFファイルが存在しません.", Refused(frmTurn, "+90.moved.pdf"))
        ' Cut-out reports through its own routine name.
        Assert.Equal("StartPDFCutOutPage.でエラーがありました." & vbCrLf & " ベース.PDFファイルが存在しません.", Refused(frmCut, "c001-001_moved.pdf"))
    End Sub

    <Fact>
    Public Sub AnExistingOutput_IsRefusedAndKept()
        ' An output already on the desktop is refused and not replaced, so it keeps its text
        ' "mine".
        Dim frm = JobTests.FormWithBase(Function(f) f.chkDelete, MakePdf("exists.pdf", 100, 200), 1)
        File.WriteAllText(Path.Combine(Desktop, "-exists.pdf"), "mine")

        Assert.Contains(" 出力先ファイルが存在しています." & vbCrLf & "「-exists.pdf」", JobTests.Start(frm))
        Assert.Equal("mine", File.ReadAllText(Path.Combine(Desktop, "-exists.pdf")))
        DeleteOutput("-exists.pdf")
    End Sub
End Class
