' Lets the user choose cars for the current internal event on the track and station reported by
' mclsRCMBFunction, with the count button's label and enabled state driven by the selected-count
' text in txtSelCount. Load builds every caption from the trimmed event description, adjusts the
' form, passes the grid to RedUNRows and, for a TRACEINV event type, also to FindTraced. Clicking
' the count button hands the form and grid to SimpleClearWriteConfirmationDG. Back, Menu and
' FormClosing all store this form in My.Settings.NextChildWindow before handing control to
' modAdmin. CountCheckedButton is a Button subclass that forces a fixed font, size and position on
' each paint.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.SqlServerCe


Public Class ConstructivePlacementInventoryDG

    Private StartCheckStatus As Boolean

    ''' <summary>
    ''' Stores this form as NextChildWindow before ShowOwner and ShowCloseForm run.
    ''' </summary>
    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        My.Settings.NextChildWindow = Me
        modAdmin.ShowOwner(Owner)
        modAdmin.ShowCloseForm(Me, Owner)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        My.Settings.NextChildWindow = Me
        modAdmin.ClosetoParentMenu(True)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        Dim CountCheckedButton1 = Me.CountCheckedButton1

        ' The count is compared as text, so any value other than exactly "0", empty included,
        ' counts as a selection; e.g. "3" gives "<event> 3 Selected Car(s)", enables the button
        ' and relabels the check-all button "Clear All Cars".
        If Me.txtSelCount.text <> "0" Then
            CountCheckedButton1.Text = String.Format("{0} {1} Selected Car(s)", mclsRCMBFunction.GetInternalEventDescription.ToString.Trim, Me.txtSelCount.text)
            CountCheckedButton1.Enabled = True
            Me.UcCarsForInventoryDG1.CheckAllButtonDG1.Text = "Clear All Cars"

        Else
            CountCheckedButton1.Text = String.Format("Select Cars for {0}", mclsRCMBFunction.GetInternalEventDescription.ToString.Trim)
            CountCheckedButton1.Enabled = False
        End If
        ' Only an exact "0" restores the "Select All Cars" label.
        If Me.txtSelCount.text = "0" Then
            Me.UcCarsForInventoryDG1.CheckAllButtonDG1.Text = "Select All Cars"
        End If
    End Sub

    Private Sub CountCheckedButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountCheckedButton1.Click
        Call modAdmin.SimpleClearWriteConfirmationDG(Me, Me.UcCarsForInventoryDG1.dgvSelect)
    End Sub

    Private Sub ConstructivePlacementInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The Disposing check stops the handler from calling Dispose and Close again while the
        ' form is already being torn down.
        If Not Me.Disposing Then
            My.Settings.NextChildWindow = Me

            Me.Dispose()
            Me.Close()

        End If
    End Sub

    Private Sub ConstructivePlacementInventoryDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FormControlName As ucCarsForInventoryDG

        Me.Text = String.Format("{0} {1} Cars", My.Settings.AppName, mclsRCMBFunction.GetInternalEventDescription.ToString.Trim)
        FormControlName = Me.UcCarsForInventoryDG1
        CountCheckedButton1.Text = "Select Cars for " + mclsRCMBFunction.GetInternalEventDescription.ToString.Trim
        UcCarsForInventoryDG1.ucPanelTitle = String.Concat("Select Cars for ", mclsRCMBFunction.GetInternalEventDescription.ToString.Trim, " on Track ", mclsRCMBFunction.GetFromTrackID.ToString.Trim, " at Station ", mclsRCMBFunction.GetFromStationName.ToString.Trim)
        Call MultiFormAdjustment(Me)
        Call modAdmin.RedUNRows(FormControlName.dgvSelect, "")
        ' Only the TRACEINV event type reaches FindTraced; any other type leaves the grid as
        ' RedUNRows left it.
        Select Case mclsRCMBFunction.GetTraceandViewCarEventType
            Case "TRACEINV"
                Call modAdmin.FindTraced(FormControlName.dgvSelect, UcCarsForInventoryDG1.ParentHoldingTextBox)
        End Select

    End Sub
End Class

Public Class CountCheckedButton : Inherits Button

    Private _ucTagTrackSelectedCount As Long = 0
    Private _ucControlHoldingTextBox As TextBox

    ''' <summary>
    ''' Runs on every paint, so any font, size or position set by the designer or the hosting form
    ''' is overwritten with 435 by 60 at (230, 494).
    ''' </summary>
    Private Sub CountCheckedButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyClass.Paint
        Me.Font = My.Settings.buttonfont
        Me.Width = 435
        Me.Height = 60
        Me.Left = 230
        Me.Top = 494

    End Sub
    Public Property ucTagTrackSelectedCount() As Long
        Get
            Return _ucTagTrackSelectedCount
        End Get
        Set(ByVal value As Long)
            _ucTagTrackSelectedCount = value
        End Set
    End Property
    Public Property ucControlHoldingTextBox() As TextBox
        Get
            Return _ucControlHoldingTextBox
        End Get
        Set(ByVal value As TextBox)
            _ucControlHoldingTextBox = value
        End Set
    End Property

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'CountCheckedButton
        '

        Me.ResumeLayout(False)

    End Sub

End Class
