Imports System.IO

Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartAppliesStoredSettingsAndMakesTheHistoryFile()
        Settings().SetValue("BoxSize", 250)
        StartMain()
        Assert.Equal(250, Main.txtCommand.Width)
        Assert.Equal(256, Main.Width)
        ' Starting the form creates cmds.txt even with no history.
        Assert.True(File.Exists(HistoryFile))
    End Sub

    <Fact>
    Public Sub AddedCommandRunsItsTargetByName()
        Dim made As String = Path.Combine(Scratch, "made")
        StartMain()
        ' The arguments go unquoted into the script, so sh reads touch\ and the path as one word
        ' and -c runs touch on it.
        Enter("$Add t /bin/sh -c touch\ " & made)
        Enter("t")
        WaitFor(made)
        Assert.Empty(Messages)
    End Sub
End Class
