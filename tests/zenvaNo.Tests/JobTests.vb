''' <summary>
''' Each Start mode run through the form: mode box, base dropped, pages ticked, Start clicked; the
''' desktop output read back. Page widths tell the pages apart.
''' </summary>
Public Class JobTests
    ''' <summary>A form in the mode of the box, with the base dropped and the given pages ticked.</summary>
    Friend Shared Function FormWithBase(objMode As Func(Of frmPDFAdd, CheckBox), strBase As String, ParamArray intTicked() As Integer) As frmPDFAdd
        ' The mode is ticked before the drop so that the drop reads the page list in the modes
        ' that use one. Page numbers are 1-based and become list index page minus 1.
        Dim frm = NewForm()
        objMode(frm).Checked = True
        Drop(frm, "txtFileBase_DragDrop", strBase)
        For Each intPage In intTicked
            frm.lstPage.SetItemChecked(intPage - 1, True)
        Next
        Return frm
    End Function

    ''' <summary>
    ''' Sets the reply for any box, clicks Start and returns every box text joined with "|"; on
    ''' success that is mDONE alone.
    ''' </summary>
    Friend Shared Function Start(frm As frmPDFAdd) As String
        Answer()
        Raise(frm, "cmdStart_Click", EventArgs.Empty)
        Return String.Join("|", Boxes)
    End Function

    Private Const mDONE As String = "デスクトップにファイルを作成しました."

    <Fact>
    Public Sub Add_MergesBaseThenListInOrder()
        ' The output is "+" plus the base name in lower case, on the desktop, and it is deleted
        ' before and after the run.
        DeleteOutput("+addbase.pdf")
        Dim frm = NewForm()
        Drop(frm, "txtFileBase_DragDrop", MakePdf("AddBase.PDF", 100, 110))
        Drop(frm, "lstFileAdd_DragDrop", MakePdf("add1.pdf", 200), MakePdf("add2.pdf", 300, 310))

        Assert.Equal(mDONE, Start(frm))
        ' Each page reads as width/rotation: the base pages come first, then the list files in
        ' list order.
        Assert.Equal({"100/0", "110/0", "200/0", "300/0", "310/0"}, ReadPages("+addbase.pdf"))
        DeleteOutput("+addbase.pdf")
    End Sub

    <Fact>
    Public Sub Delete_LeavesOutTickedPages()
        DeleteOutput("-del.pdf")
        ' Pages 2 and 4 are ticked for deletion, which leaves the widths 100 and 300.
        Dim frm = FormWithBase(Function(f) f.chkDelete, MakePdf("del.pdf", 100, 200, 300, 400), 2, 4)

        Assert.Equal(mDONE, Start(frm))
        Assert.Equal({"100/0", "300/0"}, ReadPages("-del.pdf"))
        DeleteOutput("-del.pdf")
    End Sub

    <Fact>
    Public Sub Turn90_RotatesOnlyTickedPagesLeftOrRight()
        DeleteOutput("--90.turn.pdf", "+90.turn.pdf")
        Dim strBase = MakePdf("turn.pdf", 100, 200, 300)

        ' Left rotation writes -90 to the ticked pages only and names the output "--90.turn.pdf".
        Assert.Equal(mDONE, Start(FormWithBase(Function(f) f.chk90Left, strBase, 1, 3)))
        Assert.Equal({"100/-90", "200/0", "300/-90"}, ReadPages("--90.turn.pdf"))
        ' An angle left in the box from 回転 mode is not applied after switching to ＋90.
        Dim frm = FormWithBase(Function(f) f.ChkInput, strBase, 2)
        frm.cmbInput.Text = "180"
        frm.chk90Right.Checked = True
        Assert.Equal(mDONE, Start(frm))
        Assert.Equal({"100/0", "200/90", "300/0"}, ReadPages("+90.turn.pdf"))
        DeleteOutput("--90.turn.pdf", "+90.turn.pdf")
    End Sub

    <Fact>
    Public Sub TurnByAngle_UsesThePickedOrTypedAngle()
        DeleteOutput("+180.angle.pdf", "+270.angle.pdf")
        Dim strBase = MakePdf("angle.pdf", 100, 200)

        Dim frm = FormWithBase(Function(f) f.ChkInput, strBase, 2)
        ' Index 1 of the angle list picks 180, and a typed angle such as 270 is used as well.
        frm.cmbInput.SelectedIndex = 1
        Assert.Equal(mDONE, Start(frm))
        Assert.Equal({"100/0", "200/180"}, ReadPages("+180.angle.pdf"))

        frm = FormWithBase(Function(f) f.ChkInput, strBase, 1)
        frm.cmbInput.Text = "270"
        Assert.Equal(mDONE, Start(frm))
        Assert.Equal({"100/270", "200/0"}, ReadPages("+270.angle.pdf"))
        DeleteOutput("+180.angle.pdf", "+270.angle.pdf")
    End Sub

    <Fact>
    Public Sub TurnByAngle_TypedNotAMultipleOf90EndsInTheErrorBoxAndWritesNothing()
        Dim frm = FormWithBase(Function(f) f.ChkInput, MakePdf("odd.pdf", 100), 1)
        ' 45 is not a multiple of 90, so the job ends in the error box from the delete-page
        ' routine and no output exists.
        frm.cmbInput.Text = "45"

        Dim strBox = Start(frm)
        Assert.StartsWith("StartPDFDeletePage.でエラーがありました.", strBox)
        Assert.EndsWith("のエラーがありました.", strBox)
        Assert.False(File.Exists(Path.Combine(Desktop, "+45.odd.pdf")))
    End Sub

    <Fact>
    Public Sub CutOut_CopiesFromToInclusiveAndStopsAtTheLastPage()
        DeleteOutput("c002-004_cut.pdf", "c003-009_cut.pdf")
        ' No pages are ticked; cut-out mode uses the From and To boxes instead.
        Dim frm = FormWithBase(Function(f) f.chkCutOut, MakePdf("Cut.pdf", 100, 200, 300, 400, 500))
        frm.txtNumFrom.Text = "2"
        frm.txtNumTo.Text = "4"
        ' The range 2 to 4 is inclusive, giving three pages, and the name pads both numbers to
        ' three digits.
        Assert.Equal(mDONE, Start(frm))
        Assert.Equal({"200/0", "300/0", "400/0"}, ReadPages("c002-004_cut.pdf"))

        frm.txtNumFrom.Text = "3"
        frm.txtNumTo.Text = "9"
        ' A To value past the last page stops at page 5, but the name keeps the typed 9.
        Assert.Equal(mDONE, Start(frm))
        Assert.Equal({"300/0", "400/0", "500/0"}, ReadPages("c003-009_cut.pdf"))
        DeleteOutput("c002-004_cut.pdf", "c003-009_cut.pdf")
    End Sub

    <Fact>
    Public Sub SearchPage_FillsThePageListAndCountThatStartReadsBack()
        Dim frm = NewForm()
        ' Typing the path reads no pages; cmdSerachPage_Click does that.
        frm.txtFileBase.Text = MakePdf("many.pdf", Enumerable.Repeat(100, 1234).ToArray)
        frm.chkDelete.Checked = True
        Raise(frm, "cmdSerachPage_Click", EventArgs.Empty)

        Assert.Equal(1234, frm.lstPage.Items.Count)
        Assert.Equal("1,234", frm.lblPageMax.Text)
        Assert.Equal(0, frm.lstPage.CheckedIndices.Count)

        DeleteOutput("-many.pdf")
        frm.lstPage.SetItemChecked(0, True)
        Assert.Equal(mDONE, Start(frm))
        ' Deleting one ticked page out of 1234 leaves 1233.
        Assert.Equal(1233, ReadPages("-many.pdf").Length)
        DeleteOutput("-many.pdf")
    End Sub

    <Fact>
    Public Sub SelectAllAndClear_TickAndUntickEveryPage()
        Dim frm = FormWithBase(Function(f) f.chkDelete, MakePdf("sel.pdf", 100, 200, 300))
        Raise(frm, "cmdSelectAll_Click", EventArgs.Empty)
        Assert.Equal(3, frm.lstPage.CheckedIndices.Count)
        Raise(frm, "cmdUnSelectAll_Click", EventArgs.Empty)
        Assert.Equal(0, frm.lstPage.CheckedIndices.Count)
    End Sub
End Class
