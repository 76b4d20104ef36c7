''' <summary>
''' Walks one login form through each account answer from a running service. A wrong password shows
''' the failure message and keeps the window up. Unpaid and unlicensed accounts open red popups,
''' stay offline and leave the main timer stopped. A paid account goes online and hides the window.
''' A last login aimed at a port with no listener expects the can't-connect message.
''' </summary>
Public Class LogInTests

    <Fact>
    Public Sub LogInAnswersEachAccountStatus()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                Dim iId As Integer = oService.AddOperator("paid", "pw", "paid")
                .LogIn("paid", "wrong")
                Assert.Equal("Login Failed", .OnUi(Function() .Alert.lblMessage.Text))
                Assert.True(.OnUi(Function() .Alert.Visible))

                oService.AddOperator("unpaid", "pw", "unpaid")
                .LogIn("unpaid", "pw")
                Assert.NotEmpty(.Popups())
                Assert.All(.Popups(), Sub(c) Assert.Equal(Color.Red, c))
                Assert.False(.IsOnlineIcon())

                oService.AddOperator("unlicensed", "pw", "unlicensed")
                ' Popups from the unpaid login stay open, so the unlicensed login must add at
                ' least one more.
                Dim iPopups As Integer = .Popups().Count
                .LogIn("unlicensed", "pw")
                Assert.True(.Popups().Count > iPopups)
                Assert.All(.Popups(), Sub(c) Assert.Equal(Color.Red, c))
                Assert.False(.IsOnlineIcon())
                Assert.False(.OnUi(Function() .Alert.mainTimer.Enabled))

                .LogIn("paid", "pw")
                Assert.True(.IsOnlineIcon())
                Assert.True(.OnUi(Function() .Alert.mainTimer.Enabled))
                Assert.False(.OnUi(Function() .Alert.Visible))
                Assert.True(oService.IsOnline(iId, "paid", "pw"))
            End With
        End Using
        Using oProgram As New Program
            ' FreePort releases the port it finds, so nothing answers there.
            Service.PointAt(Service.FreePort())
            oProgram.LogIn("paid", "pw")
            Assert.Equal("Can't connect to WelbeRioChat Service.", oProgram.OnUi(Function() oProgram.Alert.lblMessage.Text))
        End Using
    End Sub
End Class
