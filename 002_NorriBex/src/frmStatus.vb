' Shows a status screen with the server connection state, free and total physical memory, host
' name, device ID, application version and a grid of messages. Everything is filled once on load:
' the labels first, then the message grid from the database. The scroll buttons are then enabled
' when the grid holds more rows than the configured display count.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Xml.Serialization
Imports NorriBex.MobileUtils
Imports System.Deployment.Application

Public Class frmStatus

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.Text = String.Format("{0} Connection/Message Status", My.Settings.AppName)

        'Set the label indicating connection to the server  
        If Not Comm Is Nothing AndAlso Comm.Connected = True Then
            Me.lblConnectionStatus.Text = "Connected"
            Me.lblConnectionStatus.ForeColor = Color.Green
        Else
            Me.lblConnectionStatus.Text = "Disconnected"
            Me.lblConnectionStatus.ForeColor = Color.Red
        End If

        lblMemoryInfo.Text = GetPhysicalMemory()
        lbHostName.Text = modMain.HostName
        lblDeviceId.Text = modMain.DeviceId

        ' A network-deployed copy reports its deployment version; any other copy reports the
        ' assembly's product version.
        If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
            lblAppVersion.Text = System.Deployment.Application.ApplicationDeployment.CurrentDeployment.CurrentVersion.ToString()
        Else
            lblAppVersion.Text = System.Windows.Forms.Application.ProductVersion
        End If

        ShowMessages()

        modAdmin.MultiFormAdjustment(Me)

    End Sub
    Private Sub CloseMe(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click, BackButton.Click
        modAdmin.ShowOwner(Me.Owner)
        Me.Close()
        Me.Dispose()
    End Sub
    Private Function GetPhysicalMemory() As String

        Dim oOS As ManagementClass
        Dim oMO As ManagementObject
        Dim oMOC As ManagementObjectCollection = Nothing
        Dim oResults As String = String.Empty

        oOS = New ManagementClass("Win32_OperatingSystem")
        Try
            oMOC = oOS.GetInstances()

            ' Only the last instance's values survive the loop, and no instances leaves the empty
            ' string. WMI reports both figures in kilobytes.
            For Each oMO In oMOC
                oResults = String.Format("{0} KB/{1} KB", oMO.Item("FreePhysicalMemory").ToString(), oMO.Item("TotalVisibleMemorySize").ToString())
            Next
        Finally
            If oMOC IsNot Nothing Then oMOC.Dispose()
            oOS.Dispose()
        End Try

        Return oResults

    End Function

    Private Sub ShowMessages()

        Dim mdata As New MobileIO(My.Settings.DBConn)

        Try
            ' Any failure here is swallowed, leaving the grid unfilled and the buttons untouched.
            dgvItems.DataSource = mdata.GetMessageList()
            SetAncillaryButtons(dgvItems.RowCount)
        Catch ex As Exception
        Finally
            If (Not mdata Is Nothing) Then mdata = Nothing
        End Try
    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' The buttons are only enabled here, never disabled. For example, with a display count of
        ' 10, 11 rows enable them but 10 do not.
        If iCount > My.Settings.GridDisplayCount Then
            Me.BottomButtonGrid.Enabled = True
            Me.ScrollDownGridButton.Enabled = True
        End If
    End Sub

    Private Sub dgvItems_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvItems.Scroll
        ShowHideGridBtns_FormLevel(Me)
    End Sub
End Class
