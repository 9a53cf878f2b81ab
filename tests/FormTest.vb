Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Each test starts with an empty settings key and no Commands folder, shows MainForm as Sub Main
''' creates it, and drives txtCommand's events as input does. A timer answers what the code opens
''' modally: a message box is closed and its text kept in Messages, a dialog goes to OnDialog.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly VersionLabel As String = "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß")
    Protected ReadOnly CommandsDir As String = Path.Combine(Application.StartupPath, "Commands")
    Protected ReadOnly HistoryFile As String = Path.Combine(CommandsDir, "cmds.txt")
    Protected ReadOnly Scratch As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    Protected ReadOnly Messages As New List(Of String)
    Protected OnDialog As Action(Of Form)
    Protected Main As MainForm
    Private WithEvents Watch As New Timer With {.Interval = 50}
    Private ReadOnly Answered As New HashSet(Of Form)
    Private Failure As Exception

    Protected Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\FenvoRio", False)
        If Directory.Exists(CommandsDir) Then Directory.Delete(CommandsDir, True)
        Watch.Start()
    End Sub

    Protected Function Settings() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey("Software\FenvoRio\Fixed Run Dialog")
    End Function

    Protected Sub StartMain()
        If Main IsNot Nothing Then Main.Dispose()
        Main = New MainForm
        Main.Show()
        Application.DoEvents()
    End Sub

    Protected Sub Raise(ByVal onEvent As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.txtCommand, New Object() {e})
    End Sub

    Protected Sub Press(ByVal key As Keys)
        Raise("OnKeyUp", New KeyEventArgs(key))
    End Sub

    ''' <summary>Leaves the text as typing does, with the caret at its end.</summary>
    Protected Sub Type(ByVal text As String)
        Main.txtCommand.Text = text
        Main.txtCommand.Select(text.Length, 0)
    End Sub

    Protected Sub Enter(ByVal text As String)
        Type(text)
        Press(Keys.Enter)
    End Sub

    Protected Function History() As String()
        Return File.ReadAllText(HistoryFile).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Protected Function Shortcut(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(CommandsDir, name & ".lnk"))
    End Function

    Protected Shared Sub WaitFor(ByVal madeFile As String)
        For i As Integer = 1 To 100
            If File.Exists(madeFile) Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
        Assert.True(File.Exists(madeFile), madeFile & " was not made")
    End Sub

    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watch.Tick
        Dim open As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f IsNot Main AndAlso f.Visible AndAlso Not Answered.Contains(f))
        If open Is Nothing Then Exit Sub
        Answered.Add(open)
        Dim text As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text IsNot Nothing Then
            Messages.Add(CStr(text.GetValue(open)))
            open.Close()
            Exit Sub
        End If
        ' Run after this tick, so that a message box the reply opens is answered in turn. A failed
        ' or missing reply closes the dialog and fails the test.
        Dim reply As Action(Of Form) = OnDialog
        OnDialog = Nothing
        open.BeginInvoke(New MethodInvoker(Sub()
                                               Try
                                                   reply(open)
                                               Catch ex As Exception
                                                   Failure = ex
                                                   open.Close()
                                               End Try
                                           End Sub))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Dispose()
        ' A dialog that the code leaves undisposed must go before the form that owns it.
        For Each dialog As Form In Answered
            dialog.Dispose()
        Next
        If Main IsNot Nothing Then Main.Dispose()
        Directory.Delete(Scratch, True)
        If Failure IsNot Nothing Then Throw New Exception("Answering a dialog failed", Failure)
    End Sub
End Class
