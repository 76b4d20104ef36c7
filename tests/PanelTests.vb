''' <summary>
''' Checks that the panel browser window opens on the right address from each way in: clicking a
''' popup's title, the open-panel menu using the address the service supplies, and the help and
''' create-account links. It also checks that a poll made while the panel is open answers later, and
''' that closing the window only hides it so the same instance is shown again.
''' </summary>
Public Class PanelTests

    <Fact>
    Public Sub ClickOnAnAlertsTitleOpensThePanelWindowOnItsLink()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                oService.Queue("ann", "chat", "New chat")
                .Tick(.Alert.mainTimer)
                Dim oPopup As NorbeLia.NotifyWindow = .OpenForm(Of NorbeLia.NotifyWindow)()
                Assert.Equal("New chat", .OnUi(Function() oPopup.Text))
                ' The event was queued with an empty link, so the address expected after the click
                ' is the event's url.
                .Raise(oPopup, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 20, 12, 0))
                Assert.True(.OnUi(Function() .Browser().Visible))
                Assert.Equal("http://127.0.0.1/chat", NorbeLia.Main.gURL)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub ThePanelOpensOnTheServicesAddressHidesOnCloseAndTurnsThePollAsync()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                oService.Admin("panel?url=http://127.0.0.1/panel/")
                .LogIn("ann", "pw")
                .OnUi(Sub() .Alert.mnuOpenWelbeRioCHAT.PerformClick())
                Dim oBrowser As NorbeLia.frmWebBrowser = .Browser()
                Assert.True(.OnUi(Function() oBrowser.Visible))
                Assert.Equal("http://127.0.0.1/panel/", NorbeLia.Main.gURL)

                oService.Queue("ann", "chat")
                .Tick(.Alert.mainTimer)
                ' Right after the tick no popup exists yet, because the poll's answer arrives
                ' later on the UI thread.
                Assert.Empty(.Popups())
                Program.WaitFor(Function() .Popups().Count = 1, "no alert from the async poll")
                Assert.True(.IsOnlineIcon())

                .OnUi(Sub() oBrowser.Close())
                ' Both must be false: the form is hidden, not disposed, so the menu can show the
                ' same instance again.
                Assert.False(.OnUi(Function() oBrowser.Visible Or oBrowser.IsDisposed))
                .OnUi(Sub() .Alert.mnuOpenWelbeRioCHAT.PerformClick())
                Assert.Same(oBrowser, .Browser())
                Assert.True(.OnUi(Function() oBrowser.Visible))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub HelpAndCreateAccountOpenThePanelWindowOnTheirAddresses()
        ' No service is started, because neither of these two addresses comes from an admin call.
        Using oProgram As New Program
            With oProgram
                .OnUi(Sub() .Alert.mnuHelp.PerformClick())
                Assert.True(.OnUi(Function() .Browser().Visible))
                Assert.Equal("http://www.zazachat.example/norbelia/", NorbeLia.Main.gURL)
                .Raise(.Alert.lnkCreateAccount, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(.Alert.lnkCreateAccount.Links(0)))
                Assert.Equal("http://www.zazachat.example/newaccount/", NorbeLia.Main.gURL)
            End With
        End Using
    End Sub
End Class
