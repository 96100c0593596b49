''' <summary>
''' Shows the tracks at the current "to" station so the user can pick a destination track for the
''' cars being moved. On load, NextChildWindow is set to SelectFanMoveTrackCarInventoryDG as the
''' following step. The station can be changed through SelectStationGenericInventoryDG, after which
''' the label and track grid are rebuilt for the new station. The menu button goes back to the
''' parent menu only when StandardMenuBackButton returns True.
''' </summary>
Public Class SelectMoveTrackInventoryDG

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Dim ms As String = "Moving cars"
        Dim newfrm As Form = Nothing
        ' A False result cancels leaving, so the form stays open.
        If modAdmin.StandardMenuBackButton(ms, newfrm) = False Then
            Exit Sub
        End If
        modAdmin.ClosetoParentMenu(True)
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        modAdmin.ShowOwner(Me.Owner)
        modAdmin.ShowCloseForm(Me, Me.Owner)
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub SelectMoveTrackInventoryDG_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        modAdmin.ResetChildWindow()
    End Sub

    Private Sub SelectMoveTrackInventoryDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next


        Me.Text = String.Format("{0} Track Selection", My.Settings.AppName)

        My.Settings.NextChildWindow = My.Forms.SelectFanMoveTrackCarInventoryDG
        UcTracksGridListDG1.lblGenericGridLabel.Text = "Select a 'To' Track at Station " + modAdmin.mclsRCMBFunction.GetToStationName().ToString.Trim.ToUpper

        modAdmin.MultiFormAdjustment(Me)


    End Sub

    Private Sub btnChangeToStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeToStation.Click
        Dim newfrm As New SelectStationGenericInventoryDG
        ' Error suppression starts after the station form is constructed, so a failure in its
        ' constructor is still raised.
        On Error Resume Next
        ' While the station form is open, this form is the next child window.
        My.Settings.NextChildWindow = Me
        Dim aString As String = modAdmin.mclsRCMBFunction.GetInternalEventType()
        ShowNext(newfrm, Me)
        Me.Show()
        Me.Activate()
        newfrm = Nothing
        ' NextChildWindow is pointed back at the following step, because it was set to this form
        ' before the station form was shown.
        My.Settings.NextChildWindow = My.Forms.SelectFanMoveTrackCarInventoryDG
        UcTracksGridListDG1.lblGenericGridLabel.Text = "Select a 'To' Track at Station " + modAdmin.mclsRCMBFunction.GetToStationName().ToString.Trim.ToUpper
        ' The grid's load handler is called directly so it lists the tracks of the newly chosen
        ' station.
        UcTracksGridListDG1.ucTracksGridListDG_Load(sender, e)

    End Sub

    Private Sub UcTracksGridListDG1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcTracksGridListDG1.Load

    End Sub
End Class
