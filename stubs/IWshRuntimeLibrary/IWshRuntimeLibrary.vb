' Stands in for the Windows Script Host shortcut object (IWshRuntimeLibrary), a COM library that
' this host doesn't have. Save writes, where the .lnk would go, an executable sh script that
' changes to WorkingDirectory and runs TargetPath with Arguments, so Process.Start can start it.
Imports System.IO

Public Interface IWshShell
    Function CreateShortcut(ByVal PathLink As String) As Object
End Interface

Public Interface IWshShortcut
    Property TargetPath As String
    Property Arguments As String
    Property WorkingDirectory As String
    Property WindowStyle As Integer
    Property IconLocation As String
    Sub Save()
End Interface

Public Class WshShell
    Implements IWshShell

    Public Function CreateShortcut(ByVal PathLink As String) As Object Implements IWshShell.CreateShortcut
        Return New WshShortcut(PathLink)
    End Function
End Class

Public Class WshShortcut
    Implements IWshShortcut

    Private ReadOnly _path As String

    Public Sub New(ByVal PathLink As String)
        ' The callers build the path with backslashes, which chmod would not map.
        _path = PathLink.Replace("\"c, "/"c)
    End Sub

    Public Property TargetPath As String = "" Implements IWshShortcut.TargetPath
    Public Property Arguments As String = "" Implements IWshShortcut.Arguments
    Public Property WorkingDirectory As String = "" Implements IWshShortcut.WorkingDirectory
    Public Property WindowStyle As Integer = 1 Implements IWshShortcut.WindowStyle
    Public Property IconLocation As String = "" Implements IWshShortcut.IconLocation

    Public Sub Save() Implements IWshShortcut.Save
        Dim script As String = "#!/bin/sh" & vbLf & "# WindowStyle=" & WindowStyle & vbLf & "# IconLocation=" & IconLocation & vbLf
        If WorkingDirectory.Length > 0 Then script &= "cd " & Quote(WorkingDirectory) & " || exit 1" & vbLf
        script &= "exec " & Quote(TargetPath) & " " & Arguments & vbLf
        File.WriteAllText(_path, script)
        Using chmod As Process = Process.Start(New ProcessStartInfo("chmod", "+x """ & _path & """") With {.UseShellExecute = False})
            chmod.WaitForExit()
        End Using
    End Sub

    Private Shared Function Quote(ByVal text As String) As String
        Return "'" & text.Replace("'", "'\''") & "'"
    End Function
End Class
