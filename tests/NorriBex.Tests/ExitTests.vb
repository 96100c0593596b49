''' <summary>
''' Exit on Login (N4) with no message pending, run from the program's Sub Main in a process of its
''' own, since it ends the program.
''' </summary>
<Collection("Program")>
Public Class ExitTests

    <Fact>
    Public Sub N4_ExitWithNothingPending_DisconnectsAndEndsTheProgram()
        Dim loginForm As Login = LoginScreen()
        Assert.Equal("0", Scalar("select count(*) from MsgQueue where Received = 0"))
        Tap(loginForm, Sub() loginForm.btnExit.PerformClick())

        Assert.True(WaitFor(Function() Screens().Count = 0 AndAlso Comm Is Nothing), "the program is still running")
    End Sub

End Class
