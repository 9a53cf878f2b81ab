Imports System.IO

''' <summary>cmds.txt is read as CRLF lines, so each command run must come back as its own entry.</summary>
Public Class HistoryTests
    Inherits FormTest

    Private ReadOnly A As String = "touch " & Path.Combine(Path.GetTempPath(), "frd-a")
    Private ReadOnly B As String = "touch " & Path.Combine(Path.GetTempPath(), "frd-b")

    Private Sub RunBothAndRestart()
        StartMain()
        Enter(A)
        Enter(B)
        StartMain()
    End Sub

    <Fact>
    Public Sub CommandsComeBackApartAfterARestartAndDeleteTakesOne()
        RunBothAndRestart()
        Press(Keys.Down)
        Assert.Equal(A, Main.txtCommand.Text)
        Main.txtCommand.Text = ""
        Press(Keys.Up)
        Assert.Equal(B, Main.txtCommand.Text)

        Enter("$Delete " & A)
        Assert.Equal(New String() {B}, History())
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub UncheckedHistoryEntryIsDroppedOnOK()
        RunBothAndRestart()
        OnDialog = Sub(f)
                       Dim options As OptionsForm = DirectCast(f, OptionsForm)
                       Assert.Equal(2, options.lstHistory.Items.Count)
                       options.lstHistory.SetItemChecked(options.lstHistory.Items.IndexOf(B), False)
                       options.btnOK.PerformClick()
                   End Sub
        Enter("$Options")
        Assert.Equal(New String() {A}, History())
    End Sub
End Class
