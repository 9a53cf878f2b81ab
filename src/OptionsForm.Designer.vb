Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lblHotkey As System.Windows.Forms.Label
    Friend WithEvents chkCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlt As System.Windows.Forms.CheckBox
    Friend WithEvents chkShift As System.Windows.Forms.CheckBox
    Friend WithEvents chkWindows As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents btnResetPos As System.Windows.Forms.Button
    Friend WithEvents txtBoxWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents lstHistory As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lstCmds As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents txtReadme As System.Windows.Forms.RichTextBox
    Friend WithEvents chkBorder As System.Windows.Forms.CheckBox
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents btnTextColor As System.Windows.Forms.Button
    Friend WithEvents lblColors As System.Windows.Forms.Label
    Friend WithEvents chkLabel As System.Windows.Forms.CheckBox
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents trbOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents ttHistory As System.Windows.Forms.ToolTip
    Friend WithEvents ttCommands As System.Windows.Forms.ToolTip
    Friend WithEvents btnPickFont As System.Windows.Forms.Button
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents chkTooltip As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OptionsForm))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnPickFont = New System.Windows.Forms.Button
        Me.btnBackColor = New System.Windows.Forms.Button
        Me.btnTextColor = New System.Windows.Forms.Button
        Me.lblColors = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFont = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtKey = New System.Windows.Forms.TextBox
        Me.chkWindows = New System.Windows.Forms.CheckBox
        Me.chkShift = New System.Windows.Forms.CheckBox
        Me.chkAlt = New System.Windows.Forms.CheckBox
        Me.chkCtrl = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblHotkey = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.trbOpacity = New System.Windows.Forms.TrackBar
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.chkLabel = New System.Windows.Forms.CheckBox
        Me.chkBorder = New System.Windows.Forms.CheckBox
        Me.chkOnTop = New System.Windows.Forms.CheckBox
        Me.chkTooltip = New System.Windows.Forms.CheckBox
        Me.btnResetPos = New System.Windows.Forms.Button
        Me.txtBoxWidth = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblPosition = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.lstHistory = New System.Windows.Forms.CheckedListBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.lstCmds = New System.Windows.Forms.CheckedListBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtReadme = New System.Windows.Forms.RichTextBox
        Me.ttHistory = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttCommands = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.trbOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 175)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(474, 32)
        Me.Panel1.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(396, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(316, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Controls.Add(Me.TabPage3)
        Me.tabMain.Controls.Add(Me.TabPage5)
        Me.tabMain.Controls.Add(Me.TabPage6)
        Me.tabMain.Controls.Add(Me.TabPage4)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(4, 4)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(474, 171)
        Me.tabMain.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnPickFont)
        Me.TabPage1.Controls.Add(Me.btnBackColor)
        Me.TabPage1.Controls.Add(Me.btnTextColor)
        Me.TabPage1.Controls.Add(Me.lblColors)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.lblFont)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(466, 145)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Font"
        '
        'btnPickFont
        '
        Me.btnPickFont.Location = New System.Drawing.Point(344, 108)
        Me.btnPickFont.Name = "btnPickFont"
        Me.btnPickFont.Size = New System.Drawing.Size(116, 23)
        Me.btnPickFont.TabIndex = 26
        Me.btnPickFont.Text = "&Pick font..."
        '
        'btnBackColor
        '
        Me.btnBackColor.Location = New System.Drawing.Point(132, 108)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(116, 23)
        Me.btnBackColor.TabIndex = 25
        Me.btnBackColor.Text = "&Background..."
        '
        'btnTextColor
        '
        Me.btnTextColor.Location = New System.Drawing.Point(132, 80)
        Me.btnTextColor.Name = "btnTextColor"
        Me.btnTextColor.Size = New System.Drawing.Size(116, 23)
        Me.btnTextColor.TabIndex = 24
        Me.btnTextColor.Text = "&Text..."
        '
        'lblColors
        '
        Me.lblColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColors.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColors.Location = New System.Drawing.Point(8, 80)
        Me.lblColors.Name = "lblColors"
        Me.lblColors.Size = New System.Drawing.Size(116, 24)
        Me.lblColors.TabIndex = 23
        Me.lblColors.Text = "Colors"
        Me.lblColors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Current font:"
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.White
        Me.lblFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFont.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.Location = New System.Drawing.Point(8, 20)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(452, 36)
        Me.lblFont.TabIndex = 0
        Me.lblFont.Text = "Courier New, Regular, 9pt"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.txtKey)
        Me.TabPage2.Controls.Add(Me.chkWindows)
        Me.TabPage2.Controls.Add(Me.chkShift)
        Me.TabPage2.Controls.Add(Me.chkAlt)
        Me.TabPage2.Controls.Add(Me.chkCtrl)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.lblHotkey)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(466, 145)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Hotkey"
        '
        'txtKey
        '
        Me.txtKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey.Location = New System.Drawing.Point(184, 68)
        Me.txtKey.MaxLength = 3
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(36, 21)
        Me.txtKey.TabIndex = 22
        Me.txtKey.Text = "Z"
        Me.txtKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkWindows
        '
        Me.chkWindows.Location = New System.Drawing.Point(8, 112)
        Me.chkWindows.Name = "chkWindows"
        Me.chkWindows.Size = New System.Drawing.Size(108, 20)
        Me.chkWindows.TabIndex = 11
        Me.chkWindows.Text = "WINDOWS"
        '
        'chkShift
        '
        Me.chkShift.Location = New System.Drawing.Point(8, 92)
        Me.chkShift.Name = "chkShift"
        Me.chkShift.Size = New System.Drawing.Size(108, 20)
        Me.chkShift.TabIndex = 10
        Me.chkShift.Text = "SHIFT"
        '
        'chkAlt
        '
        Me.chkAlt.Location = New System.Drawing.Point(8, 72)
        Me.chkAlt.Name = "chkAlt"
        Me.chkAlt.Size = New System.Drawing.Size(108, 20)
        Me.chkAlt.TabIndex = 9
        Me.chkAlt.Text = "ALT"
        '
        'chkCtrl
        '
        Me.chkCtrl.Location = New System.Drawing.Point(8, 52)
        Me.chkCtrl.Name = "chkCtrl"
        Me.chkCtrl.Size = New System.Drawing.Size(108, 20)
        Me.chkCtrl.TabIndex = 8
        Me.chkCtrl.Text = "CTRL"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(184, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "&Key:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Current Hotkey:"
        '
        'lblHotkey
        '
        Me.lblHotkey.BackColor = System.Drawing.Color.White
        Me.lblHotkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHotkey.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHotkey.Location = New System.Drawing.Point(8, 20)
        Me.lblHotkey.Name = "lblHotkey"
        Me.lblHotkey.Size = New System.Drawing.Size(452, 24)
        Me.lblHotkey.TabIndex = 6
        Me.lblHotkey.Text = "[Windows] + Z"
        Me.lblHotkey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.trbOpacity)
        Me.TabPage3.Controls.Add(Me.txtLabel)
        Me.TabPage3.Controls.Add(Me.chkLabel)
        Me.TabPage3.Controls.Add(Me.chkBorder)
        Me.TabPage3.Controls.Add(Me.chkOnTop)
        Me.TabPage3.Controls.Add(Me.chkTooltip)
        Me.TabPage3.Controls.Add(Me.btnResetPos)
        Me.TabPage3.Controls.Add(Me.txtBoxWidth)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.lblPosition)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(466, 145)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Position & Look"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(436, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 16)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "100"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(228, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(19, 16)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "10"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(136, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "&Opacity: (%)"
        '
        'trbOpacity
        '
        Me.trbOpacity.LargeChange = 10
        Me.trbOpacity.Location = New System.Drawing.Point(220, 112)
        Me.trbOpacity.Maximum = 100
        Me.trbOpacity.Minimum = 10
        Me.trbOpacity.Name = "trbOpacity"
        Me.trbOpacity.Size = New System.Drawing.Size(248, 42)
        Me.trbOpacity.TabIndex = 22
        Me.trbOpacity.TickFrequency = 5
        Me.trbOpacity.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.trbOpacity.Value = 100
        '
        'txtLabel
        '
        Me.txtLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLabel.Location = New System.Drawing.Point(228, 72)
        Me.txtLabel.MaxLength = 50
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(232, 21)
        Me.txtLabel.TabIndex = 21
        Me.txtLabel.Text = "%VERSION%"
        '
        'chkLabel
        '
        Me.chkLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLabel.Location = New System.Drawing.Point(136, 72)
        Me.chkLabel.Name = "chkLabel"
        Me.chkLabel.Size = New System.Drawing.Size(100, 24)
        Me.chkLabel.TabIndex = 20
        Me.chkLabel.Text = "Show &label:"
        '
        'chkBorder
        '
        Me.chkBorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkBorder.Location = New System.Drawing.Point(356, 48)
        Me.chkBorder.Name = "chkBorder"
        Me.chkBorder.Size = New System.Drawing.Size(116, 24)
        Me.chkBorder.TabIndex = 19
        Me.chkBorder.Text = "3&D Borderstyle"
        '
        'chkOnTop
        '
        Me.chkOnTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkOnTop.Location = New System.Drawing.Point(256, 48)
        Me.chkOnTop.Name = "chkOnTop"
        Me.chkOnTop.Size = New System.Drawing.Size(108, 24)
        Me.chkOnTop.TabIndex = 18
        Me.chkOnTop.Text = "&Always on top"
        '
        'chkTooltip
        '
        Me.chkTooltip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkTooltip.Location = New System.Drawing.Point(136, 48)
        Me.chkTooltip.Name = "chkTooltip"
        Me.chkTooltip.Size = New System.Drawing.Size(128, 24)
        Me.chkTooltip.TabIndex = 17
        Me.chkTooltip.Text = "&Show help tooltip"
        '
        'btnResetPos
        '
        Me.btnResetPos.Location = New System.Drawing.Point(8, 96)
        Me.btnResetPos.Name = "btnResetPos"
        Me.btnResetPos.Size = New System.Drawing.Size(116, 28)
        Me.btnResetPos.TabIndex = 16
        Me.btnResetPos.Text = "Reset &position"
        '
        'txtBoxWidth
        '
        Me.txtBoxWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxWidth.Location = New System.Drawing.Point(8, 68)
        Me.txtBoxWidth.Name = "txtBoxWidth"
        Me.txtBoxWidth.Size = New System.Drawing.Size(116, 21)
        Me.txtBoxWidth.TabIndex = 15
        Me.txtBoxWidth.Text = "100"
        Me.txtBoxWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 16)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Box &width (pixels):"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Current settings:"
        '
        'lblPosition
        '
        Me.lblPosition.BackColor = System.Drawing.Color.White
        Me.lblPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPosition.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosition.Location = New System.Drawing.Point(8, 20)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(452, 24)
        Me.lblPosition.TabIndex = 8
        Me.lblPosition.Text = "X=4, Y=4, Width=100"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.lstHistory)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(466, 145)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "History"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(324, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 124)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Uncheck items and click 'OK' to remove them from your history."
        '
        'lstHistory
        '
        Me.lstHistory.HorizontalScrollbar = True
        Me.lstHistory.IntegralHeight = False
        Me.lstHistory.Location = New System.Drawing.Point(0, 0)
        Me.lstHistory.Name = "lstHistory"
        Me.lstHistory.Size = New System.Drawing.Size(320, 144)
        Me.lstHistory.Sorted = True
        Me.lstHistory.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label8)
        Me.TabPage6.Controls.Add(Me.lstCmds)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(466, 145)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "User Commands"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(324, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 124)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Uncheck items and click 'OK' to remove them from your command list."
        '
        'lstCmds
        '
        Me.lstCmds.HorizontalScrollbar = True
        Me.lstCmds.IntegralHeight = False
        Me.lstCmds.Location = New System.Drawing.Point(0, 0)
        Me.lstCmds.Name = "lstCmds"
        Me.lstCmds.Size = New System.Drawing.Size(320, 144)
        Me.lstCmds.Sorted = True
        Me.lstCmds.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtReadme)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(466, 145)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Instructions"
        '
        'txtReadme
        '
        Me.txtReadme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReadme.Location = New System.Drawing.Point(0, 0)
        Me.txtReadme.Name = "txtReadme"
        Me.txtReadme.ReadOnly = True
        Me.txtReadme.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.txtReadme.Size = New System.Drawing.Size(466, 145)
        Me.txtReadme.TabIndex = 0
        Me.txtReadme.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(228, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 84)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "To define one of the function keys as a hotkey, simply type 'F#', where # stands" & _
            " for the number. Example: F1 or F12"
        '
        'OptionsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(482, 207)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.Panel1)
        Me.DockPadding.Left = 4
        Me.DockPadding.Right = 4
        Me.DockPadding.Top = 4
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fixed Run Dialog - Options and Instructions"
        Me.Panel1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.trbOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
