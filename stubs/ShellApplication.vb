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

    ' The items in a folder, or the top-level entries in a zip, as the Shell counts them.
    Public ReadOnly Property Count As Integer
        Get
            If IO.Directory.Exists(Path) Then Return IO.Directory.GetFileSystemEntries(Path).Length
            Using zip = IO.Compression.ZipFile.OpenRead(Path)
                Return zip.Entries.Select(Function(entry) entry.FullName.Split("/"c)(0)).Distinct().Count()
            End Using
        End Get
    End Property

    ' A file that exists already is replaced, as when the Shell's question about it is answered yes.
    Public Sub CopyHere(items As ShellFolder, options As Integer)
        Using zip = IO.Compression.ZipFile.OpenRead(items.Path)
            For Each entry In zip.Entries
                Dim target = IO.Path.Combine(Path, entry.FullName)
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                If entry.Name <> "" Then IO.Compression.ZipFileExtensions.ExtractToFile(entry, target, True)
            Next
        End Using
    End Sub
End Class
