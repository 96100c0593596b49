''' <summary>
''' Lets the logged-on user pick two more crew members from an employee list. On load, both combo
''' boxes are filled from the list for the current employee ID, with a placeholder row added first,
''' and then the stored IDs are preselected. Accept refuses the same real person in both boxes.
''' Otherwise it stores all three IDs and returns to the parent menu. Back and Menu leave the form
''' without storing anything.
''' </summary>
Public Class SelectEmployees

    Private clsmobileio As New MobileIO(My.Settings.DBConn)

    Private Sub SelectEmployees_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If (clsmobileio IsNot Nothing) Then
            ' Releases the data-access reference when the form closes.
            clsmobileio = Nothing
        End If

    End Sub

    Private Sub SelectEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = My.Settings.AppName + " " + "Select Train Crew"
        LoadEmployees()
        SetEmployees()
        Call MultiFormAdjustment(Me)
    End Sub

    Private Sub LoadEmployees()

        Dim dt As DataTable = clsmobileio.GetEmployeeList(My.Settings.EmployeeID)

        ' With no employees, Accept is disabled and the boxes stay unbound. SetEmployees still
        ' runs afterwards, and its empty Catch swallows any failure.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            btnAccept.Enabled = False
            Return
        End If

        Dim newrow As DataRow
        newrow = dt.NewRow
        newrow.Item(0) = ""
        newrow.Item(1) = "Please Select Crew Member"
        ' The placeholder at index 0 has an empty ID, so SelectedIndex > 0 means a real employee
        ' was chosen.
        dt.Rows.InsertAt(newrow, 0)

        ' Shows "NO EMPLOYEE ID" when the user name equals the employee ID, ignoring case.
        txtEmployee1.Text = String.Format("{0} ({1})", My.Settings.user, If(My.Settings.User.ToUpper.Equals(My.Settings.EmployeeID.ToUpper), "NO EMPLOYEE ID", My.Settings.EmployeeID))

        ' Each box gets its own BindingSource so that choosing in one does not move the other.
        cbEmployee2.DataSource = New BindingSource(dt, "")
        cbEmployee2.DisplayMember = "EmpName"
        cbEmployee2.ValueMember = "EmpId"

        cbEmployee3.DataSource = New BindingSource(dt, "")
        cbEmployee3.DisplayMember = "EmpName"
        cbEmployee3.ValueMember = "EmpId"

    End Sub

    Private Sub SetEmployees()
        Try
            cbEmployee2.SelectedValue = EmployeeId2
            cbEmployee3.SelectedValue = EmployeeId3
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' If both boxes are left on the placeholder (index 0), the check passes and empty IDs are
        ' stored.
        If (cbEmployee2.SelectedIndex > 0 AndAlso cbEmployee3.SelectedIndex > 0) AndAlso cbEmployee2.SelectedValue = cbEmployee3.SelectedValue Then
            GenericMsgOK("Engineer and Train Man cannot be the same.", My.Settings.AppName)

        Else
            '   EmployeeId1 is the logged on user
            Call setEmployeeID1(My.Settings.EmployeeID)

            Call setEmployeeID2(cbEmployee2.SelectedValue)
            Call setEmployeeID3(cbEmployee3.SelectedValue)

            'this will close this form and switch to the parent
            Call ClosetoParentMenu(True)

        End If

    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click

        My.Settings.NextChildWindow = Me
        Call ShowOwner(Me.Owner)
        Call ShowCloseForm(Me, Me.Owner)

    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Call ClosetoParentMenu(True)
    End Sub

End Class
