''' <summary>
''' Checks that, with stats switched on, the first poll after login opens the stats window showing
''' today's and the last hour's counts for one visitor and two page views. Once the window is
''' hidden, a second poll straight away doesn't show it again.
''' </summary>
Public Class StatsTests

    <Fact>
    Public Sub ThePollShowsTodaysAndTheLastHoursStatsOnceAnHour()
        Using oService As New Service, oProgram As New Program(Program.Quiet & "<ShowStats>-1</ShowStats>")
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                For Each sKind As String In {"visitor", "pageview", "pageview"}
                    oService.Queue("ann", sKind)
                Next
                .Tick(.Alert.mainTimer)
                Dim oStats As NorbeLia.frmStats = .OpenForm(Of NorbeLia.frmStats)()
                Assert.True(.OnUi(Function() oStats.Visible))
                ' Chat sessions stay at 0, and the message label carries the operator's company
                ' name.
                Assert.Equal({"1", "2", "0", "Acme", "1", "2"}, .OnUi(Function() {oStats.lblVisitors.Text, oStats.lblPageViews.Text, oStats.lblChatSessions.Text, oStats.lblMessage.Text, oStats.lblVisitorsHour.Text, oStats.lblPageViewsHour.Text}))

                .OnUi(Sub() oStats.Hide())
                .Tick(.Alert.mainTimer)
                Assert.False(.OnUi(Function() oStats.Visible))
            End With
        End Using
    End Sub
End Class
