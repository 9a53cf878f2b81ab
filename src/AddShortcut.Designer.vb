<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddShortcut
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

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AddShortcut))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCmdName = New System.Windows.Forms.TextBox
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnBrowseFile = New System.Windows.Forms.Button
        Me.txtWorkingDir = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnBrowseWorking = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboWindowStyle = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnBrowseFolder = New System.Windows.Forms.Button
        Me.txtArguments = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Command &name:"
        '
        'txtCmdName
        '
        Me.txtCmdName.Location = New System.Drawing.Point(4, 20)
        Me.txtCmdName.Name = "txtCmdName"
        Me.txtCmdName.Size = New System.Drawing.Size(176, 21)
        Me.txtCmdName.TabIndex = 1
        Me.txtCmdName.Text = ""
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(4, 60)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(372, 21)
        Me.txtPath.TabIndex = 5
        Me.txtPath.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Full &path:"
        '
        'btnBrowseFile
        '
        Me.btnBrowseFile.Location = New System.Drawing.Point(272, 84)
        Me.btnBrowseFile.Name = "btnBrowseFile"
        Me.btnBrowseFile.Size = New System.Drawing.Size(52, 21)
        Me.btnBrowseFile.TabIndex = 6
        Me.btnBrowseFile.Text = "&File"
        '
        'txtWorkingDir
        '
        Me.txtWorkingDir.Location = New System.Drawing.Point(4, 112)
        Me.txtWorkingDir.Name = "txtWorkingDir"
        Me.txtWorkingDir.Size = New System.Drawing.Size(320, 21)
        Me.txtWorkingDir.TabIndex = 9
        Me.txtWorkingDir.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "&Working directory:"
        '
        'btnBrowseWorking
        '
        Me.btnBrowseWorking.Location = New System.Drawing.Point(324, 112)
        Me.btnBrowseWorking.Name = "btnBrowseWorking"
        Me.btnBrowseWorking.Size = New System.Drawing.Size(52, 21)
        Me.btnBrowseWorking.TabIndex = 10
        Me.btnBrowseWorking.Text = "F&older"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(184, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Window &style:"
        '
        'cboWindowStyle
        '
        Me.cboWindowStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowStyle.Items.AddRange(New Object() {"Normal", "Minimized", "Maximized"})
        Me.cboWindowStyle.Location = New System.Drawing.Point(184, 20)
        Me.cboWindowStyle.Name = "cboWindowStyle"
        Me.cboWindowStyle.Size = New System.Drawing.Size(192, 21)
        Me.cboWindowStyle.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(84, 180)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(4, 180)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'btnBrowseFolder
        '
        Me.btnBrowseFolder.Location = New System.Drawing.Point(324, 84)
        Me.btnBrowseFolder.Name = "btnBrowseFolder"
        Me.btnBrowseFolder.Size = New System.Drawing.Size(52, 21)
        Me.btnBrowseFolder.TabIndex = 7
        Me.btnBrowseFolder.Text = "Fo&lder"
        '
        'txtArguments
        '
        Me.txtArguments.Location = New System.Drawing.Point(4, 152)
        Me.txtArguments.Name = "txtArguments"
        Me.txtArguments.Size = New System.Drawing.Size(372, 21)
        Me.txtArguments.TabIndex = 12
        Me.txtArguments.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Commandline &arguments:"
        '
        'AddShortcut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(382, 207)
        Me.Controls.Add(Me.txtArguments)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnBrowseFolder)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboWindowStyle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnBrowseWorking)
        Me.Controls.Add(Me.txtWorkingDir)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnBrowseFile)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCmdName)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddShortcut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fixed Run Dialog - Add Command"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtArguments As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCmdName As System.Windows.Forms.TextBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents txtWorkingDir As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseFolder As System.Windows.Forms.Button
    Friend WithEvents btnBrowseFile As System.Windows.Forms.Button
    Friend WithEvents cboWindowStyle As System.Windows.Forms.ComboBox
    Friend WithEvents btnBrowseWorking As System.Windows.Forms.Button

End Class
