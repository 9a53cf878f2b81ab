''' <summary>
''' Drives the command box's key and mouse handlers through FormTest's Raise and Press, then checks
''' the box and the stored settings: Escape fills in an exit command, Ctrl with an arrow resizes the
''' box in steps of fifteen between bounds, and the middle button toggles always-on-top.
''' </summary>
Public Class BoxTests
    Inherits FormTest

    <Fact>
    Public Sub EscapeFillsInExitWithTheCaretAtItsEnd()
        StartMain()
        Press(Keys.Escape)
        Assert.Equal("$Exit", Main.txtCommand.Text)
        ' $Exit is five characters long, so caret 5 is its end.
        Assert.Equal(5, Main.txtCommand.SelectionStart)
        Assert.Equal(0, Main.txtCommand.SelectionLength)
    End Sub

    <Fact>
    Public Sub CtrlArrowsChangeTheWidthByFifteenWithinItsBounds()
        Settings().SetValue("BoxSize", 790)
        StartMain()
        Press(Keys.Right Or Keys.Control)
        Assert.Equal(790, Main.txtCommand.Width)
        Press(Keys.Left)
        Assert.Equal(790, Main.txtCommand.Width)
        Press(Keys.Left Or Keys.Control)
        Assert.Equal(775, Settings().GetValue("BoxSize"))

        Settings().SetValue("BoxSize", 50)
        StartMain()
        ' At 50 Ctrl+Left changes nothing, just as Ctrl+Right did at 790.
        Press(Keys.Left Or Keys.Control)
        Assert.Equal(50, Main.txtCommand.Width)
        Press(Keys.Right Or Keys.Control)
        Assert.Equal(65, Settings().GetValue("BoxSize"))
        ' The form stays six wider than the box: 65 + 6 = 71.
        Assert.Equal(71, Main.Width)
    End Sub

    <Fact>
    Public Sub MiddleClickTogglesOnTopAndMouseUpStoresThePosition()
        StartMain()
        Main.Location = New Point(30, 40)
        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Middle, 1, 5, 5, 0))
        Raise("OnMouseUp", New MouseEventArgs(MouseButtons.Middle, 1, 5, 5, 0))
        Assert.True(Main.TopMost)
        Assert.True(CBool(Settings().GetValue("AlwaysOnTop")))
        Assert.Equal(30, Settings().GetValue("PosX"))
        Assert.Equal(40, Settings().GetValue("PosY"))
        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Middle, 1, 5, 5, 0))
        Assert.False(CBool(Settings().GetValue("AlwaysOnTop")))
    End Sub
End Class
