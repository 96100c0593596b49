' Shows a grid of utility screens, opens the chosen one and gates the first four rows on the
' server connection. Load fills the grid, registers this form as the message window and connects
' if needed. A clicked row is matched by its text and opened through OpenFromUtilMenu. CheckStatus
' writes the connection label, whose TextChanged handler enables or disables rows. Chr(187) in
' column 1 marks a disabled row, and re-enabling the menu button adds or removes the crew row to
' follow the TrackEmployeeID setting.
Option Explicit On

Public Class UtilMenu

  Private Sub BackButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackButton.Click
    CloseMe()
  End Sub

  Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuButton.Click
    CloseMe()
  End Sub

  ''' <summary>Shows the next form from the DG Utils menu</summary>
  ''' <param name="oOpenForm">The next form to open</param>
  Private Sub OpenFromUtilMenu(ByVal oOpenForm As Form, Optional ByVal oNextChild As Form = Nothing)
    ' ParentMenu names this form only while the sub-form is shown, and is reset to "MainMenu"
    ' afterwards.
    My.Settings.ParentMenu = Me.Name
    ShowNext(oOpenForm, Me)
    ' Status is read again after ShowNext returns, so the label and row gating follow Comm's state
    ' at that point.
    Call CheckStatus()
    Me.Show()
    oOpenForm = Nothing
    My.Settings.ParentMenu = "MainMenu"
  End Sub

#Region "Form Events"

  Private Sub UtilMenu_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing, Me.Disposed
    ' Undo the message window registration made in Load, also when the form is disposed without closing.
    SetMessageWindow(Nothing)
  End Sub

  Private Sub UtilMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim iRowIndex As Integer

    Me.Text = String.Format("{0} Utilities Menu", My.Settings.AppName)

    'Allow for incoming messages window to show active on the main screen or on top of an open form
    SetMessageWindow(Me)

    ' A connection is attempted only when there is no Comm object or it is not connected.
    If Comm Is Nothing OrElse Not Comm.Connected Then ConnectToServer()

    iRowIndex = Me.dgvmenu.Rows.Add
    Me.dgvmenu.Rows(iRowIndex).SetValues("Change Road")

    ' With exactly one road, row 0 is disabled here, and EnableDisableOptions(True) skips row 0 in
    ' that case, so it stays disabled.
    If miUserRoadsCount = 1 Then DisableSpecificDGRow(iRowIndex, 1, dgvmenu) 'Only access the dg's one road

    iRowIndex = Me.dgvmenu.Rows.Add
    Me.dgvmenu.Rows(iRowIndex).SetValues("Update Master Files")
    iRowIndex = Me.dgvmenu.Rows.Add
    Me.dgvmenu.Rows(iRowIndex).SetValues("Update Inventory")
    iRowIndex = Me.dgvmenu.Rows.Add
    Me.dgvmenu.Rows(iRowIndex).SetValues("Update Trains")
    ' The crew row is optional, so rows after it shift by one; code that needs its position finds
    ' it by text.
    If My.Settings.TrackEmployeeID Then
      iRowIndex = Me.dgvmenu.Rows.Add
      Me.dgvmenu.Rows(iRowIndex).SetValues("Select Train Crew")
    End If
    iRowIndex = Me.dgvmenu.Rows.Add
    Me.dgvmenu.Rows(iRowIndex).SetValues("Application Options")
    iRowIndex = Me.dgvmenu.Rows.Add
    Me.dgvmenu.Rows(iRowIndex).SetValues("Connection/Message Status")

    ' Setting the label text raises TextChanged, which applies the enable or disable state to the
    ' rows.
    Call CheckStatus()

    Call MultiFormAdjustment(Me)
  End Sub

#End Region

#Region "DataGridView"


  Private Sub dgvmenu_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvmenu.CellClick
    Dim oSelected As Form
    Dim iRowIndex As Integer = e.RowIndex
    Dim sSelectedItem As String = Me.dgvmenu.Item(0, iRowIndex).Value.ToString.Trim


    If iRowIndex >= 0 Then
      'Don't accept a selection if it is in a disabled row
      If Me.dgvmenu.Item(1, iRowIndex).Value = Chr(187) Then Exit Sub

      ' Items are dispatched by their displayed text rather than by index, because the optional
      ' crew row changes the indexes of the rows after it.
      Select Case sSelectedItem
        Case "Change Road" ' Change Road
          ' With one road or none this click does nothing; otherwise the buttons and grid stay
          ' disabled while GetRoads runs.
          If miUserRoadsCount > 1 Then
            Me.lblInfo.Text = "Getting the list of available roads. Please wait..."
            Me.MenuButton.Enabled = False
            Me.dgvmenu.Enabled = False
            GetRoads()
          End If
        Case "Update Master Files" ' Update Master Files
          oSelected = New UpdateMasterFiles
          Call OpenFromUtilMenu(oSelected)
        Case "Update Inventory" 'Update Inventory
          oSelected = New UpdateInventory
          Call OpenFromUtilMenu(oSelected)
        Case "Update Trains" 'Update Trains
          oSelected = New UpdateTrains
          Call OpenFromUtilMenu(oSelected)
        Case "Select Train Crew" 'Select Train Crew
          oSelected = New SelectEmployees
          Call OpenFromUtilMenu(oSelected)
        Case "Application Options" 'Application Options
          oSelected = New ApplicationOptions
          Call OpenFromUtilMenu(oSelected)
        Case "Connection/Message Status" 'Connection Status and   Messages
          oSelected = New frmStatus
          Call OpenFromUtilMenu(oSelected)
      End Select
    End If
  End Sub

