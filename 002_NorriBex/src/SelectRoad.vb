''' <summary>
''' Lists the roads of a listroads reply when the user has more than one (login, and Utilities
''' "Change Road"). Choosing a row sets the road and its name; choosing, Back and Menu show the
''' screen it hid again and close (Back and Menu with bCancel set).
''' </summary>
Public Class SelectRoad

    Public sRoadXML As String = String.Empty
    Public bCancel As Boolean = True
    Private moRoads As Xml.XmlNodeList

    Private Sub SelectRoad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select Road", My.Settings.AppName)
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(sRoadXML)
        ' The name attribute is the road code and the text is its name.
        moRoads = xmlDoc.SelectNodes("msg/listroads/road")
        For Each oNode As Xml.XmlNode In moRoads
            Dim iRowIndex As Integer = dgvSelect.Rows.Add
            dgvSelect.Item(0, iRowIndex).Value = oNode.Attributes.GetNamedItem("name").Value.Trim & " - " & oNode.InnerText.Trim
            dgvSelect.Item(1, iRowIndex).Value = oNode.Attributes.GetNamedItem("name").Value.Trim
        Next
        MultiFormAdjustment(Me)
    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        If e.RowIndex < 0 Then Exit Sub
        My.Settings.road = moRoads(e.RowIndex).Attributes.GetNamedItem("name").Value.Trim
        My.Settings.roadname = moRoads(e.RowIndex).InnerText.Trim
        My.Settings.Save()
        bCancel = False
        ShowOwner(Me.Owner)
        Me.Close()
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click, MenuButton1.Click
        bCancel = True
        ShowOwner(Me.Owner)
        Me.Close()
    End Sub

End Class
