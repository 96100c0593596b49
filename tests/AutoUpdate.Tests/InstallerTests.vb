Public Class InstallerTests

    <Fact>
    Public Sub InstallUtilCommit_StartsAutoUpdateInInstalledFolder()
        Dim root As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)
        Dim location As String = Directory.CreateDirectory(Path.Combine(root, "location")).FullName
        Dim installed As String = Directory.CreateDirectory(Path.Combine(root, "installed")).FullName
        File.WriteAllText(Path.Combine(location, "update.txt"), "data.txt" & vbLf)
        File.WriteAllText(Path.Combine(location, "data.txt"), "new")

        ' The application the updater starts at the end leaves a mark in its working folder.
        Dim app As String = Path.Combine(installed, "autoupdate-test-app.sh")
        File.WriteAllText(app, "#!/bin/sh" & vbLf & "touch started" & vbLf)
        Process.Start("chmod", "+x " & app).WaitForExit()

        ' An installed copy of the updater, its settings pointing at the application and the location above.
        Dim exe As String = GetType(Global.AutoUpdate.frmMain).Assembly.Location
        File.Copy(exe, Path.Combine(installed, "AutoUpdate.exe"))
        File.WriteAllText(Path.Combine(installed, "AutoUpdate.exe.config"), File.ReadAllText(exe & ".config").Replace("NorriBex.exe", Path.GetFileName(app)).Replace("http://127.0.0.1:8000/", New Uri(location).AbsoluteUri))

        ' installutil reads an argument starting with "/" as an option, so it is given the exe from its folder;
        ' MONO_IOMAP lets the hook's backslash path to AutoUpdate.exe (and so its config) be found.
        Dim host As New ProcessStartInfo("mono", "/usr/lib/mono/4.5/installutil.exe AutoUpdate.exe") With {.WorkingDirectory = installed, .UseShellExecute = False}
        host.EnvironmentVariables("MONO_IOMAP") = "all"
        Using installUtil As Process = Process.Start(host)
            Assert.True(installUtil.WaitForExit(60000))
            Assert.Equal(0, installUtil.ExitCode)
        End Using

        Dim mark As String = Path.Combine(installed, "started")
        For i As Integer = 1 To 300
            If File.Exists(mark) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(File.Exists(mark))
        Assert.Equal("new", File.ReadAllText(Path.Combine(installed, "data.txt")))
    End Sub

End Class
