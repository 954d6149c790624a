' Stand-in for the Windows Shell's Shell.Application object, which this machine has no COM for:
' just what Module1.UnZip calls. A zip's entries are extracted with System.IO.Compression.
<Runtime.InteropServices.ProgId("Shell.Application")>
Public Class ShellApplication
    Public Function [NameSpace](path As String) As ShellFolder
        Return New ShellFolder With {.Path = path}
    End Function
End Class

Public Class ShellFolder
    Public Property Path As String

    Public ReadOnly Property Items As ShellFolder
        Get
            Return Me
        End Get
    End Property

    Public Sub CopyHere(items As ShellFolder, options As Integer)
        IO.Compression.ZipFile.ExtractToDirectory(items.Path, Path)
    End Sub
End Class
