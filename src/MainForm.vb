' Runs a small command box: text typed into txtCommand is a built-in "$" command, a defined
' shortcut name or a program line handed to the shell, and key presses autocomplete or step
' through a sorted list of known commands. Font, colours, width, position, opacity, hotkey and
' label settings live under one current-user registry key, opened in MainForm_Load and rewritten
' by dragging, resizing and the options dialog. LoadDefinedCommands rebuilds the command list cmds
' from the built-ins, the lines of Commands\cmds.txt and the .lnk files in the same folder, and
' each add or delete path reloads it afterwards. A global hotkey, registered under an atom-derived
' ID, brings the form forward through WndProc and is released on close or on $Exit.
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices

Public Class MainForm

    ' To generate a unique hotkey, because using Shift + Key
    ' while a new dialog has popped up or a button has been pressed
    ' can have serious (unwelcome) consequences.

    Private Declare Function RegisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Private Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer
    ''' <summary>
    ''' GlobalAddAtomA takes an ANSI string; the atom it returns also serves as the hotkey ID, and 0
    ''' signals failure.
    ''' </summary>
    Private Declare Function GlobalAddAtom Lib "kernel32" Alias "GlobalAddAtomA" (ByVal lpString As String) As Short
    Private Declare Function GlobalDeleteAtom Lib "kernel32" Alias "GlobalDeleteAtom" (ByVal nAtom As Short) As Short

    ''' <summary>
    ''' Modifier bits for RegisterHotKey's fsModifiers; combinations are ORed, e.g. Ctrl+Alt is 3.
    ''' The stored HotModifier value is passed through unchanged, with MOD_WIN as the default.
    ''' </summary>
    Const MOD_ALT As Integer = &H1
    Const MOD_CONTROL As Integer = &H2
    Const MOD_SHIFT As Integer = &H4
    Const MOD_WIN As Integer = &H8
    ''' <summary>
    ''' Message the window receives when the registered hotkey is pressed; WndProc reacts to it.
    ''' </summary>
    Const WM_HOTKEY As Integer = &H312
    ''' <summary>
    ''' Current atom and hotkey ID; 0 means nothing is registered, and UnregisterGlobalHotKey relies
    ''' on that to avoid releasing twice.
    ''' </summary>
    Private hotkeyID As Short

    ''' <summary>
    ''' Screen position of the mouse at the last drag step; MouseMove moves the form by the
    ''' difference and then resets it.
    ''' </summary>
    Private _StartXY As Point
    Private _MouseDown As Boolean
    ''' <summary>
    ''' Read by MainForm_Paint to choose between drawing the label and clearing the form.
    ''' </summary>
    Private _ShowLabel As Boolean
    Private _LabelText As String
    Private _rec As Rectangle
    ''' <summary>
    ''' Opened in MainForm_Load and kept for the form's lifetime; every setting read and write goes
    ''' through it.
    ''' </summary>
    Private _regMain As RegistryKey
    Private _scPath As String
    ''' <summary>
    ''' Sorted list of every known command name: built-ins, cmds.txt history lines and .lnk names.
    ''' Autocomplete and history browsing walk it in order, and duplicates are kept.
    ''' </summary>
    Private cmds As New ArrayList

    Private Sub RegisterGlobalHotKey(ByVal hotkey As Keys, ByVal modifiers As Integer)
        Try
            ' The atom name is the thread ID as eight hex digits followed by the form name, e.g.
            ' thread 420 and form MainForm give "000001A4MainForm", so two running instances
            ' request different atoms.
            Dim atomName As String = System.AppDomain.GetCurrentThreadId().ToString("X8") & Me.Name
            hotkeyID = GlobalAddAtom(atomName)
            If hotkeyID = 0 Then
                Throw New Exception("Unable to generate unique hotkey ID. Error code: " & Marshal.GetLastWin32Error().ToString)
            End If

            ' RegisterHotKey returns 0 on failure, for instance when another program already owns
            ' the same key combination.
            If RegisterHotKey(Me.Handle, hotkeyID, modifiers, CInt(hotkey)) = 0 Then
                Throw New Exception("Unable to register hotkey. Error code: " & Marshal.GetLastWin32Error().ToString)
            End If
        Catch ex As Exception
            ' Any failure is swallowed here: the catch releases the atom and any registration, so
            ' hotkeyID ends at 0 and the form runs without a hotkey and without a message.
            UnregisterGlobalHotKey()
        End Try
    End Sub

    Private Sub UnregisterGlobalHotKey()
        ' Unregistering comes before deleting the atom because the atom value is the hotkey ID;
        ' resetting to 0 makes a second call harmless.
        If hotkeyID <> 0 Then
            UnregisterHotKey(Me.Handle, hotkeyID)
            GlobalDeleteAtom(hotkeyID)
            hotkeyID = 0
        End If
    End Sub

    ' =============================================================================================
    ' MAIN SUB ROUTINES
    ' =============================================================================================

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' *** Initialize usage registry. Create if it does not exist.

        _regMain = Registry.CurrentUser.CreateSubKey("Software\FenvoRio\Fixed Run Dialog")

        ' *** Initialize the font

        Dim FFamily As String = CType(_regMain.GetValue("FontFamily", "Courier New"), String)
        ' Missing values fall back to Courier New, 9 point, regular.
        Dim FSize As Integer = CType(_regMain.GetValue("FontSize", 9), Integer)
        Dim FStyle As FontStyle = CType(_regMain.GetValue("FontStyle", FontStyle.Regular), FontStyle)

        txtCommand.Font = New Font(FFamily, FSize, FStyle, GraphicsUnit.Point)

        ' *** Initialize the Control Width

        txtCommand.Width = CType(_regMain.GetValue("BoxSize", 180), Integer)

        ' *** Set border aspect and colors

        txtCommand.BorderStyle = CType(IIf(CBool(_regMain.GetValue("Border3D", False)) = True, BorderStyle.Fixed3D, BorderStyle.FixedSingle), BorderStyle)
        ' Colours are stored as signed ARGB integers; the defaults are the system window-text and
        ' window colours.
        txtCommand.ForeColor = Color.FromArgb(CType(_regMain.GetValue("ForeColor", SystemColors.WindowText.ToArgb), Integer))
        txtCommand.BackColor = Color.FromArgb(CType(_regMain.GetValue("BackColor", SystemColors.Window.ToArgb), Integer))

        ' *** Redraw the form
        pnlMain.Size = New Size(txtCommand.Size.Width, txtCommand.Size.Height)
        ' The form is 6 pixels wider and 11 taller than the panel, e.g. a 180-wide box gives a
        ' 186-wide form; the strip below the panel is where MainForm_Paint draws the label, and
        ' txtCommand_Resize keeps the same margins later.
        Me.Size = New Size(txtCommand.Size.Width + 6, pnlMain.Size.Height + 11)

        ' *** Set Location
        Me.Location = New Point(CType(_regMain.GetValue("PosX", 4), Integer), CType(_regMain.GetValue("PosY", 4), Integer))

        ' *** Create Tooltip help
        If CBool(_regMain.GetValue("ToolTip", True)) = True Then
            ' Load only ever sets the tooltip, since none exists yet; switching it off is handled
            ' in the $Options branch.
            ttMain.SetToolTip(txtCommand, "For help type:" & vbNewLine & "$HELP")
        End If

        ' *** Set Always On Top
        Me.TopMost = CBool(_regMain.GetValue("AlwaysOnTop", False))

        ' *** Set Opacity
        Me.Opacity = CType(_regMain.GetValue("Opacity", 100), Integer) / 100

        ' *** Register global hotkey for current form
        Dim current_hotkey As Keys = CType(_regMain.GetValue("HotKey", Keys.Z), Keys)
        ' The default hotkey is Win+Z; HotKey holds a Keys value and HotModifier the MOD_ bits.
        Dim current_modifier As Integer = CType(_regMain.GetValue("HotModifier", MOD_WIN), Integer)
        RegisterGlobalHotKey(current_hotkey, current_modifier)

        _ShowLabel = CType(_regMain.GetValue("FRLabel", True), Boolean)
        _LabelText = CStr(_regMain.GetValue("FRLabelText", "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß")))
        ' A stored label beginning with the default prefix is always rebuilt with the running
        ' version, so only custom texts are kept as stored.
        If _LabelText.StartsWith("Fixed Run Dialog v") Then
            _LabelText = "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß")
        End If

        LoadDefinedCommands()
        ' Forces a repaint so the label state loaded above is drawn.
        Me.Invalidate()
    End Sub

    Private Sub MainForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics

        If _ShowLabel = True Then
            ' The label goes at x = -3 just below the panel, in the 11-pixel strip left under it.
            g = Me.CreateGraphics
            Dim f As New Font("Verdana", 7, FontStyle.Regular, GraphicsUnit.Point)
            g.DrawString(_LabelText, f, Brushes.Black, -3, pnlMain.Size.Height - 3)
            g.Dispose()
            f.Dispose()
        Else
            g = Me.CreateGraphics
            ' Clearing paints over any label drawn before it was switched off.
            g.Clear(Me.BackColor)
            g.Dispose()
        End If

        g = pnlMain.CreateGraphics
        Dim p As New Pen(Color.Black, 1)
        ' This reduces to txtCommand.Width + 1, e.g. 181 for a 180-wide box; every mark below is
        ' drawn from that x.
        Dim op As Integer = pnlMain.Width - (pnlMain.Width - txtCommand.Width) + 1

        ' Three strokes at the top edge of the panel, then a line, a half arc and a short diagonal
        ' at the bottom edge, each only a few pixels wide.
        g.DrawLine(p, op, 1, op + 5, 1)
        g.DrawLine(p, op, 1, op, 10)
        g.DrawLine(p, op, 4, op + 3, 4)

        g.DrawLine(p, op, pnlMain.Height, op, pnlMain.Height - 9)
        g.DrawArc(p, op - 2, pnlMain.Height - 9, 5, 6, -90, 180)
        g.DrawLine(p, op + 3, pnlMain.Height - 3, op + 5, pnlMain.Height)

        g.Dispose()
        p.Dispose()
    End Sub

    Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Releases the hotkey and atom on a normal close; the $Exit path does the same itself
        ' before End.
        UnregisterGlobalHotKey()
    End Sub

    Private Sub LoadDefinedCommands()
        ' Creates the folder and an empty cmds.txt on first use, so the read below and later
        ' appends find them.
        If Not Directory.Exists(Application.StartupPath & "\Commands") Then
            Directory.CreateDirectory(Application.StartupPath & "\Commands")
        End If

        If Not File.Exists(Application.StartupPath & "\Commands\cmds.txt") Then
            Dim sw As StreamWriter = File.CreateText(Application.StartupPath & "\Commands\cmds.txt")

            If Not sw Is Nothing Then
                sw.Close()
            End If
        End If

        cmds.Clear()
        ' Built-ins are always present, so CreateCommand's duplicate check rejects them as names
        ' and typing "$" can autocomplete them.
        cmds.AddRange(New String() {"$About", "$Add", "$Delete", "$Exit", "$Help", "$Options"})

        Dim sr As StreamReader
        ' Any exception while reading is ignored, leaving the built-ins and, below, the shortcuts.
        Try
            sr = New StreamReader(Application.StartupPath & "\Commands\cmds.txt")
            ' CChar(vbCrLf) keeps only the carriage return, so line feeds are stripped first and
            ' the text is split on CR alone: "calc\r\nnotes\r\n" becomes "calc", "notes" and a
            ' trailing empty entry that the length check drops.
            Dim temp() As String = sr.ReadToEnd().Replace(vbLf, "").Split(CChar(vbCrLf))
            For Each command As String In temp
                If command.Length > 0 Then
                    cmds.Add(command)
                End If
            Next
        Catch ex As Exception
        Finally
            If Not sr Is Nothing Then
                sr.Close()
            End If
        End Try

        ' Each shortcut contributes its file name without .lnk, e.g. notes.lnk adds "notes"; a
        ' name also present in cmds.txt appears twice.
        For Each command As String In Directory.GetFiles(Application.StartupPath & "\Commands", "*.lnk")
            command = Path.GetFileNameWithoutExtension(command)
            cmds.Add(command)
        Next
        ' Sorting matters to UpdateText, FindNext and FindPrevious, which take the first or last
        ' match in list order.
        cmds.Sort()
    End Sub

    Private Sub AddPathCommand(ByVal cmd As String)
        Dim sw As StreamWriter

        Try
            ' Opens in append mode with UTF-8, so each executed command adds one CRLF-terminated
            ' line.
            sw = New StreamWriter(Application.StartupPath & "\Commands\cmds.txt", True, System.Text.Encoding.UTF8)
            sw.NewLine = vbCrLf
            sw.WriteLine(cmd)
        Catch ex As Exception
        Finally
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try

        ' The entry is added in memory and re-sorted even if the write failed, so it stays usable
        ' until the next reload.
        cmds.Add(cmd)
        cmds.Sort()
    End Sub

    Private Sub CreateCommand(ByVal cmd As String)
        ' Only "$ADD" with nothing else (spaces trimmed, any case) opens the dialog; anything
        ' longer is parsed as an inline definition.
        Select Case cmd.Trim(CChar(" ")).ToUpper
            Case "$ADD"
                Dim addS As New AddShortcut
                addS.ShowDialog()
                txtCommand.Text = ""
                ' Reloading picks up whatever shortcut the dialog created.
                LoadDefinedCommands()

            Case Else
                Dim cmdName As String = "", _
                    cmdPath As String = "", _
                    args As String = "", _
                    NameFinished As Boolean = False, _
                    PathFinished As Boolean = False, _
                    NameQuoted As Boolean = False, _
                    PathQuoted As Boolean = False

                ' Parsing starts at index 5, past "$Add" and one separator. For $Add notes
                ' "C:\Program Files\x.exe" -a "b" this yields the name notes, the path C:\Program
                ' Files\x.exe and, with quotes dropped and leading spaces trimmed, the arguments
                ' "-a b".
                For t As Integer = 5 To cmd.Length - 1
                    If Not NameFinished Then
                        ' A name counts as quoted only when the quote is the very first character
                        ' after the separator; a quoted name ends at the next quote and may
                        ' contain spaces.
                        If t = 5 AndAlso cmd.Chars(t) = CChar("""") Then
                            NameQuoted = True
                        ElseIf NameQuoted Then
                            If cmd.Chars(t) = CChar("""") Then
                                NameFinished = True
                            Else
                                cmdName &= cmd.Chars(t)
                            End If
                        ElseIf cmd.Chars(t) <> CChar(" ") Then
                            cmdName &= cmd.Chars(t)
                        Else
                            ' An unquoted name ends at its first space.
                            NameFinished = True
                        End If

                    ElseIf Not PathFinished Then
                        ' A quote opens a quoted path only while nothing has been collected yet.
                        If cmd.Chars(t) = CChar("""") AndAlso cmdPath.Length = 0 Then
                            PathQuoted = True
                        ElseIf PathQuoted Then
                            If cmd.Chars(t) = CChar("""") Then
                                PathFinished = True
                            Else
                                cmdPath &= cmd.Chars(t)
                            End If
                        ElseIf cmd.Chars(t) <> CChar(" ") Then
                            cmdPath &= cmd.Chars(t)
                        ElseIf cmdPath.Length > 0 Then
                            PathFinished = True
                        End If

                    Else
                        ' Every remaining character except double quotes goes into the arguments.
                        If cmd.Chars(t) <> CChar("""") Then
                            args &= cmd.Chars(t)
                        End If
                    End If
                Next
                ' Removes the separator spaces left between the path and the arguments.
                args = args.TrimStart(CChar(" "))

                For Each command As String In cmds
                    ' Names are compared without case against every known command, including
                    ' built-ins and history lines.
                    If String.Compare(command, cmdName, True) = 0 Then
                        MsgBox("The command '" & cmdName & "' already exists. Please choose another command name.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                Next

                Try
                    Dim myShell As New IWshRuntimeLibrary.WshShell
                    ' The shortcut file is named after the command, so LoadDefinedCommands lists
                    ' it and ExecuteCommand's fallback can start it by that name.
                    Dim shortcut As IWshRuntimeLibrary.WshShortcut = CType(myShell.CreateShortcut(Application.StartupPath & "\Commands\" & cmdName & ".lnk"), IWshRuntimeLibrary.WshShortcut)

                    With shortcut
                        .TargetPath = cmdPath
                        .Arguments = args
                        .IconLocation = Application.ExecutablePath
                        .WorkingDirectory = Path.GetDirectoryName(cmdPath)
                        .WindowStyle = 0
                        .Save()
                    End With

                    txtCommand.Text = ""
                    LoadDefinedCommands()
                Catch ex As Exception
                    ' Any failure from the shell object, the path handling or Save is shown, and
                    ' the box and list are left unchanged.
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Removes a defined shortcut if one has the given name; otherwise it removes the first
    ''' matching line from cmds.txt and rewrites the file.
    ''' </summary>
    Private Sub DeleteCommand(ByVal cmd As String)
        ' Strips "$Delete" plus one separator, so "$Delete notes" leaves "notes" and "$Delete"
        ' alone leaves "".
        cmd = cmd.Substring(Math.Min(8, cmd.Length))

        ' A shortcut takes precedence; the history file is searched only when no .lnk of that name
        ' exists.
        If File.Exists(Application.StartupPath & "\Commands\" & cmd & ".lnk") Then
            File.Delete(Application.StartupPath & "\Commands\" & cmd & ".lnk")
            LoadDefinedCommands()
        Else
            Dim sr As StreamReader, _
                sw As StreamWriter
            Try
                sr = New StreamReader(Application.StartupPath & "\Commands\cmds.txt")
                ' This local list shadows the field, so the in-memory commands change only through
                ' the reload at the end.
                Dim cmds As New ArrayList
                cmds.AddRange(sr.ReadToEnd.Replace(vbLf, "").Split(CChar(vbCrLf)))

                Dim found As Boolean = False
                For Each c As String In cmds
                    ' Only the first case-insensitive match is removed; calling Remove inside For
                    ' Each works only because Exit For follows before the enumerator advances.
                    If String.Compare(c, cmd, True) = 0 Then
                        cmds.Remove(c)
                        found = True
                        Exit For
                    End If
                Next

                ' The reader has to be closed before the same file is reopened for writing below.
                sr.Close()

                If Not found Then
                    MsgBox("This command was not found in your history or user defined command list.", MsgBoxStyle.Exclamation)
                    ' Leaving here skips clearing the box; the Finally still runs, with no writer
                    ' to close.
                    Exit Sub
                End If

                ' Overwrites the file (append False) with the remaining entries.
                sw = New StreamWriter(Application.StartupPath & "\Commands\cmds.txt", False, System.Text.Encoding.UTF8)
                sw.NewLine = vbCrLf

                For Each c As String In cmds
                    ' Empty entries, including the one after the last CR, are dropped, so blank
                    ' lines never pile up.
                    If c IsNot Nothing AndAlso c.Length > 0 Then sw.WriteLine(c)
                Next

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try
        End If

        txtCommand.Text = ""
        ' Rebuilds cmds from disk so the removed name disappears from autocomplete.
        LoadDefinedCommands()
    End Sub

    ''' <summary>
    ''' Splits the text into program and arguments. "C:\a b\x.exe" -y gives the program C:\a b\x.exe
    ''' without its quotes and "-y", because the closing quote and one space are skipped; with
    ''' nothing after the closing quote the arguments are empty. "notepad a.txt" gives "notepad"
    ''' and "a.txt".
    ''' </summary>
    Private Sub ExecuteCommand(ByVal cmd As String)
        Try
            Dim dBin As String, dArgs As String, proc As Process, pInfo As New ProcessStartInfo
            If cmd.StartsWith("""") Then
                ' The program name ends at the next quote after index 1; without a closing quote
                ' IndexOf gives -1, Substring throws, and control reaches the shortcut fallback.
                dBin = cmd.Substring(1, cmd.IndexOf(CChar(""""), 1) - 1)
                ' Math.Min keeps a lone quoted program valid: for "x" the closing quote is at 2,
                ' and 2 + 2 = 4 exceeds the length 3, so the arguments become empty.
                dArgs = cmd.Substring(Math.Min(cmd.IndexOf(CChar(""""), 1) + 2, cmd.Length))
            ElseIf cmd.IndexOf(CChar(" ")) > 0 Then
                ' Everything after the first space becomes arguments, further spaces included.
                dBin = cmd.Split(CType(" ", Char))(0)
                dArgs = cmd.Substring(cmd.IndexOf(CChar(" ")) + 1)
            Else
                dArgs = ""
                dBin = cmd
            End If


            pInfo.Arguments = dArgs
            pInfo.FileName = dBin
            ' Shell execution lets documents, folders and URLs open as well as executables.
            pInfo.UseShellExecute = True
            pInfo.WindowStyle = ProcessWindowStyle.Normal

            proc = New Process
            proc.StartInfo = pInfo
            proc.Start()

            ' Only text that started successfully joins the history; Contains is case-sensitive,
            ' so "Notepad" and "notepad" are stored separately.
            If Not cmds.Contains(txtCommand.Text) Then AddPathCommand(txtCommand.Text)

        Catch ex As Exception
            Try
                ' The fallback treats the whole typed text as a shortcut name, which is how
                ' user-defined commands run.
                Process.Start(Application.StartupPath & "\Commands\" & txtCommand.Text & ".lnk")
            Catch ex2 As Exception
                MsgBox("The entered command was not recognized as a Fixed Run System command, a Windows executable or a defined shortcut." & vbNewLine & vbNewLine & "To add a new user defined command, type $ADD and follow the instructions. ", MsgBoxStyle.Exclamation)
            End Try
        End Try
    End Sub

    Private Sub ShowAboutBox()
        Dim bns As String = vbNewLine & vbNewLine
        Dim msg As String = "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß") & bns & _
            "Copyright © 2007 Alex 'FenvoRio' Bridara." & bns & _
            "Coded for the N.A.N.Y. Challenge at www.donationcoder.com" & bns & _
            "For non-commercial use you may copy and distribute the installation" & vbNewLine & _
            "package of Fixed Run Dialog as much as you like, provided you do not alter" & vbNewLine & _
            "the source code or program in any way." & bns & _
            "You can read the full and exact contents of the Freeware license" & vbNewLine & _
            "in the file 'License.rtf' in the installation folder of Fixed Run." & bns & _
            "Please send comments about Fixed Run Dialog to feedback@launcher.example"
        MsgBox(msg, MsgBoxStyle.Information)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handler runs first, so normal message processing is unaffected.
        MyBase.WndProc(m)
        If m.Msg = WM_HOTKEY Then
            ' Bringing the form forward and selecting all lets the next keystroke replace the old
            ' text.
            Me.Activate()
            txtCommand.SelectAll()
        End If
    End Sub

    ' =============================================================================================
    ' FIXED RUN SYSTEM COMMANDS
    ' =============================================================================================

    Private Sub txtCommand_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCommand.KeyUp
        ' Handled on KeyUp, after the text box has applied the key, so UpdateText sees the new
        ' text.
        Select Case e.KeyCode

            Case Keys.Enter, Keys.Return
                ' EXECUTE COMMAND
                txtCommand.SelectAll()
                If txtCommand.Text.Length = 0 Then Exit Sub

                ' Built-ins match without case; $Exit, $About, $Options and $Help need the exact
                ' word, while $Add and $Delete need only a prefix so arguments can follow.
                If txtCommand.Text.StartsWith("$") Then

                    ' *** Exit If $Exit Command

                    If txtCommand.Text.Length > 4 AndAlso String.Compare("$Exit", txtCommand.Text, True) = 0 Then
                        ' End raises no Closing, so the hotkey and its atom are released first.
                        UnregisterGlobalHotKey()
                        End

                        ' *** Show About box if $About

                    ElseIf txtCommand.Text.Length > 5 AndAlso String.Compare("$About", txtCommand.Text, True) = 0 Then
                        ShowAboutBox()

                        ' *** Show options form (default initialization below as well)

                    ElseIf txtCommand.Text.Length > 7 AndAlso String.Compare("$Options", txtCommand.Text, True) = 0 Then
                        Dim frmOptions As New OptionsForm, frmModal As DialogResult

                        frmModal = frmOptions.ShowDialog()
                        ' Settings are reapplied only when the dialog returns OK; the dialog is
                        ' disposed either way.
                        If frmModal = DialogResult.OK Then
                            ' *** Initialize the font
                            Dim FFamily As String = CType(_regMain.GetValue("FontFamily", "Courier New"), String)
                            Dim FSize As Integer = CType(_regMain.GetValue("FontSize", 9), Integer)
                            Dim FStyle As FontStyle = CType(_regMain.GetValue("FontStyle", FontStyle.Regular), FontStyle)

                            txtCommand.Font = New Font(FFamily, FSize, FStyle, GraphicsUnit.Point)

                            ' *** Initialize the Control Width

                            txtCommand.Width = CType(_regMain.GetValue("BoxSize", 180), Integer)

                            ' *** Set border aspect and colors

                            txtCommand.BorderStyle = CType(IIf(CBool(_regMain.GetValue("Border3D", False)) = True, BorderStyle.Fixed3D, BorderStyle.FixedSingle), BorderStyle)
                            txtCommand.ForeColor = Color.FromArgb(CType(_regMain.GetValue("ForeColor", SystemColors.WindowText.ToArgb), Integer))
                            txtCommand.BackColor = Color.FromArgb(CType(_regMain.GetValue("BackColor", SystemColors.Window.ToArgb), Integer))

                            ' *** Redraw the form
                            Me.Width = txtCommand.Width + 6

                            ' *** Set Location
                            Me.Location = New Point(CType(_regMain.GetValue("PosX", 4), Integer), CType(_regMain.GetValue("PosY", 4), Integer))

                            ' *** Create Tooltip help
                            If CBool(_regMain.GetValue("ToolTip", True)) = True Then
                                ttMain.SetToolTip(txtCommand, "For help type:" & vbNewLine & "$HELP")
                            Else
                                ' Unlike at load, an existing tooltip must be removed when the
                                ' option is switched off.
                                ttMain.RemoveAll()
                            End If

                            ' *** Unregister global hotkey for current form ... 
                            UnregisterGlobalHotKey()

                            ' *** ... and register it again (after possible update).
                            Dim current_hotkey As Keys = CType(_regMain.GetValue("HotKey", Keys.Z), Keys)
                            Dim current_modifier As Integer = CType(_regMain.GetValue("HotModifier", MOD_WIN), Integer)
                            RegisterGlobalHotKey(current_hotkey, current_modifier)

                            ' *** Set Always On Top
                            Me.TopMost = CBool(_regMain.GetValue("AlwaysOnTop", False))

                            ' *** Set Opacity
                            Me.Opacity = CType(_regMain.GetValue("Opacity", 100), Integer) / 100

                            _ShowLabel = CType(_regMain.GetValue("FRLabel", True), Boolean)
                            _LabelText = CStr(_regMain.GetValue("FRLabelText", "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß")))
                            If _LabelText.StartsWith("Fixed Run Dialog v") Then
                                _LabelText = "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß")
                            End If
                            Me.Invalidate()

                            ' *** ...and reload the defined commands.
                            LoadDefinedCommands()
                        End If

                        frmOptions.Dispose()

                        ' ADD COMMAND SHORTCUT
                    ElseIf txtCommand.Text.Length > 3 AndAlso String.Compare("$Add", txtCommand.Text.Substring(0, 4), True) = 0 Then
                        CreateCommand(txtCommand.Text)

                        ' DELETE COMMAND SHORTCUT
                    ElseIf txtCommand.Text.Length > 6 AndAlso String.Compare("$Delete", txtCommand.Text.Substring(0, 7), True) = 0 Then
                        DeleteCommand(txtCommand.Text)

                    ElseIf txtCommand.Text.Length > 4 AndAlso String.Compare("$Help", txtCommand.Text, True) = 0 Then
                        ' Opens Readme.txt beside the executable with the program the shell
                        ' associates with it.
                        Dim pInfo As New ProcessStartInfo, proc As Process

                        pInfo.Arguments = ""
                        pInfo.FileName = Application.StartupPath & "\Readme.txt"
                        pInfo.UseShellExecute = True
                        pInfo.WindowStyle = ProcessWindowStyle.Normal

                        proc = New Process
                        proc.StartInfo = pInfo
                        Try
                            proc.Start()
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try
                    Else
                        MsgBox("Invalid Fixed Run System Command!" & vbNewLine & "Type $OPTIONS for options and usage instructions.", MsgBoxStyle.Exclamation, "Fixed Run Dialog Error")
                    End If

                Else
                    ' EXECUTE SYSTEM COMMAND
                    Call ExecuteCommand(txtCommand.Text)
                End If

                ' The box is cleared after every command; $Exit never gets here.
                txtCommand.Text = ""

                ' BROWSE COMMAND HISTORY
            Case Keys.Up
                Call FindPrevious()

            Case Keys.Down
                Call FindNext()

            Case Keys.Right
                If (e.Modifiers And Keys.Control) Then
                    ' The width changes in 15-pixel steps within 40 to 800 and is saved at once;
                    ' txtCommand_Resize then resizes the form.
                    If txtCommand.Width + 15 <= 800 Then
                        txtCommand.Width += 15
                        _regMain.SetValue("BoxSize", txtCommand.Width)
                    End If
                End If

            Case Keys.Left
                If (e.Modifiers And Keys.Control) Then
                    If txtCommand.Width - 15 >= 40 Then
                        txtCommand.Width -= 15
                        _regMain.SetValue("BoxSize", txtCommand.Width)
                    End If
                End If

            Case Keys.Escape
                ' Escape only fills in $Exit with the caret at the end; pressing Enter then exits.
                txtCommand.Text = "$Exit"
                txtCommand.Select(txtCommand.Text.Length, 0)

            ' Function keys are excluded so they never trigger autocomplete.
            Case Keys.F1 To Keys.F24
                ' DO NOTHING, PREVENT UPDATE

            Case Keys.A To Keys.Z, Keys.D0 To Keys.D9
                ' Only letters and digits autocomplete; other keys such as Backspace leave the
                ' text as typed.
                Call UpdateText()
        End Select
    End Sub

    ' =============================================================================================
    ' HISTORY
    ' =============================================================================================

    Private Sub UpdateText()
        ' The typed prefix is the text minus the selected tail, which is the part autocomplete
        ' filled in. Typing n may show notepad with "otepad" selected; typing o replaces that
        ' selection, leaving "no" as the prefix.
        Dim temp As String = txtCommand.Text.Substring(0, txtCommand.Text.Length - txtCommand.SelectionLength)
        If temp = "" Then Exit Sub
        For Each cmd As String In cmds
            ' The first entry in sorted order that starts with the prefix, ignoring case, wins,
            ' and its remainder is selected.
            If cmd.Length >= temp.Length AndAlso String.Compare(temp, cmd.Substring(0, temp.Length), True) = 0 Then
                txtCommand.Text = cmd
                txtCommand.Select(temp.Length, txtCommand.Text.Length - temp.Length)
                Exit Sub
            End If
        Next
    End Sub

    Private Sub FindNext()
        ' The search prefix is the unselected part; after SelectAll it is empty and matches every
        ' entry.
        Dim srch As String = txtCommand.Text.Substring(0, txtCommand.Text.Length - txtCommand.SelectionLength)
        ' Built-in $ commands are never browsed.
        If srch.StartsWith("$") Then Exit Sub
        For Each cmd As String In cmds
            If cmd.Length >= srch.Length AndAlso Not cmd.StartsWith("$") AndAlso String.Compare(srch, cmd.Substring(0, srch.Length), True) = 0 Then
                Try
                    If txtCommand.Text = "" Then
                        ' With an empty box the first non-$ entry in the list is shown.
                        txtCommand.Text = cmd
                    Else
                        ' Takes the entry after the first match. Past the end of the list, the
                        ' index exception clears the box, and so does an entry starting with "$".
                        txtCommand.Text = CType(cmds.Item(cmds.IndexOf(cmd) + 1), String)
                        If txtCommand.Text.StartsWith("$") Then txtCommand.Text = ""
                    End If
                Catch
                    txtCommand.Text = ""
                End Try
                ' Selecting all lets typing replace the shown entry.
                txtCommand.SelectAll()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub FindPrevious()
        Dim srch As String = txtCommand.Text.Substring(0, txtCommand.Text.Length - txtCommand.SelectionLength)
        If srch.StartsWith("$") Then Exit Sub
        ' Scans backwards so the last matching entry is used; an empty box therefore shows the
        ' last non-$ entry.
        For i As Integer = cmds.Count - 1 To 0 Step -1
            Dim cmd As String = CType(cmds.Item(i), String)
            If cmd.Length >= srch.Length AndAlso Not cmd.StartsWith("$") AndAlso String.Compare(srch, cmd.Substring(0, srch.Length), True) = 0 Then
                Try
                    If txtCommand.Text = "" Then
                        txtCommand.Text = cmd
                    Else
                        ' Index -1 throws when the match is the first entry, and the catch clears
                        ' the box; a $ entry before it clears the box too.
                        Dim temp As String = CType(cmds.Item(cmds.IndexOf(cmd) - 1), String)
                        If Not temp.StartsWith("$") Then
                            txtCommand.Text = temp
                        Else
                            txtCommand.Text = ""
                        End If
                    End If
                Catch
                    txtCommand.Text = ""
                End Try
                txtCommand.SelectAll()
                Exit Sub
            End If
        Next
    End Sub

    ' =============================================================================================
    ' FORM AND TEXTBOX MOVEMENT
    ' =============================================================================================

    Private Sub Form_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCommand.MouseDown
        If (e.Button And System.Windows.Forms.MouseButtons.Right) = System.Windows.Forms.MouseButtons.Right Then
            ' Screen coordinates are used so moving the form during the drag does not skew later
            ' deltas.
            _StartXY = Control.MousePosition()
            _MouseDown = True
            Me.Cursor = Cursors.SizeAll
        ElseIf (e.Button And System.Windows.Forms.MouseButtons.Middle) = System.Windows.Forms.MouseButtons.Middle Then
            ' A middle click toggles always-on-top and saves the new state.
            Me.TopMost = Not Me.TopMost
            _regMain.SetValue("AlwaysOnTop", Me.TopMost)
        End If
    End Sub

    Private Sub Form_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCommand.MouseMove
        If _MouseDown Then
            ' The form moves by the mouse's movement since the last event, e.g. from (100,50) to
            ' (104,48) moves it 4 right and 2 up.
            Dim MoveX As Integer = Control.MousePosition.X - _StartXY.X
            Dim MoveY As Integer = Control.MousePosition.Y - _StartXY.Y

            Me.Left += MoveX
            Me.Top += MoveY

            _StartXY = Control.MousePosition

            ' Attaching cmnuDummy during a drag replaces the text box's default context menu for
            ' the right-button release; MouseUp detaches it again.
            Me.txtCommand.ContextMenu = Me.cmnuDummy
        End If
    End Sub

    Private Sub Form_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCommand.MouseUp
        _MouseDown = False

        ' Any mouse release, not only one ending a drag, saves the current position.
        _regMain.SetValue("PosX", Me.Left)
        _regMain.SetValue("PosY", Me.Top)

        Me.Cursor = Cursors.Default
        ' Detaching brings back the default context menu for ordinary right clicks.
        Me.txtCommand.ContextMenu = Nothing

        Me.Invalidate()
    End Sub

    Private Sub txtCommand_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles txtCommand.Resize
        ' Keeps the same margins as MainForm_Load: 6 pixels wider and 11 taller than the text box.
        Me.Width = txtCommand.Width + 6
        Me.Height = txtCommand.Height + 11

        ' The panel height follows the box, so the marks drawn in MainForm_Paint stay at its top
        ' and bottom edges.
        pnlMain.Height = txtCommand.Height

        Me.Invalidate()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.txtCommand.Focus()
    End Sub

    ' Make It All Go Boom!
    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows the form and runs the message loop until it closes; the
        ' single-threaded apartment suits the WSH COM object used in CreateCommand and the modal
        ' dialogs.
        Application.Run(New MainForm)
    End Sub

End Class
