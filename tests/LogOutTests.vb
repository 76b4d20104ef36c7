''' <summary>
''' Checks each way the operator goes offline: the Offline menu, the service's offline flag seen by
''' the next main poll, idle time past the log-off minutes, and Exit, each expected to leave the
''' tray icon offline. The extra timer is checked to follow the service's flag both ways, restarting
''' the main timer once back online. Exit ends the process, so it runs in a child process that
''' prints the icon state before picking Exit, and the parent checks the service flag after the
''' child ends.
''' </summary>
Public Class LogOutTests

    <Fact>
    Public Sub OfflineMenuAndTheServiceSettingOfflineLogOut()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                Dim iId As Integer = oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                .OnUi(Sub() .Alert.mnuOffline.PerformClick())
                Assert.False(oService.IsOnline(iId, "ann", "pw"))
                Assert.False(.IsOnlineIcon())
                Assert.False(.OnUi(Function() .Alert.mainTimer.Enabled))

                .OnUi(Sub() .Alert.mnuOnline.PerformClick())
                Assert.True(.IsOnlineIcon())
                oService.Admin("offline?user=ann")
                ' A single main poll must be enough for the program to see the flag.
                .Tick(.Alert.mainTimer)
                Assert.False(.IsOnlineIcon())
                Assert.False(.OnUi(Function() .Alert.mainTimer.Enabled))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub IdleLongerThanTheSetMinutesLogsOut()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                Dim iId As Integer = oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                .Tick(.Alert.mainTimer)
                Assert.True(.IsOnlineIcon())
                ' No input reaches the test's X server: its idle time passes 0 minutes.
                Threading.Thread.Sleep(1500)
                ' With a limit of 0 minutes, the idle time built up during the sleep trips the
                ' logout on the next poll.
                NorbeLia.Main.iLogOFFTime = 0
                .Tick(.Alert.mainTimer)
                Assert.False(oService.IsOnline(iId, "ann", "pw"))
                Assert.False(.IsOnlineIcon())
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TheIconFollowsTheServicesOnlineState()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                Assert.True(.OnUi(Function() .Alert.extraTimer.Enabled))
                Dim iId As Integer = oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                oService.Admin("offline?user=ann")
                .Tick(.Alert.extraTimer)
                Assert.False(.IsOnlineIcon())
                Assert.False(.OnUi(Function() .Alert.mainTimer.Enabled))
                ' Online again, as the web panel sets it.
                Using oPanel As New NorbeLia.zazachat.zazasoftware.NorbeLia
                    ' Sets the flag through the service's own web call, not through the program,
                    ' so only the extra timer's poll can notice it.
                    oPanel.LogMeOn(iId, "ann", "pw")
                End Using
                .Tick(.Alert.extraTimer)
                Assert.True(.IsOnlineIcon())
                Assert.True(.OnUi(Function() .Alert.mainTimer.Enabled))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub ExitLogsOutAndEndsTheProgram()
        Using oService As New Service
            Dim iId As Integer = oService.AddOperator("ann", "pw", "paid")
            ' Runs the child module's assembly under mono, passing the service port, user name and
            ' password as its arguments.
            Dim oInfo As New ProcessStartInfo("mono", """" & GetType(Child.ChildProgram).Assembly.Location & """ " & oService.Port & " ann pw")
            oInfo.UseShellExecute = False
            oInfo.RedirectStandardOutput = True
            Using oChild As Process = Process.Start(oInfo)
                ' ReadToEnd returns only once the child closes its output, so this blocks until
                ' the child exits.
                Dim sOutput As String = oChild.StandardOutput.ReadToEnd()
                Assert.True(oChild.WaitForExit(30000))
                Assert.Equal("online", sOutput.Trim())
            End Using
            Assert.False(oService.IsOnline(iId, "ann", "pw"))
        End Using
    End Sub
End Class

Namespace Child
    ''' <summary>
    ''' Started by ExitLogsOutAndEndsTheProgram as a process of its own, since Exit ends the process:
    ''' logs in, says whether the icon is online, then picks Exit.
    ''' </summary>
    Module ChildProgram
        Sub Main(ByVal args() As String)
            ' The child starts with none of the parent's static state, so it must point the
            ' program at the parent's service itself.
            NorbeLia.Tests.Service.PointAt(CInt(args(0)))
            Dim oProgram As New NorbeLia.Tests.Program(NorbeLia.Tests.Program.Quiet)
            oProgram.LogIn(args(1), args(2))
            Console.WriteLine(If(oProgram.IsOnlineIcon(), "online", "offline"))
            Console.Out.Flush()
            oProgram.OnUi(Sub() oProgram.Alert.mnuExit.PerformClick())
            ' If Exit left the process alive, it would print a second line after this wait, and
            ' the parent's exact match on "online" would reject it.
            Threading.Thread.Sleep(10000)
            Console.WriteLine("still running")
        End Sub
    End Module
End Namespace
