Public Class OptionsTests
    Inherits FormTest

    <Fact>
    Public Sub InstructionsTabShowsTheReadme()
        Dim shown As String = Nothing
        StartMain()
        OnDialog = Sub(f)
                       Dim options As OptionsForm = DirectCast(f, OptionsForm)
                       shown = options.txtReadme.Text
                       options.btnCancel.PerformClick()
                   End Sub
        Enter("$Options")
        Assert.StartsWith("Instructions", shown)
        Assert.Contains("$Delete name - removes that user command", shown)
    End Sub
End Class
