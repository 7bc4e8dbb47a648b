''' <summary>
''' The rules in basComm and basFile that the jobs rest on.
''' </summary>
Public Class CommTests
    <Fact>
    Public Sub In2Number_ReadsThousandsAndGivesZeroForBlankOrText()
        ' This passes only under a culture whose group separator is a comma, since pIn2Number
        ' parses with the current culture.
        Assert.Equal(1234.0, pIn2Number("1,234"))
        Assert.Equal(0.0, pIn2Number(""))
        Assert.Equal(0.0, pIn2Number("abc"))
        Assert.Equal("", pIn2String(Nothing, False, "", False))
    End Sub

    <Fact>
    Public Sub ChkFile_IsOkOnlyForAnExistingFile()
        Dim strPdf = MakePdf("chk.pdf", 100)
        Assert.Equal(eRetCode.ok, basFile.pChk_File(strPdf))
        Assert.Equal(eRetCode.failed, basFile.pChk_File(strPdf & ".none"))
        ' Work is a folder, and File.Exists is False for a folder, so the result is failed.
        Assert.Equal(eRetCode.failed, basFile.pChk_File(Work))
    End Sub

    <Fact>
    Public Sub PathSplitters_GiveFolderNameAndExtensionWithoutDot()
        Assert.Equal("/a/b", basFile.pGetFilePathName2PathNameNet("/a/b/Plan.v2.PDF"))
        Assert.Equal("Plan.v2.PDF", basFile.pGetFilePathName2FileNameNet("/a/b/Plan.v2.PDF"))
        Assert.Equal("PDF", basFile.pGetFileName2ExtendNameNet("Plan.v2.PDF"))
        Assert.Equal("", basFile.pGetFileName2ExtendNameNet("README"))
    End Sub

    <Fact>
    Public Sub NGDomainTOA_RefusesOutsideDomainTOA()
        ' Precondition on the test machine: it must not be in domain TOA, or the next assertion
        ' proves nothing.
        Assert.NotEqual("TOA", Environment.UserDomainName.ToUpper)
        ' Passing False keeps the warning box from opening during the test.
        Assert.True(pNGDomainTOA(False))
    End Sub
End Class
