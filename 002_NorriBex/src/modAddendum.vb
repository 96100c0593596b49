''' <summary>
''' Shared helpers for forms holding DataGridViews: showing or hiding columns from settings, greying
''' out or restoring one row's cell colours, enabling a form's grid paging buttons from the grid's
''' scroll position, and opening a follow-on form with a navigation value. The helpers keep no state
''' of their own. They read and write My.Settings and the controls passed in.
''' </summary>
Module modAddendum

    Public Sub SetBlockSwitchCols(ByVal cControl As DataGridView)
        Dim strBlockMove As String
        Dim strLastMove As String
        strBlockMove = My.Settings.BlockSwitch
        strLastMove = My.Settings.LastMove
        ' Column 17 is changed only when the grid has more than 17 columns and that column is
        ' headed "Last Move". A LastMove value of "0" hides it; any other value shows it.
        If cControl.Columns.Count > 17 Then
            If cControl.Columns(17).HeaderText.Equals("Last Move") Then
                If strLastMove = "0" Then
                    cControl.Columns(17).Visible = False
                Else
                    cControl.Columns(17).Visible = True
                End If
            End If
        End If
        ' K shows column 7 and hides column 8, and S does the reverse; B or any other value leaves
        ' both columns as they are.
        Select Case strBlockMove
            Case "K"   'BLOCK KEY
                cControl.Columns(7).Visible = True
                cControl.Columns(8).Visible = False
            Case "S"  'BLOCK SWITCH NUMBER
                cControl.Columns(7).Visible = False
                cControl.Columns(8).Visible = True
            Case "B"  'BLOCK BOTH
        End Select
    End Sub


    Public Sub DisableSpecificDGRow(ByVal iRow As Integer, ByVal iToCol As Integer, ByRef cControl As DataGridView)
        Dim idx As Integer
        ' The bounds are inclusive: an iToCol of 3 greys columns 0 through 3, which is four cells,
        ' and later columns keep their style.
        For idx = 0 To iToCol
            cControl.Item(idx, iRow).Style.BackColor = System.Drawing.SystemColors.ControlLight
            cControl.Item(idx, iRow).Style.ForeColor = System.Drawing.SystemColors.ControlDark
            cControl.Item(idx, iRow).Style.SelectionBackColor = System.Drawing.SystemColors.ControlLight
            cControl.Item(idx, iRow).Style.SelectionForeColor = System.Drawing.SystemColors.ControlDark
        Next
    End Sub

    Public Sub EnableSpecificDGRow(ByVal iRow As Integer, ByVal iControlCol As Integer, ByRef cControl As DataGridView)
        Dim idx As Integer
        ' Every column in the row takes the four colours of the iControlCol cell, so that cell
        ' must still hold the normal colours. When idx reaches iControlCol, the cell copies onto
        ' itself unchanged.
        For idx = 0 To cControl.Columns.Count - 1
            cControl.Item(idx, iRow).Style.BackColor = cControl.Item(iControlCol, iRow).Style.BackColor
            cControl.Item(idx, iRow).Style.ForeColor = cControl.Item(iControlCol, iRow).Style.ForeColor
            cControl.Item(idx, iRow).Style.SelectionBackColor = cControl.Item(iControlCol, iRow).Style.SelectionBackColor
            cControl.Item(idx, iRow).Style.SelectionForeColor = cControl.Item(iControlCol, iRow).Style.SelectionForeColor
        Next
    End Sub

    Public Sub ShowHideGridBtns_FormLevel(ByRef cParentControl As System.Windows.Forms.Control)
        Dim cGridButtonBottom As BottomButtonGrid
        Dim cGridButtonBottomDown As ScrollDownGridButton
        Dim cGridButtonTop As TopButtonGrid = Nothing
        Dim cGridButtonTopUp As ScrollUpGridButton
        Dim cGrid As DataGridView
        Dim iRowIndex As Integer
        Dim iRowCount As Integer
        Dim i As Integer

        cGridButtonTopUp = Nothing
        cGridButtonBottom = Nothing
        cGridButtonBottomDown = Nothing
        ' Only direct children are scanned; if a button type appears more than once, the last one
        ' found is used.
        For i = 0 To cParentControl.Controls.Count - 1
            If TypeOf cParentControl.Controls(i) Is ScrollUpGridButton Then
                cGridButtonTopUp = cParentControl.Controls(i)
            End If
            If TypeOf cParentControl.Controls(i) Is TopButtonGrid Then
                cGridButtonTop = cParentControl.Controls(i)
            End If
            If TypeOf cParentControl.Controls(i) Is ScrollDownGridButton Then
                cGridButtonBottomDown = cParentControl.Controls(i)
            End If
            If TypeOf cParentControl.Controls(i) Is BottomButtonGrid Then
                cGridButtonBottom = cParentControl.Controls(i)
            End If
        Next

        cGrid = cGridButtonTop.ucCurDGV
        iRowCount = cGrid.RowCount
        iRowIndex = cGrid.FirstDisplayedScrollingRowIndex
        ' The down buttons are disabled once the first visible row is greater than RowCount minus
        ' GridDisplayCount minus 1. For example, 20 rows and a count of 8 give 11, so a first row
        ' of 12 disables them and a first row of 11 keeps them enabled.
        If iRowIndex > iRowCount - My.Settings.GridDisplayCount - 1 Then
            cGridButtonBottomDown.Enabled = False
            cGridButtonBottom.Enabled = False
        Else
            cGridButtonBottomDown.Enabled = True
            cGridButtonBottom.Enabled = True
        End If

        ' The up buttons are disabled only when the grid is scrolled to its first row; the grid is
        ' the one held by the top button's ucCurDGV.
        If iRowIndex = 0 Then
            cGridButtonTopUp.Enabled = False
            cGridButtonTop.Enabled = False
        Else
            cGridButtonTopUp.Enabled = True
            cGridButtonTop.Enabled = True
        End If


        cGrid = Nothing
        cGridButtonBottomDown = Nothing
        cGridButtonBottom = Nothing
        cGridButtonTopUp = Nothing
        cGridButtonTop = Nothing
        cGrid = Nothing
    End Sub

    Public Sub OpenNewForLoad(ByVal sNav As String, ByRef fForm As System.Windows.Forms.Form, ByRef fDisplayForm As System.Windows.Forms.Form)
        Try
            modMain.SetMessageWindow(fForm)
            ' FormNavigation holds sNav only while ShowNext runs and is cleared afterwards. If any
            ' step throws, the sub returns without clearing it.
            My.Settings.FormNavigation = sNav
            ShowNext(fForm, fDisplayForm)
            fDisplayForm.Show()
            fDisplayForm.Activate()
            Cursor.Current = Cursors.WaitCursor
            ' fForm is passed ByRef, so this also clears the caller's variable.
            fForm = Nothing
            My.Settings.FormNavigation = ""
        Catch ex As System.Exception
            Exit Sub
        End Try
    End Sub

End Module
