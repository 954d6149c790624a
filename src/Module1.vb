Imports System.Net.NetworkInformation
Imports System.Runtime.CompilerServices

Module Module1
    Public Class dWebHook
        Implements IDisposable

        Private ReadOnly dwebClient As Net.WebClient

        Public Property Webhook As String
        Public Property Username As String
        Public Property AvatarUrl As String

        Private Shared discordValues As New Collections.Specialized.NameValueCollection()

        Public Sub New()
            dwebClient = New Net.WebClient()
        End Sub

        Sub SendMSG(msgSend As String)
            ' The collection is Shared, so the keys are removed after each upload to leave it
            ' empty for the next call, whether or not the upload succeeded.
            discordValues.Add("username", Username)
            discordValues.Add("avatar_url", AvatarUrl)
            discordValues.Add("content", msgSend)


            Try
                dwebClient.UploadValues(Webhook, discordValues)
            Finally
                discordValues.Remove("username")
                discordValues.Remove("avatar_url")
                discordValues.Remove("content")
            End Try
        End Sub


        Sub DisposeClient()
            dwebClient.Dispose()
        End Sub


        Private Sub Dispose() Implements IDisposable.Dispose
            dwebClient.Dispose()
        End Sub
    End Class
    'Webhook (Uncompleted)
    Public Function getMacAddress() As String
        Dim nics() As NetworkInterface
        nics = NetworkInterface.GetAllNetworkInterfaces()
        ' Takes the first interface in the returned order. With no interfaces, indexing throws.
        Return nics(0).GetPhysicalAddress.ToString
    End Function
    Dim ipath$ = "C:\Program Files\Xenon\" '$ for string
    Dim shObj As Object = CreateObject("Shell.Application")
    Sub Main()
        Form1.Hide()
        ' Until an edition's install starts below, a failing statement is skipped: a failed delete
        ' leaves the old files to be overwritten, and an edition that is no number is the standard one.
        On Error Resume Next
        'cException Handling
        If (My.Computer.FileSystem.DirectoryExists(ipath)) Then
            ' Removes any earlier install, including all of its files, before unpacking.
            My.Computer.FileSystem.DeleteDirectory(ipath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        ' If the delete above failed (for example, because a file was locked), the folder still
        ' exists. These MkDir calls are then skipped, and files overwrite the old contents.
        If My.Computer.FileSystem.DirectoryExists(ipath) = False Then
            MkDir(ipath)
            MkDir(ipath & "Runtime")
        End If
        MkDir("C:\Users\" & Environment.GetEnvironmentVariable("USERNAME") & "\Xenon\")
        ' The text "1" selects the 24-bit edition. Any other value installs the standard edition.
        If Form1.TextBox2.Text <> 1 Then 
            ' From here a failure stops the install at Failed: its message shows instead of success.
            On Error GoTo Failed

            
            My.Computer.FileSystem.WriteAllBytes(ipath & "Xenon32.exe", My.Resources.Xenon, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "rpc.runtimeconfig.json", My.Resources.rpc_runtimeconfig, False)
            If Form1.Irpc.Checked = True Then
                ' Clears an earlier launcher script so the archive's copy does not collide with it
                ' when extracted.
                Kill(ipath & "rpc_launcher.vbs")
                My.Computer.FileSystem.WriteAllBytes(ipath & "xerpc.exe", My.Resources.xerpc, False)
                My.Computer.FileSystem.WriteAllBytes(ipath & "rpc.dll", My.Resources.rpc, False)
                My.Computer.FileSystem.WriteAllBytes(ipath & "discord-rpc.dll", My.Resources.discord_rpc, False)
                My.Computer.FileSystem.WriteAllBytes(ipath & "rpc_launcher.zip", My.Resources.rpc_launcher, False)
                ' Extracts the launcher archive directly into the install folder.
                UnZip(ipath, ipath & "rpc_launcher.zip")
            End If
            My.Computer.FileSystem.WriteAllBytes(ipath & "data.zip", My.Resources.data, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "XSCC.exe", My.Resources.XenonScript_Command_Line_Compiler, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "XLauncher.exe", My.Resources.XenonLauncher, False)

            MkDir("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\")
            MkDir("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\")

            Dim WshShell As Object, myShortcut As Object, DesktopPath As Object
            WshShell = CreateObject("WScript.Shell")
            DesktopPath = WshShell.SpecialFolders("Desktop")
            myShortcut = WshShell.CreateShortcut("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\XenonScript IDE Launcher.lnk")
            myShortcut.Arguments = ipath & "XLauncher.exe"
            myShortcut.Description = "XenonScript IDE Launcher"
            myShortcut.TargetPath = ipath & "XLauncher.exe"
            myShortcut.WindowStyle = 1
            myShortcut.WorkingDirectory = ipath
            myShortcut.Save()
            Dim WshShell2 As Object, myShortcut2 As Object, DesktopPath2 As Object
            WshShell2 = CreateObject("WScript.Shell")
            DesktopPath2 = WshShell2.SpecialFolders("Desktop")
            myShortcut2 = WshShell2.CreateShortcut("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\XenonScript.lnk")
            myShortcut2.Arguments = ipath & "Xenon32.exe"
            myShortcut2.Description = "XenonScript"
            myShortcut2.TargetPath = ipath & "Xenon32.exe"
            myShortcut2.WindowStyle = 1
            myShortcut2.WorkingDirectory = ipath
            myShortcut2.Save()

            UnZip(ipath & "Runtime", ipath & "data.zip")
            Kill(ipath & "data.zip")
            ' Runs even when the chat-status option was off and no archive exists. The error is
            ' not raised: Kill passes over an absent file.
            Kill(ipath & "rpc_launcher.zip")
            MsgBox("Installed XenonScript on your device.", vbOKOnly, "Success!")
        Else
            On Error GoTo Failed
            MkDir("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\")
            MkDir("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\")
            ' The 24-bit build is saved under the same Xenon32.exe name, so both editions share
            ' the same shortcut targets.
            My.Computer.FileSystem.WriteAllBytes(ipath & "Xenon32.exe", My.Resources.XenonScript24, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "rpc.runtimeconfig.json", My.Resources.rpc_runtimeconfig, False)
            If Form1.Irpc.Checked = True Then
                Kill(ipath & "rpc_launcher.vbs")
                My.Computer.FileSystem.WriteAllBytes(ipath & "xerpc.exe", My.Resources.xerpc, False)
                My.Computer.FileSystem.WriteAllBytes(ipath & "rpc.dll", My.Resources.rpc, False)
                My.Computer.FileSystem.WriteAllBytes(ipath & "discord-rpc.dll", My.Resources.discord_rpc, False)
                My.Computer.FileSystem.WriteAllBytes(ipath & "rpc_launcher.zip", My.Resources.rpc_launcher, False)
                UnZip(ipath, ipath & "rpc_launcher.zip")
            End If

            ' In this edition, both libraries are written whether or not the chat-status option is
            ' checked.
            My.Computer.FileSystem.WriteAllBytes(ipath & "rpc.dll", My.Resources.rpc, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "discord-rpc.dll", My.Resources.discord_rpc, False)

            My.Computer.FileSystem.WriteAllBytes(ipath & "data.zip", My.Resources.data, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "XSCC.exe", My.Resources.XenonScript_Command_Line_Compiler, False)
            My.Computer.FileSystem.WriteAllBytes(ipath & "XLauncher.exe", My.Resources.XenonLauncher24, False)

            MkDir("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\")
            MkDir("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\")

            Dim WshShell As Object, myShortcut As Object, DesktopPath As Object
            WshShell = CreateObject("WScript.Shell")
            DesktopPath = WshShell.SpecialFolders("Desktop")
            myShortcut = WshShell.CreateShortcut("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\XenonScript IDE Launcher.lnk")
            myShortcut.Arguments = ipath & "XLauncher.exe"
            myShortcut.Description = "XenonScript IDE Launcher"
            myShortcut.TargetPath = ipath & "XLauncher.exe"
            myShortcut.WindowStyle = 1
            myShortcut.WorkingDirectory = ipath
            myShortcut.Save()
            Dim WshShell2 As Object, myShortcut2 As Object, DesktopPath2 As Object
            WshShell2 = CreateObject("WScript.Shell")
            DesktopPath2 = WshShell2.SpecialFolders("Desktop")
            myShortcut2 = WshShell2.CreateShortcut("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\XenonScript.lnk")
            myShortcut2.Arguments = ipath & "Xenon32.exe"
            myShortcut2.Description = "XenonScript"
            myShortcut2.TargetPath = ipath & "Xenon32.exe"
            myShortcut2.WindowStyle = 1
            myShortcut2.WorkingDirectory = ipath
            myShortcut2.Save()

            UnZip(ipath & "Runtime", ipath & "data.zip")
            Kill(ipath & "data.zip")
            Kill(ipath & "rpc_launcher.zip")
            MsgBox("Installed XenonScript (24Bit).", vbOKOnly, "Success!")
        End If


        ' Opens the page in the default browser. End then stops the program without returning to
        ' the form.
        On Error Resume Next
        Process.Start("https://downloads.example/Xe/thank-you.html")
        Err.Clear()
        End
Failed:
        MsgBox("Could not install XenonScript: " & Err.Description, vbOKOnly, "Error!")
        End
    End Sub

    ''' <summary>
    ''' p is the destination folder and z is the zip file. Both go through the Shell namespace,
    ''' which treats a zip as a folder. Option 4 suppresses the progress dialog.
    ''' </summary>
    Sub UnZip(p, z)
        Dim folder = shObj.NameSpace(p)
        Dim zip = shObj.NameSpace(z)
        folder.CopyHere(zip.Items, 4)
        ' CopyHere returns before the copy ends, so this waits until p holds as many items as z.
        Do While folder.Items.Count < zip.Items.Count
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ' Main's MkDir and Kill: a folder that exists already, or a file that is absent, is no error.
    Sub MkDir(path As String)
        IO.Directory.CreateDirectory(path)
    End Sub

    Sub Kill(path As String)
        IO.File.Delete(path)
    End Sub
End Module
