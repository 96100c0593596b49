''' <summary>
''' Runs AutoUpdate's ProcessUpdate against a temporary update location reached by a file URI.
''' PrepareUpdate writes an update.txt that names one file and puts the given files beside it. It
''' then makes a fresh app folder the current directory and points the UpdateLocation setting at the
''' location. One test checks that a listed, present file ends up in the app folder. The other lists
''' a file that is absent and checks for False, a message, and no file.
''' </summary>
Public Class UpdateTests

    ' A temporary update location holding update.txt and the given files, and a working folder beside it.
    Private Function PrepareUpdate(listed As String, ParamArray present() As String) As String
        Dim root As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)
        Dim location As String = Directory.CreateDirectory(Path.Combine(root, "location")).FullName
        File.WriteAllText(Path.Combine(location, "update.txt"), listed & vbLf)
        For Each name As String In present
            File.WriteAllText(Path.Combine(location, name), "new " & name)
        Next
        ' The fetched file is looked for in the current directory, which is process-wide. Each
        ' call therefore moves it to a folder of its own.
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(root, "app")).FullName)
        Global.AutoUpdate.My.MySettings.Default("UpdateLocation") = New Uri(location).AbsoluteUri
        Return Directory.GetCurrentDirectory
    End Function

    <Fact>
    Public Sub ProcessUpdate_FetchesListedFileIntoWorkingFolder()
        Dim app As String = PrepareUpdate("NorriBex.exe", "NorriBex.exe")

        Assert.True(Global.AutoUpdate.modMain.ProcessUpdate())
        Assert.Equal("new NorriBex.exe", File.ReadAllText(Path.Combine(app, "NorriBex.exe")))
    End Sub

    <Fact>
    Public Sub ProcessUpdate_ListedFileMissing_ShowsMessageAndReturnsFalse()
        Dim app As String = PrepareUpdate("Missing.dll")
        Dim messageShown As Boolean = False

        ' Closes the message box that ProcessUpdate waits on.
        Using closer As New Timer With {.Interval = 500}
            ' Any open form other than frmMain is taken to be the message box and closed. This
            ' lets the waiting ProcessUpdate go on to return.
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If Not TypeOf f Is Global.AutoUpdate.frmMain Then
                                                messageShown = True
                                                f.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            Assert.False(Global.AutoUpdate.modMain.ProcessUpdate())
        End Using
        Assert.True(messageShown)
        Assert.False(File.Exists(Path.Combine(app, "Missing.dll")))
    End Sub

End Class
