' Lets the user view and edit the settings of a run box, which are kept as values under a per-user
' registry key, along with a command history file and a folder of shortcut files beside the
' executable. Load reads every setting into the controls and the form's fields, and only then sets
' _FinishedLoading, so the change handlers ignore the values Load itself assigns. Later edits set
' _ChangedSettings, and OK calls ApplySettings only when it is set; that call writes the registry,
' rewrites the history file and deletes unchecked shortcuts. Cancel saves nothing further, but the
' position reset writes its values at once.
Imports Microsoft.Win32
Imports System.IO

Public Class OptionsForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'constants used to create combination
    Private Const MOD_ALT As Integer = &H1
    ''' <summary>
    ''' Each modifier is its own bit, so ApplySettings ORs the checked ones together and Load tests
    ''' each bit with And; Ctrl plus Windows gives 2 Or 8 = 10.
    ''' </summary>
    Private Const MOD_CONTROL As Integer = &H2
    Private Const MOD_SHIFT As Integer = &H4
    Private Const MOD_WIN As Integer = &H8

    ''' <summary>
    ''' Opened in Load and used by every method that reads or writes settings, so Load must run
    ''' first.
    ''' </summary>
    Private _regMain As RegistryKey
    ''' <summary>
    ''' Stays False while Load fills the controls, so the change events those assignments raise
    ''' don't mark the settings as changed.
    ''' </summary>
    Private _FinishedLoading As Boolean = False
    ''' <summary>
    ''' Set by any user edit; OK skips ApplySettings while it is False, and ApplySettings clears it
    ''' again.
    ''' </summary>
    Private _ChangedSettings As Boolean = False

    ''' <summary>
    ''' Window position and box width as read from the registry; only the reset button changes posX
    ''' and posY here.
    ''' </summary>
    Private posX As Integer
    Private posY As Integer
    Private boxWidth As Integer

    ''' <summary>
    ''' The chosen font is kept apart from the preview label so ApplySettings can store name, size
    ''' and style as three separate values.
    ''' </summary>
    Private fName As String
    Private fSize As Single
    Private fStyle As FontStyle

    Private Sub OptionsForm_Load(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load

        Dim srRead As StreamReader
        Dim exHotkey As Keys
        Dim iHotModifier As Integer
        Dim ex As Exception
        Dim sFile As String
        Dim files(), Commands(), sCommand As String

        ' CreateSubKey opens the key or creates it on first run, so the GetValue calls below
        ' return their defaults rather than failing.
        _regMain = Registry.CurrentUser.CreateSubKey("Software\FenvoRio\Fixed Run Dialog")

        Try
            srRead = New StreamReader(Application.StartupPath & "\readme.rtf", System.Text.Encoding.Default)
            txtReadme.Rtf = srRead.ReadToEnd
        Catch ex
            txtReadme.Text = "Error opening " & Application.StartupPath & "\Readme.rtf"
        Finally
            ' srRead stays Nothing when the constructor threw, so it is closed only if the file
            ' was opened.
            If Not srRead Is Nothing Then
                srRead.Close()
            End If
        End Try

        fName = _regMain.GetValue("FontFamily", "Courier New")
        fSize = CInt(_regMain.GetValue("FontSize", 9))
        ' ApplySettings stores the style as its integer value.
        fStyle = _regMain.GetValue("FontStyle", FontStyle.Regular)
        UpdateFontLabel()

        ' The stored key is shown through Keys.ToString, so a stored 90 appears as "Z".
        exHotkey = _regMain.GetValue("HotKey", Keys.Z)
        ' The default is MOD_WIN alone, matching the designer's "[Windows] + Z".
        iHotModifier = _regMain.GetValue("HotModifier", MOD_WIN)
        Try
            txtKey.Text = exHotkey.ToString
            ' And leaves a non-zero value for a set bit, which converts to True; with a stored 10,
            ' Ctrl and Windows are checked, Alt and Shift are not.
            chkCtrl.Checked = (iHotModifier And MOD_CONTROL)
            chkAlt.Checked = (iHotModifier And MOD_ALT)
            chkShift.Checked = (iHotModifier And MOD_SHIFT)
            chkWindows.Checked = (iHotModifier And MOD_WIN)
            UpdateHotkeyLabel()
        Catch ex
        End Try

        posX = _regMain.GetValue("PosX", 4)
        posY = _regMain.GetValue("PosY", 4)
        boxWidth = _regMain.GetValue("BoxSize", 180)
        lblPosition.Text = "X=" & posX.ToString & ", Y=" & posY.ToString & ", Width=" & boxWidth.ToString
        txtBoxWidth.Text = boxWidth.ToString
        chkTooltip.Checked = _regMain.GetValue("ToolTip", True)
        chkOnTop.Checked = _regMain.GetValue("AlwaysOnTop", False)
        chkBorder.Checked = _regMain.GetValue("Border3D", False)
        chkLabel.Checked = _regMain.GetValue("FRLabel", True)
        txtLabel.Text = _regMain.GetValue("FRLabelText", "%VERSION%")
        ' ApplySettings expands the placeholder into the versioned text, so turning that text back
        ' into %VERSION% keeps the placeholder across edits and lets the version refresh on the
        ' next save.
        If txtLabel.Text.StartsWith("Fixed Run Dialog v") Then
            txtLabel.Text = "%VERSION%"
        End If

        ' Colours are stored as ARGB integers and default to the system window colours.
        lblColors.ForeColor = Color.FromArgb(_regMain.GetValue("ForeColor", SystemColors.WindowText.ToArgb))
        lblColors.BackColor = Color.FromArgb(_regMain.GetValue("BackColor", SystemColors.Window.ToArgb))

        trbOpacity.Value = _regMain.GetValue("Opacity", 100)

        Try
            srRead = New StreamReader(Application.StartupPath & "\Commands\cmds.txt", System.Text.Encoding.UTF8)
            ' Removing LF and then splitting on CR turns the CRLF lines ApplySettings writes into
            ' separate entries; empty pieces, such as the one after the final line break, are
            ' skipped. Each entry starts checked.
            Commands = srRead.ReadToEnd.Replace(vbLf, "").Split(vbCr)
            For Each sCommand In Commands
                If sCommand.Length > 0 Then
                    lstHistory.Items.Add(sCommand, True)
                End If
            Next
        Catch ex
        Finally
            If Not srRead Is Nothing Then
                srRead.Close()
            End If
        End Try

        Try
            ' Each shortcut appears by file name without extension, checked; unchecking one marks
            ' it for deletion on apply. If the folder can't be listed, the list stays empty.
            files = Directory.GetFiles(Application.StartupPath & "\Commands\", "*.lnk")
            For Each sFile In files
                lstCmds.Items.Add(Path.GetFileNameWithoutExtension(sFile), True)
            Next
        Catch ex
        End Try

        ' Set last so that none of the control assignments above count as user edits.
        _FinishedLoading = True

    End Sub

    ''' <summary>
    ''' Writes every setting back from the fields and controls; btnOK calls it only when something
    ''' has changed.
    ''' </summary>
    Private Sub ApplySettings()

        Dim q, iHotModifier As Integer
        Dim hwStreamWrite As StreamWriter
        Dim ex As Exception, sEnabled As String
        Dim sEnum As IEnumerator

        _regMain.SetValue("FontFamily", fName)
        _regMain.SetValue("FontSize", fSize)
        _regMain.SetValue("FontStyle", CInt(fStyle))
        UpdateFontLabel()

        'hotkey
        If txtKey.Text.Length = 1 Then
            ' A single character is stored as the code of its uppercase form, so "z" is stored as
            ' 90.
            _regMain.SetValue("HotKey", Asc(txtKey.Text.ToUpper))
        Else
            ' Longer text is a Keys name, as Load shows it: "F5" gives Keys.F5, 116, and a digit
            ' key shown as "D5" stays Keys.D5. Empty or unknown text leaves the stored key.
            Try
                _regMain.SetValue("HotKey", CInt([Enum].Parse(GetType(Keys), txtKey.Text, True)))
            Catch
                MsgBox("The entered key for the hotkey is invalid. The key is not altered.", _
                        MsgBoxStyle.Information)
            End Try
        End If
        ' iHotModifier starts at 0, so unchecked boxes add nothing.
        If chkCtrl.Checked Then iHotModifier = iHotModifier Or MOD_CONTROL
        If chkAlt.Checked Then iHotModifier = iHotModifier Or MOD_ALT
        If chkShift.Checked Then iHotModifier = iHotModifier Or MOD_SHIFT
        If chkWindows.Checked Then iHotModifier = iHotModifier Or MOD_WIN
        UpdateHotkeyLabel()

        _regMain.SetValue("HotModifier", iHotModifier)

        'Position
        Try
            ' The width is stored only if it parses; otherwise the old BoxSize remains and the
            ' settings after it are still saved.
            q = Integer.Parse(txtBoxWidth.Text)
            _regMain.SetValue("BoxSize", q)
        Catch
            MsgBox("The entered value for the width of the command box is invalid. The value is not altered.", _
                    MsgBoxStyle.Information)
        End Try

        'look
        _regMain.SetValue("ToolTip", chkTooltip.Checked)
        _regMain.SetValue("AlwaysOnTop", chkOnTop.Checked)
        _regMain.SetValue("Border3D", chkBorder.Checked)
        _regMain.SetValue("FRLabel", chkLabel.Checked)
        _regMain.SetValue("FRLabelText", CStr(IIf((txtLabel.Text.Length = 0) Or (txtLabel.Text.ToUpper = "%VERSION%"), "Fixed Run Dialog v" & Application.ProductVersion.Replace(".0.0", "ß"), txtLabel.Text)))
        _regMain.SetValue("ForeColor", lblColors.ForeColor.ToArgb)
        _regMain.SetValue("BackColor", lblColors.BackColor.ToArgb)
        _regMain.SetValue("Opacity", trbOpacity.Value)

        'History
        Try
            ' Overwrites the file (append False) with only the checked history entries, one per
            ' CRLF line, so unchecked entries are dropped. Write errors are ignored.
            hwStreamWrite = New StreamWriter(Application.StartupPath & "\Commands\cmds.txt", False, System.Text.Encoding.UTF8)
            hwStreamWrite.NewLine = vbCrLf
            sEnum = lstHistory.CheckedItems.GetEnumerator
            Do While sEnum.MoveNext
                sEnabled = sEnum.Current
                hwStreamWrite.WriteLine(sEnabled)
            Loop
        Catch ex
        Finally
            If Not hwStreamWrite Is Nothing Then
                hwStreamWrite.Close()
            End If
        End Try

        ' Each unchecked shortcut is deleted from disk; a failed delete shows its message and the
        ' loop goes on with the next item.
        For q = 0 To lstCmds.Items.Count - 1
            If Not lstCmds.GetItemChecked(q) Then
                Try
                    System.IO.File.Delete(Application.StartupPath & "\Commands\" & lstCmds.Items(q) & ".lnk")
                Catch ex
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End If
        Next

        ' Cleared after saving, so a later OK without edits writes nothing.
        _ChangedSettings = False

    End Sub

    ''' <summary>
    ''' The hotkey label is rebuilt for any of these boxes, including ones that don't affect it.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles chkCtrl.CheckedChanged, _
            chkAlt.CheckedChanged, chkShift.CheckedChanged, chkWindows.CheckedChanged, _
            chkTooltip.CheckedChanged, chkOnTop.CheckedChanged, chkBorder.CheckedChanged, _
            chkLabel.CheckedChanged
        If _FinishedLoading Then
            _ChangedSettings = True
            UpdateHotkeyLabel()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnOK.Click
        If _ChangedSettings Then
            ApplySettings()
        End If
        ' Setting DialogResult closes a form shown with ShowDialog.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles txtBoxWidth.TextChanged, _
            txtLabel.TextChanged
        If _FinishedLoading Then
            _ChangedSettings = True
            UpdateLookAndFeelLabel()
        End If
    End Sub

    Private Sub btnResetPos_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnResetPos.Click
        ' Written to the registry at once rather than through ApplySettings, so the reset holds
        ' even if the dialog is cancelled.
        posX = 4
        posY = 4
        _regMain.SetValue("PosX", 4)
        _regMain.SetValue("PosY", 4)
        UpdateLookAndFeelLabel()
    End Sub

    Private Sub lst_ItemCheck(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ItemCheckEventArgs) _
            Handles lstHistory.ItemCheck, lstCmds.ItemCheck
        If _FinishedLoading Then
            _ChangedSettings = True
        End If
    End Sub

    Private Sub btnTextColor_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnTextColor.Click
        ' The change is flagged without checking _FinishedLoading because only a user click
        ' reaches this handler; the dialog is disposed after use.
        Dim AskColor As New ColorDialog
        With AskColor
            .AllowFullOpen = True
            .AnyColor = True
            .FullOpen = False
            .ShowHelp = True
            .SolidColorOnly = False
            If .ShowDialog = DialogResult.OK Then
                lblColors.ForeColor = AskColor.Color
                _ChangedSettings = True
            End If
        End With
        AskColor.Dispose()
    End Sub

    Private Sub btnBackColor_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnBackColor.Click
        Dim AskColor As New ColorDialog
        With AskColor
            .AllowFullOpen = True
            .AnyColor = True
            .FullOpen = False
            .ShowHelp = True
            .SolidColorOnly = False
            If .ShowDialog = DialogResult.OK Then
                lblColors.BackColor = AskColor.Color
                _ChangedSettings = True
            End If
        End With
        AskColor.Dispose()
    End Sub

    Private Sub trbOpacity_ValueChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles trbOpacity.ValueChanged
        If _FinishedLoading Then
            _ChangedSettings = True
        End If
    End Sub

    Private Sub btnPickFont_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnPickFont.Click

        Dim MyFontDialog As New FontDialog
        With MyFontDialog
            .AllowScriptChange = True
            .AllowSimulations = True
            .AllowVectorFonts = True
            .AllowVerticalFonts = False
            .FixedPitchOnly = False
            ' The dialog opens on the current preview font, and the size is read back in points.
            .Font = lblFont.Font
            .FontMustExist = True
            .ScriptsOnly = False
            .ShowApply = False
            .ShowColor = False
            .ShowEffects = False
            .ShowHelp = True
            If .ShowDialog = DialogResult.OK Then
                fName = .Font.FontFamily.Name
                fSize = .Font.SizeInPoints
                fStyle = .Font.Style
                _ChangedSettings = True
            End If
        End With
        MyFontDialog.Dispose()

        ' Runs even when the dialog is cancelled, which redraws the unchanged values.
        UpdateFontLabel()

    End Sub

    Private Sub UpdateFontLabel()

        ' The label previews the chosen font in its own face.
        lblFont.Font = New Font(fName, fSize, fStyle)
        lblFont.Text = fName & ", " & fStyle.ToString & ", " & fSize.ToString & "pt."

    End Sub

    Private Sub UpdateHotkeyLabel()
        Dim sStr As String = ""
        ' Builds the label in a fixed order, such as "[CONTROL] + [WINDOWS] + Z".
        If chkCtrl.Checked Then
            sStr = sStr & "[CONTROL] + "
        End If
        If chkAlt.Checked Then
            sStr = sStr & "[ALT] + "
        End If
        If chkShift.Checked Then
            sStr = sStr & "[SHIFT] + "
        End If
        If chkWindows.Checked Then
            sStr = sStr & "[WINDOWS] + "
        End If
        sStr = sStr & txtKey.Text
        lblHotkey.Text = sStr
    End Sub

    Private Sub UpdateLookAndFeelLabel()
        ' Uses the width box's text rather than boxWidth, so unsaved edits show at once.
        lblPosition.Text = "X=" & posX.ToString & ", Y=" & posY.ToString & ", Width=" & txtBoxWidth.Text
    End Sub

    Private Sub txtKey_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles txtKey.TextChanged
        ' Refreshes the hotkey label as the key is typed, once loading is done.
        If _FinishedLoading Then
            _ChangedSettings = True
            UpdateHotkeyLabel()
        End If
    End Sub

End Class
