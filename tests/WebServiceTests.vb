Imports NorbeLia

''' <summary>
''' Calls the web service wrappers directly on the UI thread and checks the status codes, globals
''' and popups they leave behind.
''' </summary>
Public Class WebServiceTests

    <Fact>
    Public Sub ValidateLoginMapsTheServicesAnswerToAStatus()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            Dim iStatus As Integer
            ' Status codes seen here: 1 for an empty user name, -1 unlicensed, -2 unpaid, and 3
            ' for paid and logged in.
            Main.gUserName = ""
            Main.gPassword = "pw"
            Assert.False(oProgram.OnUi(Function() WebService.ValidateLogin(iStatus)))
            Assert.Equal(1, iStatus)

            Dim iId As Integer = oService.AddOperator("ann", "pw", "unlicensed")
            Main.gUserName = "ann"
            Assert.False(oProgram.OnUi(Function() WebService.ValidateLogin(iStatus)))
            Assert.Equal(-1, iStatus)
            ' Even a refused login sets the client id, expected to be the operator id plus 1000;
            ' with id 7 that is 1007.
            Assert.Equal(1000 + iId, Main.gClientID)

            oService.Admin("setstate?user=ann&state=unpaid")
            Assert.False(oProgram.OnUi(Function() WebService.ValidateLogin(iStatus)))
            Assert.Equal(-2, iStatus)
            ' An unpaid account also sets the link text and leaves the logged-in flag off.
            Assert.Equal("Please pay for your account", Main.gLinkText)
            Assert.False(Main.bLoggedIN)

            oService.Admin("setstate?user=ann&state=paid")
            Assert.True(oProgram.OnUi(Function() WebService.ValidateLogin(iStatus)))
            Assert.Equal(3, iStatus)
            ' Of the four answers, only the paid one returns True and records the operator id.
            Assert.Equal(iId, Main.gOperatorID)
        End Using
    End Sub

    <Fact>
    Public Sub TheFirstVisitorPollOnlyTakesTheMarkerAndAChangedMarkerAlerts()
        Using oService As New Service, oProgram As New Program(Program.Quiet & "<NewVisitorAlert>-1</NewVisitorAlert>")
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                oService.Queue("ann", "visitor")
                .LogIn("ann", "pw")
                Dim iStatus As Integer
                ' The first visitor poll records the latest visitor marker without alerting, even
                ' though a visitor was queued before login.
                Assert.False(.OnUi(Function() WebService.HasNewVisitors(iStatus)))
                Assert.NotEqual(0.0, Main.gLastVisitorGUID)
                ' The marker is unchanged, so there is still no alert.
                Assert.False(.OnUi(Function() WebService.HasNewVisitors(iStatus)))
                oService.Queue("ann", "visitor")
                ' A new visitor changes the marker, so this poll alerts with one green popup.
                Assert.True(.OnUi(Function() WebService.HasNewVisitors(iStatus)))
                Assert.Equal({Color.Green}, .Popups())
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TicketsAlertOnlyWhenTicketAlertsAreOnInTheSyncAndTheAsyncPoll()
        ' Ticket alerts start switched off in the settings file.
        Using oService As New Service, oProgram As New Program(Program.Quiet & "<NewTicketAlert>0</NewTicketAlert>")
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                Dim iStatus As Integer
                oService.Queue("ann", "ticket")
                ' The sync poll returns True for a queued ticket even with ticket alerts off, but
                ' it opens no popup.
                Assert.True(.OnUi(Function() WebService.HasNewChatsCallsTickets(iStatus)))
                oService.Queue("ann", "ticket")
                .OnUi(Sub() WebService.HasNewChatsCallsTicketsAsync())
                ' Reads the private async state by reflection and waits until it reads Completed.
                Program.WaitFor(Function() Program.Field(GetType(WebService), "iAsyncState").ToString = "Completed", "the async poll did not complete")
                Assert.Empty(.Popups())

                ' Setting -1, the value the settings file uses for on, makes each poll open one
                ' orange popup per ticket.
                Main.gNewTicketAlert = -1
                oService.Queue("ann", "ticket")
                Assert.True(.OnUi(Function() WebService.HasNewChatsCallsTickets(iStatus)))
                Assert.Equal({Color.Orange}, .Popups())
                oService.Queue("ann", "ticket")
                .OnUi(Sub() WebService.HasNewChatsCallsTicketsAsync())
                Program.WaitFor(Function() .Popups().Count = 2, "no ticket alert from the async poll")
                Assert.Equal({Color.Orange, Color.Orange}, .Popups())
            End With
        End Using
    End Sub

    <Fact>
    Public Sub AnAsyncPollThatFindsOneUnderWaySkipsItsTurn()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                oService.Queue("ann", "chat")
                oService.Queue("ann", "callback")
                .OnUi(Sub()
                          ' The second call comes while the first is still under way and is
                          ' expected to do nothing.
                          WebService.HasNewChatsCallsTicketsAsync()
                          WebService.HasNewChatsCallsTicketsAsync()
                      End Sub)
                Program.WaitFor(Function() .Popups().Count = 1, "no alert from the async poll")
                ' Waits a second to make sure no late popup from the skipped call turns up.
                Threading.Thread.Sleep(1000)
                Assert.Equal({Color.Red}, .Popups())
                .OnUi(Sub() WebService.HasNewChatsCallsTicketsAsync())
                ' The next call runs and brings the callback that is still queued.
                Program.WaitFor(Function() .Popups().Count = 2, "the next async poll did not run")
                Assert.Equal({Color.Red, Color.SkyBlue}, .Popups())
            End With
        End Using
    End Sub
End Class
