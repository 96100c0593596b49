''' <summary>The screens take their texts and layout from their embedded resources.</summary>
Public Class FormResourcesTests

    <Fact>
    Public Sub LoginAndMainMenu_ShowTheirCaptionsAndLayout()
        Using login As New Login, menu As New MainMenu
            Assert.Equal("User ID", login.lbluserid.Text)
            Assert.NotEqual(Drawing.Point.Empty, login.btnLogin.Location)
            Assert.True(login.UcKeyboard1.Width > 700)
            Assert.Equal({"Inventory", "Train", "Utilities", "Logout"}, {menu.btnInventory.Text, menu.btnTrain.Text, menu.btnUtilities.Text, menu.btnLogout.Text})
            Assert.True(menu.btnLogout.Top > menu.btnInventory.Top)
            ' Login_Load runs past the ClickOnce check: version shown, keyboard linked.
            login.Show()
            Assert.NotEqual("", login.lblAppVersion.Text)
            Assert.StartsWith("Login to ", login.btnLogin.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CarList_ImageColumns_TakeTheirBlankImageForUntickedRows()
        ' The designer reads it from the .resx, which held none (GetObject returned Nothing).
        Using cars As New ucCarsForInventoryDG
            For Each c As DataGridViewColumn In cars.dgvSelect.Columns
                If TypeOf c Is DataGridViewImageColumn Then Assert.IsType(Of Drawing.Bitmap)(c.DefaultCellStyle.NullValue)
            Next
        End Using
    End Sub

End Class
