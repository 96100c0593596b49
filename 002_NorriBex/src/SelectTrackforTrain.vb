' Track selection used during train work. On load, the grid title is set from the internal event
' type. Pick up, add and remove use the from-station, set out uses the to-station, and any other
' type keeps the existing title. Each time the form is activated, ParentMenu is reset to TrainMenu
' and NextChildWindow is mapped by name to the form that should come next. Both the Back button
' and form closing store this form in NextChildWindow and then call ShowCloseForm.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Environment
Imports System.Math


Public Class SelectTrackforTrain

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        My.Settings.NextChildWindow = Me
        ShowOwner( Me.Owner)
        ShowCloseForm( Me, Nothing)

    End Sub

    Private Sub SelectTrackforTrain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The Disposing check keeps this handler from running ShowCloseForm again while the form
        ' is already being disposed.
        If Not Me.Disposing Then
            My.Settings.NextChildWindow = Me
            ShowCloseForm( Me, Nothing)
        End If
    End Sub


    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Dim strCommand As String = ""
        ' ParentMenu is set before ClosetoParentMenu, so the menu return always targets TrainMenu.
        My.Settings.ParentMenu = "TrainMenu"
        strCommand = mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
        ' Only SET OUT asks for confirmation. Other train events leave for the menu without
        ' asking.
        If strCommand = "SET OUT" Then
            If Not StandardMenuBackButton("Setting out cars", Nothing) Then Exit Sub
        End If
        ClosetoParentMenu(True)
    End Sub

    Private Sub SelectTrackforTrain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        With My.Settings


            .ParentMenu = "TrainMenu"

            ' If NextChildWindow has a name, it is replaced by the matching form's default
            ' instance. For example, a window named "PlaceCarsTrainDG" becomes
            ' NorriBex.PlaceCarsTrainDG, and any name other than the two listed becomes
            ' NorriBex.TrainMenu.
            If Not IsNothing(.NextChildWindow.Name) Then
                Select Case .NextChildWindow.Name  'Sets the ProperCar Process Return Structure

                    Case "SelectCarTrainDG"
                        .NextChildWindow = NorriBex.SelectCarTrainDG


                    Case "PlaceCarsTrainDG"
                        .NextChildWindow = NorriBex.PlaceCarsTrainDG


                    Case Else
                        .NextChildWindow = NorriBex.TrainMenu


                End Select
            End If

        End With

    End Sub


    Public Sub New()
        ' Call the InitializeComponent() call which is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub SelectTrackforTrain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text() = System.String.Format("{0} Track Selection", My.Settings.AppName)

        With mclsRCMBFunction

            ' Only these four event types set a title. Set out names the destination station,
            ' because cars are dropped there rather than taken from the current station.
            Select Case .GetInternalEventType().ToString.ToUpper

                Case "PICK UP"
                    Me.UcTracksGridListDG1.ucGridTitle = "Select Track at Station " & .GetFromStationName().ToString.Trim.ToUpper & " to Pick Up Cars"

                Case "ADD CARS"
                    Me.UcTracksGridListDG1.ucGridTitle = "Select Track at Station " & .GetFromStationName().ToString.Trim.ToUpper & " to Add Cars"

                Case "REMOVE CARS"
                    Me.UcTracksGridListDG1.ucGridTitle = "Select Track at Station " & .GetFromStationName().ToString.Trim.ToUpper & " to Remove Cars"

                Case "SET OUT"
                    Me.UcTracksGridListDG1.ucGridTitle = "Select Track at Station " & .GetToStationName().ToString.Trim.ToUpper & " to Set Out Cars"

            End Select
        End With


        MultiFormAdjustment(Me)

    End Sub


End Class 'SelectTrackforTrain
