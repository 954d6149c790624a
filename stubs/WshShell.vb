' Stand-in for Windows Script Host's WScript.Shell object, which this machine has no COM for:
' just what Module1.Main calls. This machine has no .lnk format, so a shortcut is saved as plain
' text lines, one a property.
<Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WshShell
    Public Function SpecialFolders(name As String) As String
        Return Environment.GetFolderPath([Enum].Parse(GetType(Environment.SpecialFolder), name))
    End Function

    Public Function CreateShortcut(path As String) As WshShortcut
        Return New WshShortcut With {.FullName = path}
    End Function
End Class

Public Class WshShortcut
    Public Property FullName As String
    Public Property Arguments As String
    Public Property Description As String
    Public Property TargetPath As String
    Public Property WindowStyle As Integer
    Public Property WorkingDirectory As String

    Public Sub Save()
        IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments, "Description=" & Description,
                                         "WindowStyle=" & WindowStyle, "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
