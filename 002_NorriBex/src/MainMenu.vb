' Main menu form that titles itself from the app name, shows a road and user banner, and opens the
' station, train and utility forms through ShowNext with itself as the second argument. After
' ShowNext returns, the menu is shown and activated again. The Activated handler writes this
' form's name to ParentMenu each time the form comes to the front.
Imports System.Threading
Imports System.Globalization

Public Class MainMenu

    Private Sub MainMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        My.Settings.ParentMenu = Me.Name
    End Sub

    Private Sub MainMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = String.Format("{0} Main Menu", My.Settings.AppName)
        settop()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainMenu))
        Try
            ' An empty culture name selects the invariant culture; any failure here is ignored, so
            ' loading still finishes.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("", True)
        Catch
        End Try
    End Sub


    Private Sub btnInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInventory.Click
        ' Errors are skipped, so the menu is still shown and activated after the child form.
        On Error Resume Next
        mclsRCMBFunction.SetInternalEventType("")
        Dim frm As New SelectStationPARENTDG
        ShowNext(frm, Me)
        Me.Show()
        Me.Activate()
        frm = Nothing
    End Sub

    Private Sub btnTrain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrain.Click
        On Error Resume Next
        mclsRCMBFunction.SetInternalEventType("")
        ' Cleared before SelectTrain is created, so that form starts with ArriveDepartTrainChk set
        ' to False.
        My.Settings.ArriveDepartTrainChk = False
        Dim frm As New SelectTrain
        ShowNext(frm, Me)
        Me.Show()
        Me.Activate()
        frm = Nothing
    End Sub


    Private Sub btnUtilities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUtilities.Click
        Dim frm As New UtilMenu
        mclsRCMBFunction.SetInternalEventType("")
        ShowNext(frm, Me)
        Me.Show()
        ' Only this button rebuilds the banner from current settings once the utilities form
        ' returns.
        settop()
    End Sub

    Private Sub btnLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogout.Click
        Me.Close()
    End Sub

    Private Sub settop()
        lbltop.Text = "Road : " & My.Settings.road
        ' The road name is appended only when it is not blank; e.g. road 12, a blank name and user
        ' A1 give "Road : 12   User ID : A1".
        If Not Trim(My.Settings.roadname) = "" Then
            lbltop.Text = lbltop.Text & " - " & My.Settings.roadname
        End If
        lbltop.Text = lbltop.Text & "   User ID : " & My.Settings.user
    End Sub

End Class
