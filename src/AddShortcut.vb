' Builds a Windows shell shortcut (.lnk) in a Commands folder under the application's startup
' directory. The user supplies a command name, a target file or folder, and optionally a working
' directory, arguments and window style. OK validates the name and target, then writes the
' shortcut through WshShell and closes the form. The browse buttons fill in the target and, when
' it is blank, default the working directory.
Option Strict On
Option Explicit On 
Imports IWshRuntimeLibrary
Imports System.IO

Public Class AddShortcut
    Inherits System.Windows.Forms.Form

#Region " Form Startup "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim shell As IWshShell
        Dim wshCommand As IWshShortcut

        ' The name is checked before the target, so only the first missing field is reported per
        ' click.
        If txtCmdName.Text.Length = 0 Then
            MsgBox("Please enter the name for this command.", MsgBoxStyle.Exclamation)
            Exit Sub
        ElseIf txtPath.Text.Length = 0 Then
            MsgBox("Please select a target for the command.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' An empty working directory defaults to the target's parent folder, e.g. C:\Tools\app.exe
        ' gives C:\Tools, and the text box is updated to show it.
        If txtWorkingDir.Text.Length = 0 Then txtWorkingDir.Text = Path.GetDirectoryName(txtPath.Text)

        shell = New WshShell
        ' The command name becomes the file name as typed, giving StartupPath\Commands\<name>.lnk.
        wshCommand = CType(shell.CreateShortcut(Application.StartupPath & "\Commands\" & txtCmdName.Text & ".lnk"), WshShortcut)
        ' The shortcut uses this program's executable as its icon.
        wshCommand.IconLocation = Application.ExecutablePath
        wshCommand.TargetPath = txtPath.Text
        wshCommand.WorkingDirectory = txtWorkingDir.Text
        ' The combo items run Normal, Minimized, Maximized, so indexes 0, 1, 2 are saved as the
        ' shortcut window styles 1, 7, 3. Reordering the items changes the saved values.
        wshCommand.WindowStyle = CInt(Choose(cboWindowStyle.SelectedIndex + 1, 1, 7, 3))
        wshCommand.Arguments = txtArguments.Text
        wshCommand.Save()
        Close()
    End Sub

    Private Sub AddShortcut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting on Normal means the Choose call in the OK handler always gets an index of 1 to
        ' 3.
        cboWindowStyle.SelectedIndex = 0
    End Sub

    Private Sub btnBrowseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFile.Click
        Dim dlg As New OpenFileDialog
        With dlg
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "All Files (*.*)|*.*"
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowHelp = True
            .ShowReadOnly = False
            .Title = "Select target..."
            If .ShowDialog = DialogResult.OK Then
                txtPath.Text = dlg.FileName
                ' A working directory the user already entered is kept; only a blank one is filled
                ' from the chosen file.
                If txtWorkingDir.Text.Length = 0 Then txtWorkingDir.Text = Path.GetDirectoryName(txtPath.Text)
            End If
        End With
        dlg.Dispose()
    End Sub

    Private Sub btnBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFolder.Click
        Dim dlg As New FolderBrowserDialog
        dlg.ShowNewFolderButton = True
        If dlg.ShowDialog = DialogResult.OK Then
            txtPath.Text = dlg.SelectedPath
            ' For a folder target, the folder itself becomes the default working directory.
            If txtWorkingDir.Text.Length = 0 Then txtWorkingDir.Text = txtPath.Text
        End If
        dlg.Dispose()
    End Sub

    Private Sub btnBrowseWorking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseWorking.Click
        Dim dlg As New FolderBrowserDialog
        dlg.ShowNewFolderButton = True
        If dlg.ShowDialog = DialogResult.OK Then txtWorkingDir.Text = dlg.SelectedPath
        dlg.Dispose()
    End Sub
End Class
