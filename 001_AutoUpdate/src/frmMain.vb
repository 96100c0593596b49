''' <summary>
''' Shows itself, then calls modMain's KillAppExe, ProcessUpdate and StartApplication in turn, each
''' only if the previous returned True, and always exits with code 1.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Show()


        If modMain.KillAppExe() = True Then

            If modMain.ProcessUpdate() = True Then
                modMain.StartApplication()
            End If
        End If

        Environment.Exit(1)

    End Sub

End Class
