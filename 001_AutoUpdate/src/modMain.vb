<Assembly: Runtime.CompilerServices.InternalsVisibleTo("AutoUpdate.Tests")>

Module modMain

    ' The update location holds this list of the files to fetch, one name a line.
    Private Const UpdateListName As String = "update.txt"

    ''' <summary>
    ''' Ends the running application and waits for it to be gone; False when it can't.
    ''' </summary>
    Public Function KillAppExe() As Boolean
        Dim exeName As String = My.Settings.AppExeName
        Dim running As New List(Of Process)

        For Each p As Process In Process.GetProcesses()
            If IsApplication(p, exeName) Then running.Add(p)
        Next

        Try
            For Each p As Process In running
                p.Kill()
                ' Mono's WaitForExit returns at once for a process it did not start, so poll for up to 30 seconds.
                For i As Integer = 1 To 300
                    If p.HasExited Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                If Not p.HasExited Then Return False
            Next
        Catch ex As Exception
            MessageBox.Show("Could not end " & exeName & ": " & ex.Message, "Auto Update")
            Return False
        End Try
        Return True
    End Function

    ' True when the process runs the exe: by its process name, or under mono (process "mono-sgen") by the
    ' first argument of its command line that is not an option.
    Private Function IsApplication(p As Process, exeName As String) As Boolean
        Try
            If String.Equals(p.ProcessName, IO.Path.GetFileNameWithoutExtension(exeName), StringComparison.OrdinalIgnoreCase) Then Return True
            Dim args() As String = IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(ChrW(0))
            For i As Integer = 1 To args.Length - 1
                If Not args(i).StartsWith("-") Then Return String.Equals(IO.Path.GetFileName(args(i)), exeName, StringComparison.OrdinalIgnoreCase)
            Next
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fetches every file named in the update location's list into the working folder.
    ''' </summary>
    Public Function ProcessUpdate() As Boolean
        Dim form As frmMain = My.Forms.frmMain
        ' Under mono a Show inside frmMain_Load leaves the window unmapped; hiding and showing again maps it.
        If form.Visible Then
            form.Hide()
            form.Show()
        End If
        Dim location As String = My.Settings.UpdateLocation
        If Not location.EndsWith("/") Then location &= "/"

        Using client As New Net.WebClient
            Dim names() As String
            form.lblUpdateInfo.Text = "Reading the update list..."
            Application.DoEvents()
            Try
                names = client.DownloadString(location & UpdateListName).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Catch ex As Net.WebException
                MessageBox.Show("The update list " & location & UpdateListName & " could not be read." & vbCrLf & ex.Message, "Auto Update")
                Return False
            End Try

            form.ProgressBar.Maximum = names.Length
            form.ProgressBar.Value = 0
            For i As Integer = 0 To names.Length - 1
                Dim name As String = names(i).Trim
                form.lblUpdateInfo.Text = "Downloading " & name
                form.lblDownloadInfo.Text = String.Format("File {0} of {1}", i + 1, names.Length)
                Application.DoEvents()
                Try
                    client.DownloadFile(location & name, IO.Path.Combine(IO.Directory.GetCurrentDirectory, name))
                Catch ex As Net.WebException
                    MessageBox.Show("The update file " & name & " is missing from " & location & "." & vbCrLf & ex.Message, "Auto Update")
                    Return False
                End Try
                form.ProgressBar.Value = i + 1
                Application.DoEvents()
            Next
        End Using

        form.lblUpdateInfo.Text = "Update complete"
        Application.DoEvents()
        Return True
    End Function

    ''' <summary>
    ''' Starts the application from the working folder.
    ''' </summary>
    Public Sub StartApplication()
        Process.Start(IO.Path.Combine(IO.Directory.GetCurrentDirectory, My.Settings.AppExeName))
    End Sub

End Module
