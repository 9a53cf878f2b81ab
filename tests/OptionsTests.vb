Imports System.IO
Imports System.Reflection

Public Class OptionsTests
    Inherits FormTest

    ''' <summary>
    ''' OnDialog is set before Enter, because the FormTest timer hands the next visible dialog to it
    ''' while $Options is showing it modally.
    ''' </summary>
    Private Sub Options(ByVal reply As Action(Of OptionsForm))
        OnDialog = Sub(f) reply(DirectCast(f, OptionsForm))
        Enter("$Options")
    End Sub

    Private Function LabelText() As String
        ' The label text is read from a non-public field through reflection, as no public member
        ' exposes it.
        Return CStr(GetType(MainForm).GetField("_LabelText", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main))
    End Function

    <Fact>
    Public Sub InstructionsTabShowsTheReadme()
        Dim shown As String = Nothing
        StartMain()
        Options(Sub(o)
                    shown = o.txtReadme.Text
                    o.btnCancel.PerformClick()
                End Sub)
        ' The Instructions tab holds readme text that lists the $ commands, $Delete among them.
        Assert.StartsWith("Instructions", shown)
        Assert.Contains("$Delete name - removes that user command", shown)
    End Sub

    <Fact>
    Public Sub OkWritesTheChangesAndTheBoxTakesThemAtOnce()
        StartMain()
        Options(Sub(o)
                    o.txtBoxWidth.Text = "300"
                    o.txtLabel.Text = "hello"
                    o.chkBorder.Checked = True
                    o.chkTooltip.Checked = False
                    o.chkOnTop.Checked = True
                    o.trbOpacity.Value = 50
                    ' The key is entered by name; F5 is stored as its Keys value, 116.
                    o.txtKey.Text = "F5"
                    o.btnOK.PerformClick()
                End Sub)
        Assert.Equal(300, Settings().GetValue("BoxSize"))
        Assert.Equal(116, Settings().GetValue("HotKey"))
        ' The box takes the new width at once, and the form is six wider, 306.
        Assert.Equal(300, Main.txtCommand.Width)
        Assert.Equal(306, Main.Width)
        Assert.Equal("hello", LabelText())
        Assert.Equal(BorderStyle.Fixed3D, Main.txtCommand.BorderStyle)
        Assert.Equal("", Main.ttMain.GetToolTip(Main.txtCommand))
        Assert.True(Main.TopMost)
        ' The opacity slider's 50 becomes 0.5 on the form.
        Assert.Equal(0.5, Main.Opacity)
    End Sub

    <Fact>
    Public Sub BadWidthKeepsTheStoredWidthWhileTheRestIsSaved()
        Settings().SetValue("BoxSize", 200)
        Settings().SetValue("FRLabelText", "Fixed Run Dialog v0.9")
        StartMain()
        Options(Sub(o)
                    ' A stored label naming another version shows as %VERSION%, and OK saves it
                    ' back as the current VersionLabel.
                    Assert.Equal("%VERSION%", o.txtLabel.Text)
                    o.txtBoxWidth.Text = "wide"
                    o.txtKey.Text = "q"
                    o.btnOK.PerformClick()
                End Sub)
        ' The invalid width shows one message, yet the hotkey q (Keys value 81) and the label are
        ' still written.
        Assert.StartsWith("The entered value for the width of the command box is invalid.", Assert.Single(Messages))
        Assert.Equal(200, Settings().GetValue("BoxSize"))
        Assert.Equal(81, Settings().GetValue("HotKey"))
        Assert.Equal(VersionLabel, Settings().GetValue("FRLabelText"))
        Assert.Equal(200, Main.txtCommand.Width)
    End Sub

    <Fact>
    Public Sub OkSavesAHotkeyWhoseOnlyChangeIsItsKeyAndKeepsOrRefusesItByName()
        StartMain()
        Options(Sub(o)
                    o.txtKey.Text = "X"
                    o.btnOK.PerformClick()
                End Sub)
        ' X is stored as its Keys value, 88.
        Assert.Equal(88, Settings().GetValue("HotKey"))

        ' A digit key comes back as "D5", and another change must not turn it into F5.
        Settings().SetValue("HotKey", 53)
        Options(Sub(o)
                    o.chkOnTop.Checked = True
                    o.btnOK.PerformClick()
                End Sub)
        ' Toggling only on-top leaves the stored 53 as it is.
        Assert.Equal(53, Settings().GetValue("HotKey"))
        Options(Sub(o)
                    o.txtKey.Text = ""
                    o.btnOK.PerformClick()
                End Sub)
        ' An empty key is refused with a message and the stored hotkey stays.
        Assert.StartsWith("The entered key for the hotkey is invalid.", Assert.Single(Messages))
        Assert.Equal(53, Settings().GetValue("HotKey"))
    End Sub

    <Fact>
    Public Sub CancelWritesNothingButResetPositionIsWrittenAtOnce()
        Settings().SetValue("PosX", 100)
        Settings().SetValue("PosY", 90)
        StartMain()
        Options(Sub(o)
                    o.txtBoxWidth.Text = "300"
                    o.tabMain.SelectedTab = o.TabPage3
                    ' Reset Position on the third tab writes 4, 4 to the settings before Cancel is
                    ' pressed.
                    o.btnResetPos.PerformClick()
                    o.btnCancel.PerformClick()
                End Sub)
        Assert.Null(Settings().GetValue("BoxSize"))
        Assert.Equal(4, Settings().GetValue("PosX"))
        Assert.Equal(4, Settings().GetValue("PosY"))
        ' The form keeps its place until the settings are applied again.
        Assert.Equal(New Point(100, 90), Main.Location)

        ' OK with nothing changed writes nothing, and the box re-reads what is stored.
        Options(Sub(o) o.btnOK.PerformClick())
        Assert.Null(Settings().GetValue("BoxSize"))
        ' The stored 4, 4 from the reset now moves the box, and with no FRLabelText stored the
        ' label is VersionLabel.
        Assert.Equal(New Point(4, 4), Main.Location)
        Assert.Equal(VersionLabel, LabelText())
    End Sub

    <Fact>
    Public Sub UncheckedUserCommandIsDeletedOnOK()
        StartMain()
        Enter("$Add t /bin/true")
        Options(Sub(o)
                    ' The only user command, t, is item 0 of the list.
                    o.lstCmds.SetItemChecked(0, False)
                    o.btnOK.PerformClick()
                End Sub)
        Assert.False(File.Exists(Path.Combine(CommandsDir, "t.lnk")))
    End Sub
End Class
