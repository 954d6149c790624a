Public Class InstallTests
    ' Under Mono a Windows path is one file name in the working folder.
    Private Const Install = "C:\Program Files\Xenon\"
    Private Const Shortcuts = "C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Xenon\XenonScript\"

    Private Shared Sub Xdotool(args As String)
        Using xdotool = Process.Start("xdotool", args)
            Assert.True(xdotool.WaitForExit(30000), "no window for xdotool " & args)
        End Using
    End Sub

    ' Starts the built program under Mono in an empty folder, installs through its window as a user
    ' would, and returns that folder once the program has ended by itself. A folder made first in the
    ' place of an installed file makes its write fail, and the install must end with an error.
    Private Shared Function RunSetup(edition As String, tickOption As Boolean, Optional inTheWay As String = Nothing) As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        If inTheWay IsNot Nothing Then IO.Directory.CreateDirectory(IO.Path.Combine(folder, Install & inTheWay))
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {
            .WorkingDirectory = folder, .UseShellExecute = False})
        Xdotool("search --sync --name ^Setup$ windowfocus --sync type """ & edition & """")
        If tickOption Then Xdotool("key Tab space")
        Xdotool("key Return")
        ' A key that reaches the message box as it opens can be lost, so Return is sent again while the program runs.
        Dim answer = " --name " & If(inTheWay Is Nothing, "Success!", "Error!") & " windowfocus --sync key Return"
        Xdotool("search --sync" & answer)
        Dim ended = program.WaitForExit(3000)
        For again = 1 To 9
            If ended Then Exit For
            Xdotool("search" & answer)
            ended = program.WaitForExit(3000)
        Next
        If Not ended Then program.Kill()
        Assert.True(ended, "the program did not end after its message")
        Return folder
    End Function

    <Fact>
    Sub Edition24WithOption()
        Dim folder = RunSetup("1", True)
        Dim installed = Function(name) IO.Path.Combine(folder, Install & name)
        Assert.Equal(Setup.My.Resources.XenonScript24, IO.File.ReadAllBytes(installed("Xenon32.exe")))
        Assert.Equal(Setup.My.Resources.XenonLauncher24, IO.File.ReadAllBytes(installed("XLauncher.exe")))
        For Each name In {"xerpc.exe", "rpc.dll", "discord-rpc.dll", "XSCC.exe", "rpc.runtimeconfig.json", "Runtime/data.txt", "/rpc_launcher.vbs"}
            Assert.True(IO.File.Exists(installed(name)), name)
        Next
        Assert.False(IO.File.Exists(installed("rpc_launcher.zip")))
        Assert.False(IO.File.Exists(installed("data.zip")))
        Assert.Contains("TargetPath=" & Install & "Xenon32.exe", IO.File.ReadAllLines(IO.Path.Combine(folder, Shortcuts & "XenonScript.lnk")))
        Assert.Contains("TargetPath=" & Install & "XLauncher.exe", IO.File.ReadAllLines(IO.Path.Combine(folder, Shortcuts & "XenonScript IDE Launcher.lnk")))
    End Sub

    <Fact>
    Sub StandardEditionWithoutOption()
        Dim folder = RunSetup("", False)
        Dim installed = Function(name) IO.Path.Combine(folder, Install & name)
        Assert.Equal(Setup.My.Resources.Xenon, IO.File.ReadAllBytes(installed("Xenon32.exe")))
        Assert.Equal(Setup.My.Resources.XenonLauncher, IO.File.ReadAllBytes(installed("XLauncher.exe")))
        Assert.False(IO.File.Exists(installed("xerpc.exe")))
        Assert.True(IO.File.Exists(installed("Runtime/data.txt")))
    End Sub

    <Fact>
    Sub FailedWriteShowsAnErrorAndNoSuccess()
        RunSetup("1", False, "Xenon32.exe")
    End Sub
End Class
