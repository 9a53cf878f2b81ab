Imports System.IO

Public Class CommandTests
    Inherits FormTest

    <Fact>
    Public Sub AddDialogWritesTheShortcutOnlyWithANameAndAPath()
        Dim writtenBefore As Integer = -1
        StartMain()
        ' The reply runs inside the open AddShortcut dialog; each refused OK shows a message box
        ' that FormTest closes and records in Messages, in order.
        OnDialog = Sub(f)
                       Dim add As AddShortcut = DirectCast(f, AddShortcut)
                       add.btnOK.PerformClick()
                       add.txtCmdName.Text = "t"
                       add.btnOK.PerformClick()
                       ' Counted after a name is given but before a target, so 0 shows that a name
                       ' alone writes no .lnk.
                       writtenBefore = Directory.GetFiles(CommandsDir, "*.lnk").Length
                       add.txtPath.Text = "/bin/true"
                       add.cboWindowStyle.SelectedIndex = 2
                       add.btnOK.PerformClick()
                   End Sub
        Enter("$Add")
        Assert.Equal(New String() {"Please enter the name for this command.", "Please select a target for the command."}, Messages)
        Assert.Equal(0, writtenBefore)
        ' The stub's Save writes the WindowStyle line, so combo index 2 is stored as style 3 here,
        ' and index 1 below as 7.
        Assert.Contains("# WindowStyle=3" & vbLf, Shortcut("t"))
        OnDialog = Sub(f)
                       Dim add As AddShortcut = DirectCast(f, AddShortcut)
                       add.txtCmdName.Text = "m"
                       add.txtPath.Text = "/bin/true"
                       add.cboWindowStyle.SelectedIndex = 1
                       add.btnOK.PerformClick()
                   End Sub
        Enter("$Add")
        Assert.Contains("# WindowStyle=7" & vbLf, Shortcut("m"))
    End Sub

    <Fact>
    Public Sub AddLineTakesAQuotedNameAndPathAndRefusesATakenName()
        StartMain()
        ' The target's folder becomes the working directory, and the quotes around x are dropped
        ' from the arguments.
        Enter("$Add ""my tool"" ""/opt/my apps/tool"" -n ""x""")
        Dim script As String = Shortcut("my tool")
        Assert.Contains("cd '/opt/my apps' ", script)
        Assert.Contains("exec '/opt/my apps/tool' -n x" & vbLf, script)

        Enter("$Add ""MY TOOL"" /bin/true")
        ' The name check ignores case, and the refused add leaves the first script unchanged.
        Assert.Equal("The command 'MY TOOL' already exists. Please choose another command name.", Assert.Single(Messages))
        Assert.Equal(script, Shortcut("my tool"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesAUserCommandAndReportsAnUnknownName()
        StartMain()
        Enter("$Add t /bin/true")
        Enter("$Delete t")
        Assert.False(File.Exists(Path.Combine(CommandsDir, "t.lnk")))
        ' A bare $Delete adds no message, as the single message below shows.
        Enter("$Delete")
        Enter("$Delete t")
        Assert.Equal("This command was not found in your history or user defined command list.", Assert.Single(Messages))
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndAnUnknownDollarWordIsRefused()
        StartMain()
        ' Lowercase $about still shows the version message.
        Enter("$about")
        Enter("$Nope")
        Assert.Equal(2, Messages.Count)
        Assert.StartsWith(VersionLabel & vbNewLine, Messages(0))
        Assert.StartsWith("Invalid Fixed Run System Command!", Messages(1))
        ' Where the shell cannot open Readme.txt, $Help reports it and the box goes on.
        Enter("$Help")
        Assert.Equal("", Main.txtCommand.Text)
    End Sub
End Class