#End Region

#Region "Connection Status"

  ''' <summary>Enable or disable the form selections</summary>
  Private Sub EnableDisableOptions(ByVal bEnable As Boolean)
    ' Rows 0 to 3 (Change Road, Master Files, Inventory, Trains) always come before the optional
    ' crew row, so their fixed indexes hold.
    If bEnable Then
      'Enable all the options
      If miUserRoadsCount <> 1 Then
        Call EnableSpecificDGRow(0, 1, dgvmenu)
        dgvmenu(1, 0).Value = String.Empty
      End If
      Call EnableSpecificDGRow(1, 1, dgvmenu)
      dgvmenu(1, 1).Value = String.Empty
      Call EnableSpecificDGRow(2, 1, dgvmenu)
      dgvmenu(1, 2).Value = String.Empty
      Call EnableSpecificDGRow(3, 1, dgvmenu)
      dgvmenu(1, 3).Value = String.Empty
    Else
      ' Chr(187) in column 1 is the marker that CellClick checks to refuse a selection.
      Call DisableSpecificDGRow(0, 0, dgvmenu)
      dgvmenu(1, 0).Value = Chr(187)
      Call DisableSpecificDGRow(1, 0, dgvmenu)
      dgvmenu(1, 1).Value = Chr(187)
      Call DisableSpecificDGRow(2, 0, dgvmenu)
      dgvmenu(1, 2).Value = Chr(187)
      Call DisableSpecificDGRow(3, 0, dgvmenu)
      dgvmenu(1, 3).Value = Chr(187)
    End If
  End Sub

  Private Sub lblConnectionStatus_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblConnectionStatus.TextChanged
    ' "Disconnected", as set by CheckStatus, matches the "Dis" prefix.
    If Me.lblConnectionStatus.Text.StartsWith("Dis") Then
      Call EnableDisableOptions(False)
      Me.lblConnectionStatus.ForeColor = Color.Red
      ' A disconnect while roads are loading would otherwise leave the menu and back buttons
      ' and the list disabled.
      If Not Me.MenuButton.Enabled Then
        Me.MenuButton.Enabled = True
        Me.BackButton.Enabled = True
        Me.dgvmenu.Enabled = True
      End If
    Else
      Call EnableDisableOptions(True)
      Me.lblConnectionStatus.ForeColor = Color.Green
    End If
  End Sub

  Private Sub CheckStatus()
    If Comm Is Nothing OrElse Not Comm.Connected Then
      Me.lblConnectionStatus.Text = "Disconnected"
    Else
      Me.lblConnectionStatus.Text = "Connected"
    End If
  End Sub

#End Region

#Region "Utility to Close Form"
  ''' <summary>
  ''' Both the back and menu buttons close through here.
  ''' </summary>
  Private Sub CloseMe()
    ShowOwner(Me.Owner)
    ShowCloseForm(Me, Nothing)
  End Sub
#End Region

  Private Sub MenuButton_EnabledChanged(sender As Object, e As System.EventArgs) Handles MenuButton.EnabledChanged
    Dim iCrewRowIndex As Integer = -1

    ' Runs only when the button becomes enabled again, for example after roads finish loading.
    If Not Me.MenuButton.Enabled Then Exit Sub 'Update the menu options when flipping back from the sub menus
    For idx = 0 To Me.dgvmenu.RowCount - 1
      If Me.dgvmenu(0, idx).Value.ToString.Trim = "Select Train Crew" Then
        iCrewRowIndex = idx
        Exit For
      End If
    Next

    ' Example: loaded without crew tracking, "Update Trains" is at index 3, so turning the setting
    ' on inserts the crew row at index 4. Turning it off removes the row if it exists.
    If My.Settings.TrackEmployeeID Then
      If iCrewRowIndex = -1 Then
        For idx = 0 To Me.dgvmenu.RowCount - 1
          If Me.dgvmenu(0, idx).Value.ToString.Trim = "Update Trains" Then
            iCrewRowIndex = idx + 1
            Exit For
          End If
        Next
        Me.dgvmenu.Rows.Insert(iCrewRowIndex, "Select Train Crew")
      End If
    Else
      If iCrewRowIndex >= 0 Then Me.dgvmenu.Rows.RemoveAt(iCrewRowIndex)
    End If
  End Sub

End Class
