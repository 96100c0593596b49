' Shows where a traced car currently sits and lets the user continue from a grid of cars. On load,
' the grid panel is titled with the traced car's initial and number and its track and station, all
' read from mclsRCMBFunction. RedUNRows then runs on the grid, and the row whose ID matches the
' trace ID is selected. The Back, Trace and Action buttons pass control on through ShowOwner,
' ShowCloseForm and ShowNext. The Back and Trace buttons first store this form in
' My.Settings.NextChildWindow.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Math

Public Class SelectTraceInvLocation
    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click

        ' The ordered list array is ended before this form hands control back to its parent form.
        EndUseOrderedListArray()

        My.Settings.NextChildWindow = Me
        ShowOwner(Me.ParentForm)
        ShowCloseForm(Me, Me.ParentForm)

    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ClosetoParentMenu(True)
    End Sub


    Private Sub SelectTraceInvLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = String.Format("{0} Trace Car Location", My.Settings.AppName)

        With Me.UcCarsForTRACEINVDG1

            .ucPanelTitle = mclsRCMBFunction.GetTraceEquipInit().ToString.Trim.ToUpper + " " + mclsRCMBFunction.GetTraceEquipNo().ToString.Trim.ToUpper + " is located on Track " + mclsRCMBFunction.GetFromTrackID().ToString.Trim.ToUpper + " at Station " + mclsRCMBFunction.GetFromStationName().ToString.Trim.ToUpper
        End With

        MultiFormAdjustment(Me)

        With Me.UcCarsForTRACEINVDG1
            RedUNRows(.dgvSelect, "")
            Call FindInitTraced( .dgvSelect,  .ParentHoldingTextBox)
        End With

    End Sub

    ''' <summary>
    ''' Compares column index 1 of each row, trimmed and uppercased, with the trace ID and selects
    ''' only the first match. The holding text box is reset to "0" beforehand. If no row matches,
    ''' iseq stays 0, so nothing is selected or scrolled.
    ''' </summary>
    Private Sub FindInitTraced(ByRef cControl As DataGridView, ByRef cTxtControl As TextBox)
        cTxtControl.Text = "0"
        Dim strCarID As String = ""
        Dim inum As Integer
        Dim iseq As Integer
        strCarID = mclsRCMBFunction.GetTraceInvID().ToString.Trim.ToUpper
        For inum = 0 To cControl.RowCount - 1

            If strCarID = cControl.Item(1, inum).Value.ToString.Trim.ToUpper Then
                iseq = inum
                SetSelectionStyle(inum, cControl, cTxtControl, True)
                Exit For
            End If
        Next inum

        ' The grid is scrolled only when the match lies beyond the visible count. For example,
        ' with GridDisplayCount 8, a match at row 12 is selected and scrolled to, while a match at
        ' row 5 is already visible and is left as it is.
        If iseq > My.Settings.GridDisplayCount Then
            cControl.Rows(iseq).Selected = True
            ScrollGridTo(cControl, iseq)
        End If

    End Sub

    Private Sub btnTrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrace.Click

        My.Settings.NextChildWindow = Me
        ' The reset flag is set before this form closes, so it is already in place when the owner
        ' takes over.
        mbResetTrace = True

        ShowOwner( Me)
        ShowCloseForm( Me, Owner)

    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        ' Any failing step below is skipped and the next one runs, so the menu still opens even if
        ' an array update fails.
        On Error Resume Next

        ' The trace order is saved, then the ID and line arrays are cleared before the car data is
        ' reloaded into them.
        UpdateOrderedTraceArray(maOrderedArrayViewTrace)
        mclsRCMBFunction.ClearDataIDArray()
        mclsRCMBFunction.ClearDataLineArray()
        LoadID_DataToArraysCARSDG(Nothing, True)

        Dim frmInvTraceMenu As New InvTraceMenu

        ShowNext(frmInvTraceMenu, Me)
        ' Once ShowNext returns, this form is shown and brought to the front again.
        Me.Show()
        Me.Activate()
        frmInvTraceMenu = Nothing

        UpdateOrderedArray(maOrderedArray)

    End Sub


End Class
