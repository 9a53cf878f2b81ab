Imports System.IO

''' <summary>cmds.txt is read as CRLF lines, so each command run must come back as its own entry.</summary>
Public Class HistoryTests
    Inherits FormTest

    ''' <summary>
    ''' Each test's Scratch is a fresh temp folder, so a file these commands touch there proves the
    ''' command ran in this test.
    ''' </summary>
    Private ReadOnly A As String = "touch " & Path.Combine(Scratch, "a")
    Private ReadOnly B As String = "touch " & Path.Combine(Scratch, "b")

    ''' <summary>
    ''' Restarting builds a new MainForm, so what comes back after it was read from cmds.txt.
    ''' </summary>
    Private Sub RunBothAndRestart()
        StartMain()
        Enter(A)
        Enter(B)
        StartMain()
    End Sub

    <Fact>
    Public Sub TypedProgramRunsAndIsKeptButAnUnknownNameIsNot()
        StartMain()
        Enter(A)
        WaitFor(Path.Combine(Scratch, "a"))
        Enter("""/bin/true""")
        Enter("no-such-program")
        ' The unknown name is left out of the history, and only the two commands that started are
        ' kept, in run order.
        Assert.Equal(New String() {A, """/bin/true"""}, History())
        ' A quoted entry sorts before the $ commands, and Down must not step into them.
        Press(Keys.Down)
        Press(Keys.Down)
        Assert.Equal("", Main.txtCommand.Text)
        Assert.StartsWith("The entered command was not recognized", Assert.Single(Messages))
    End Sub

    <Fact>
    Public Sub TypingCompletesAKeptCommandAndBackspaceDoesNotRefill()
        StartMain()
        Enter(A)
        Type("tou")
        Press(Keys.U)
        ' Key-up after "tou" completes to the kept match and selects the added part, which starts
        ' at index 3.
        Assert.Equal(A, Main.txtCommand.Text)
        Assert.Equal(A.Substring(3), Main.txtCommand.SelectedText)
        Main.txtCommand.SelectedText = ""
        ' Only KeyUp is raised, so Back removes nothing itself; the text staying "tou" shows that
        ' Back does not complete again.
        Press(Keys.Back)
        Assert.Equal("tou", Main.txtCommand.Text)
    End Sub

    <Fact>
    Public Sub CommandsComeBackApartAfterARestartAndDeleteTakesOne()
        RunBothAndRestart()
        ' From an empty box Down gives the first kept command and Up the last.
        Press(Keys.Down)
        Assert.Equal(A, Main.txtCommand.Text)
        Type("")
        Press(Keys.Up)
        Assert.Equal(B, Main.txtCommand.Text)

        ' The name after $Delete may hold spaces, and a history entry is removed without any
        ' message.
        Enter("$Delete " & A)
        Assert.Equal(New String() {B}, History())
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub UpAndDownStepFromTheTypedMatchAndNeverOfferASystemCommand()
        RunBothAndRestart()
        Type("touch")
        Press(Keys.Down)
        Assert.Equal(B, Main.txtCommand.Text)
        Type("touch")
        Press(Keys.Up)
        Assert.Equal(A, Main.txtCommand.Text)
        ' Before the first kept command stand the $ commands.
        Type(A)
        Press(Keys.Up)
        Assert.Equal("", Main.txtCommand.Text)
        Type("$")
        Press(Keys.Down)
        Assert.Equal("$", Main.txtCommand.Text)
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
