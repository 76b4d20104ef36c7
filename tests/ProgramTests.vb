''' <summary>
''' Covers three program-wide behaviours: a voice alert that can't speak loads the wave sound
''' instead, a service version newer than the program pops up a download notice on the next
''' going-online, and errors are reported to the service or, failing that, written to Errors.txt
''' beside the settings.
''' </summary>
Public Class ProgramTests

    <Fact>
    Public Sub AVoiceAlertFallsBackToTheWavWhenSpeakFails()
        Using oProgram As New Program(Program.Quiet)
            Dim oPlayer As Media.SoundPlayer = CType(Program.Field(GetType(NorbeLia.Sound), "oPlayer", Program.Field(GetType(NorbeLia.Main), "oSound")), Media.SoundPlayer)
            ' With the stream cleared, a non-null stream afterwards shows that the fallback loaded
            ' a sound.
            oPlayer.Stream = Nothing
            NorbeLia.Main.gAlertType = NorbeLia.Main.AlertType.Voice
            NorbeLia.Main.bSpeechAvailable = True
            ' The voice is a bare object with no speech members, so the speak step fails.
            NorbeLia.Main.oVoice = New Object
            oProgram.OnUi(Sub() NorbeLia.Main.NotifySound())
            Assert.NotNull(oPlayer.Stream)
        End Using
    End Sub

    <Fact>
    Public Sub AnOutOfDateVersionPopsUpTheDownloadLinkAfterLogIn()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                ' The first three characters of the program's own version, so the first login
                ' finds the program current.
                oService.Admin("version?value=" & Left(Application.ProductVersion, 3))
                .LogIn("ann", "pw")
                Assert.Empty(.Popups())
                .OnUi(Sub() .Alert.mnuOffline.PerformClick())
                oService.Admin("version?value=9.9")
                .OnUi(Sub() .Alert.mnuOnline.PerformClick())
                Assert.Equal({Color.Red}, .Popups())
                Assert.Equal("Please download new version", .OnUi(Function() .OpenForm(Of NorbeLia.NotifyWindow)().Text))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub HandledErrorsAreReportedAndAFailedLogInCheckIsWrittenToErrorsTxt()
        ' A settings file cut off after an opening tag is malformed XML, so reading it raises the
        ' error that gets reported.
        Using oService As New Service, oProgram As New Program(Program.Quiet & "<Username>")
            Program.WaitFor(Function() oService.Lines().Exists(Function(l) l.StartsWith("LogError: NorbeLia |") AndAlso l.EndsWith("| 0 ____ System.Xml | frmAlert.GetSettings")), "no error report")
        End Using
        Using oProgram As New Program(Program.Quiet)
            ' Nothing listens on the new port, so the login check fails and its error goes to the
            ' file.
            Service.PointAt(Service.FreePort())
            oProgram.LogIn("ann", "pw")
            Assert.Contains("WebService.ValidateLogin", IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(Program.SettingsPath), "Errors.txt")))
        End Using
    End Sub
End Class
