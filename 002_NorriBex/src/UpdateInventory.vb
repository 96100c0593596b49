''' <summary>
''' Lets the user choose stations for an inventory update and then starts that update. The selection
''' count text box and the connection label together decide whether the update button is enabled and
''' what it says. On click, the checked rows become two lists: an XML-encoded list passed to
''' GetInventory and a quoted list kept in msInvStationList. If every row is checked, both lists are
''' replaced by empty strings. Load preselects the station from GetFromStationID unless the owner is
''' UtilMenu, and closing hands the message window back to the owner.
''' </summary>
Public Class UpdateInventory

#Region "Navigation Buttons"

   Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
      CloseMe()
   End Sub

   ''' <summary>
   ''' An empty FormNavigation falls back to UtilMenu; otherwise the stored target is used and then
   ''' cleared so no later form reuses it.
   ''' </summary>
   Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
      If My.Settings.FormNavigation = "" Then
         My.Settings.ParentMenu = "UtilMenu"
      Else
         My.Settings.ParentMenu = My.Settings.FormNavigation
         My.Settings.FormNavigation = ""
      End If
      Call ClosetoParentMenu(True)
   End Sub
#End Region

   Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
      ' The button is enabled only for a nonzero count with a connected Comm, the same rule
      ' lblConnectionStatus_TextChanged applies.
      If txtSelCount.Text = "0" Then
         CountCheckedButton1.Text = "Select Station(s) to Update"
         CountCheckedButton1.Enabled = False
      Else
         CountCheckedButton1.Text = "Update " & txtSelCount.Text & " Selected Station(s)"
         If Not Comm Is Nothing Then
            If Comm.Connected Then CountCheckedButton1.Enabled = True
         End If
         UcStationMultiSelect1.CheckAllButtonDG1.Text = "Clear All Stations"
      End If
      If txtSelCount.Text = "0" Then
         UcStationMultiSelect1.CheckAllButtonDG1.Text = "Select All Stations"
      End If
   End Sub

   Private Sub CountCheckedButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountCheckedButton1.Click
      Cursor.Current = Cursors.WaitCursor

      Dim isAllStation As Boolean = True
      Dim sList As String = String.Empty
      UcStationMultiSelect1.dgvStations.Enabled = False
      ' Setting the count to "0" fires txtSelCount_TextChanged, which disables the button while
      ' the update runs.
      txtSelCount.Text = "0"
      For i As Integer = 0 To UcStationMultiSelect1.dgvStations.RowCount - 1
         ' A row is checked when its last column is non-empty (Load writes Chr(187) there); one
         ' blank row means not all stations are wanted.
         If UcStationMultiSelect1.dgvStations.Item(UcStationMultiSelect1.dgvStations.ColumnCount - 1, i).Value = "" Then
            isAllStation = False
         Else
            If sList.Length = 0 Then
               sList = EncodeForXml(UcStationMultiSelect1.dgvStations.Item(1, i).Value.ToString.Trim)
               ' Quotes are doubled for this list, so O'Hara and Elm become 'O''Hara','Elm', while
               ' sList holds the XML-encoded names joined by commas.
               msInvStationList = String.Format("'{0}'", UcStationMultiSelect1.dgvStations.Item(1, i).Value.ToString.Trim.Replace("'", "''"))
            Else
               sList = String.Format("{0},{1}", sList, EncodeForXml(UcStationMultiSelect1.dgvStations.Item(1, i).Value.ToString.Trim))
               msInvStationList = String.Format("{0},'{1}'", msInvStationList, UcStationMultiSelect1.dgvStations.Item(1, i).Value.ToString.Trim.Replace("'", "''"))
            End If
         End If
      Next
      ' The form closes before GetInventory runs, so FormClosing has already given the message
      ' window back to the owner.
      Call CloseMe()
      ' Every row checked means no filter: GetInventory gets an empty list and msInvStationList is
      ' cleared.
      If isAllStation Then
         msInvStationList = String.Empty
         GetInventory(My.Settings.road, String.Empty)
      Else
         GetInventory(My.Settings.road, sList)
      End If
      Cursor.Current = Cursors.Default
   End Sub

   Private Sub UpdateInventory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      SetMessageWindow(Owner)
      ShowOwner(Owner)
   End Sub


   Private Sub UpdateInventory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Me.Text = String.Format("{0} Update Inventory Station Selection", My.Settings.AppName)
      SetMessageWindow(Me)
      If Comm Is Nothing Then
         lblConnectionStatus.Text = "Disconnected"
      Else
         If Comm.Connected Then
            lblConnectionStatus.Text = "Connected"
         Else
            lblConnectionStatus.Text = "Disconnected"
         End If
      End If
      MultiFormAdjustment(Me)
      If Owner.Name = "UtilMenu" Then
         'display all the stations
         Exit Sub
      End If
      Dim iColumns As Integer = 0
      Dim lastColumn As Integer = UcStationMultiSelect1.dgvStations.ColumnCount - 1
      For iColumns = 0 To UcStationMultiSelect1.dgvStations.Rows.Count - 1
         ' Only the first row whose column 1 matches the station ID is marked, and the count is
         ' set to "1" to match.
         If UcStationMultiSelect1.dgvStations.Item(1, iColumns).Value.ToString.Trim = mclsRCMBFunction.GetFromStationID.Trim Then
            UcStationMultiSelect1.dgvStations.Item(0, iColumns).Value = My.Resources.CheckSmall
            UcStationMultiSelect1.dgvStations.Item(lastColumn, iColumns).Value = Chr(187)
            'determine if the row is scrollable display
            UcStationMultiSelect1.ParentHoldingTextBox.Text = "1"
            ' Rows past GridDisplayCount are off-screen, so the grid is scrolled to bring the
            ' match into view.
            If iColumns > My.Settings.GridDisplayCount Then
               UcStationMultiSelect1.dgvStations.Rows.Item(iColumns).Selected = True
               ScrollGridTo(UcStationMultiSelect1.dgvStations, iColumns)
            End If
            Exit For
         End If
      Next
   End Sub

   Private Sub lblConnectionStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblConnectionStatus.TextChanged
      ' Any status text starting with "Dis" counts as disconnected.
      If lblConnectionStatus.Text.StartsWith("Dis") Then
         CountCheckedButton1.Enabled = False
         lblConnectionStatus.ForeColor = Color.Red
      Else
         lblConnectionStatus.ForeColor = Color.Green
         If txtSelCount.Text <> "0" Then
            CountCheckedButton1.Enabled = True
         End If
      End If
   End Sub

   ''' <summary>
   ''' Dispose follows Close, so callers must not use the form after calling this.
   ''' </summary>
   Private Sub CloseMe()
      Me.Close()
      Me.Dispose()
   End Sub
End Class
