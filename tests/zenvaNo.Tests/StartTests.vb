''' <summary>
''' The start job: what Load sets, and the settings that FormClosing saves for the next Load.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Load_FillsAnglesTitleAndRestoresTheSavedLocation()
        Dim frm = NewForm()
        Assert.Equal({90, 180, 270, 360}, frm.cmbInput.Items.Cast(Of Integer).ToArray)
        Assert.EndsWith(" ver.1.0.0", frm.Text)
        Assert.True(frm.KeyPreview)

        frm.Location = New Drawing.Point(123, 45)
        Raise(frm, "frmPDFAdd_FormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))

        Assert.Equal(New Drawing.Point(123, 45), NewForm().Location)
    End Sub
End Class
