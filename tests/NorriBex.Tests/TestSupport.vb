' Runs the tests one at a time: the program keeps its state in modules and settings.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestSupport

    ''' <summary>Points the program at a fresh copy of the shipped schema and returns its connection string.</summary>
    Friend Function FreshDatabase() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim db As String = Path.Combine(folder, "RalreRio.sdf")
        File.Copy(Path.Combine(folder, "RalreRio.template.sdf"), db, True)
        NorriBex.My.MySettings.Default("DBConn") = "data source = " & db
        Return NorriBex.My.MySettings.Default.DBConn
    End Function

    ''' <summary>A fixed-width inventory record as the server sends it (MobileIO.UpdateInventory).</summary>
    Friend Function InventoryRecord(init As String, nbr As Integer, track As String, seq As Integer, loadEmpty As String) As String
        Return init.PadRight(4) & nbr.ToString.PadLeft(6) & track.PadRight(10) & seq.ToString.PadLeft(3) & loadEmpty.PadRight(2) &
               "BOX" & "2621110" & "Paper Rolls".PadRight(15) & "".PadRight(6) & "BOSTON".PadRight(9) & "01 " & "".PadRight(12) &
               " 60" & " 98000" & "".PadRight(135)
    End Function

    Friend Function Scalar(sql As String) As String
        Dim value As String = String.Empty
        Call New MobileIO(NorriBex.My.MySettings.Default.DBConn).ReturnSingleValue(sql, value)
        Return value
    End Function

    ''' <summary>Taps the header of every shown column as a finger does, then the given column's twice.</summary>
    Friend Function TapHeaders(ByVal grid As DataGridView, ByVal column As Integer) As Boolean
        Dim taps As New List(Of Integer)
        For Each c As DataGridViewColumn In grid.Columns
            If c.Visible Then taps.Add(c.Index)
        Next
        taps.AddRange({column, column})
        For Each c As Integer In taps
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellMouseEventArgs(c, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        Next
        Return True
    End Function

    ''' <summary>The row shown first under the headers.</summary>
    Friend Function FirstShown(ByVal grid As DataGridView) As String
        Return grid.HitTest(2, grid.ColumnHeadersHeight + 2).RowIndex.ToString
    End Function

    ''' <summary>The ticked rows (marker in the last column), then the selected ones.</summary>
    Friend Function Marks(ByVal grid As DataGridView) As String
        Dim rows As IEnumerable(Of DataGridViewRow) = grid.Rows.Cast(Of DataGridViewRow)()
        Return String.Join(",", rows.Where(Function(r) CStr(r.Cells(grid.ColumnCount - 1).Value) <> "").Select(Function(r) r.Index)) & " / " &
               String.Join(",", rows.Where(Function(r) r.Selected).Select(Function(r) r.Index))
    End Function

    ''' <summary>Whether the screen's Load has run: Mono makes a form visible, with its handle, before its Load.</summary>
    Friend Function Loaded(ByVal f As Form) As Boolean
        Return f.IsHandleCreated AndAlso CBool(GetType(Form).GetProperty("IsLoaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>The screens open on the test's thread, oldest first.</summary>
    Friend Function Mine() As List(Of Form)
        Return Screens().FindAll(Function(f) Not f.InvokeRequired)
    End Function

End Module
