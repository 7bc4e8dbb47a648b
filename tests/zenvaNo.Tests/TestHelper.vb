<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Builds the form as the program does (without showing it), calls its private handlers, answers
''' its message boxes and makes the PDFs the jobs read.
''' </summary>
Friend Module TestHelper
    ''' <summary>Text of every message box answered since the last Answer call.</summary>
    Friend Boxes As New List(Of String)
    Private mAnswer As DialogResult = DialogResult.OK
    Private WithEvents mTimer As Timer

    Friend ReadOnly Desktop As String = basFile.pGetPath2DeskTop
    Friend ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "zenvaNo.Tests")
    Friend ReadOnly ExplorerLog As String = Path.Combine(Work, "explorer.log")

    ''' <summary>Once for the run: stubs/ on PATH for the outside programs, the folders made.</summary>
    Sub New()
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(strDir, "stubs"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Environment.SetEnvironmentVariable("PATH", Path.Combine(strDir, "stubs") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("EXPLORER_LOG", ExplorerLog)
        Directory.CreateDirectory(Desktop)
        Directory.CreateDirectory(Work)
    End Sub

    ''' <summary>A new form with its Load run.</summary>
    Friend Function NewForm() As frmPDFAdd
        Dim frm As New frmPDFAdd
        Raise(frm, "frmPDFAdd_Load", EventArgs.Empty)
        Return frm
    End Function

    ''' <summary>Calls the form's private handler with the sender Nothing.</summary>
    Friend Sub Raise(frm As frmPDFAdd, strHandler As String, e As EventArgs)
        GetType(frmPDFAdd).GetMethod(strHandler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Nothing, e})
    End Sub

    ''' <summary>Drops the paths on the handler, as Explorer would.</summary>
    Friend Sub Drop(frm As frmPDFAdd, strHandler As String, ParamArray strPaths() As String)
        Raise(frm, strHandler, New DragEventArgs(New DataObject(DataFormats.FileDrop, strPaths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Answers every message box that opens from now on with the given button.</summary>
    Friend Sub Answer(Optional objAnswer As DialogResult = DialogResult.OK)
        Boxes.Clear()
        mAnswer = objAnswer
        If mTimer Is Nothing Then mTimer = New Timer With {.Interval = 50}
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        For Each objForm As Form In Application.OpenForms
            If objForm.Modal Then
                Boxes.Add(CStr(objForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(objForm)))
                objForm.DialogResult = mAnswer
                Exit For
            End If
        Next
    End Sub

    ''' <summary>A PDF under the work folder whose pages have the given widths, in order.</summary>
    Friend Function MakePdf(strName As String, ParamArray intWidths() As Integer) As String
        Dim strPath As String = Path.Combine(Work, strName)
        Using objDoc As New PdfDocument
            For Each intWidth In intWidths
                objDoc.AddPage().Width = PdfSharp.Drawing.XUnit.FromPoint(intWidth)
            Next
            objDoc.Save(strPath)
        End Using
        Return strPath
    End Function

    ''' <summary>Widths and rotations of the pages of a desktop output, as "w/r" each.</summary>
    Friend Function ReadPages(strName As String) As String()
        Using objDoc = PdfSharp.Pdf.IO.PdfReader.Open(Path.Combine(Desktop, strName), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Return objDoc.Pages.Cast(Of PdfPage).Select(Function(p) CInt(p.Width.Point) & "/" & p.Rotate).ToArray
        End Using
    End Function

    ''' <summary>Deletes what a test writes on the desktop.</summary>
    Friend Sub DeleteOutput(ParamArray strNames() As String)
        For Each strName In strNames
            File.Delete(Path.Combine(Desktop, strName))
        Next
    End Sub
End Module
