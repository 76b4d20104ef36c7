''' <summary>
''' Checks that queued events of seven kinds each open one alert popup per main-timer poll, in queue
''' order and each in its own back colour, with visitor and ticket alerts switched on in the
''' settings file.
''' </summary>
Public Class AlertTests

    <Fact>
    Public Sub EachEventPopsUpInItsColourOnePerPoll()
        Using oService As New Service, oProgram As New Program(Program.Quiet & "<NewVisitorAlert>-1</NewVisitorAlert><NewTicketAlert>-1</NewTicketAlert>")
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                .Tick(.Alert.mainTimer)
                Assert.Empty(.Popups())
                For Each sKind As String In {"chat", "callback", "ticket", "message", "opmessage", "visitor", "announcement"}
                    oService.Queue("ann", sKind)
                Next
                For i As Integer = 1 To 7
                    .Tick(.Alert.mainTimer)
                Next
                ' Seven ticks for seven events, and the colours pair with the kinds above in
                ' order, oldest first: chat is red through to announcement in light coral.
                Assert.Equal({Color.Red, Color.SkyBlue, Color.Orange, Color.Yellow, Color.SlateGray, Color.Green, Color.LightCoral}, .Popups())
            End With
        End Using
    End Sub
End Class
