' Lets the user choose a track. On load it sets the window title and may open the track grid's
' child window straight away. The menu button asks for confirmation through StandardMenuBackButton
' before leaving a car move or fan operation.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Environment
Imports System.Math

Public Class SelectTrack


    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Dim strCommand As String = ""

        strCommand = mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
        ' For MOVEINVTO and FANINVTO, StandardMenuBackButton must return True before the form goes
        ' to the parent menu. Any other event type goes there directly.
        If strCommand = "MOVEINVTO" Then
            If Not StandardMenuBackButton("Moving cars", Nothing) Then Exit Sub
        ElseIf strCommand = "FANINVTO" Then
            If Not StandardMenuBackButton("Fanning cars", Nothing) Then Exit Sub
        End If
        ClosetoParentMenu(True)
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ShowCloseForm( Me, Me.Owner)
    End Sub

    Public Sub New()
        ' Call the InitializeComponent() call which is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub SelectTrack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text() = System.String.Format("{0} Track Selection", My.Settings.AppName)


        ' The grid's child window opens only when a trace-and-view event type is set and the
        ' internal event description is not MOVEINVTO. Because the operator is And rather than
        ' AndAlso, both sides are always evaluated.
        If mclsRCMBFunction.GetTraceandViewCarEventType().ToString <> "" And mclsRCMBFunction.GetInternalEventDescription().ToString.ToUpper <> "MOVEINVTO" Then
            Me.UcTracksGridListDG1.OpenChildWindow()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        MultiFormAdjustment(Me)

    End Sub

End Class
