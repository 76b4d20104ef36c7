''' <summary>
''' Checks the first start with no settings file: the settings window and tray icon show, the
''' create-account link is visible, the stats box has a tooltip, and the log-off time defaults to
''' 30.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub WithoutSettingsTheSettingsWindowShowsWithTheCreateAccountLink()
        Using oProgram As New Program
            With oProgram
                Assert.True(.OnUi(Function() .Alert.Visible))
                Assert.True(.OnUi(Function() .Alert.lnkCreateAccount.Visible))
                Assert.True(.OnUi(Function() .Alert.nfiAlert.Visible))
                Assert.NotEqual("", .OnUi(Function() .Alert.WelbeRioToolTip.GetToolTip(.Alert.chkStats)))
                Assert.Equal("30", .OnUi(Function() .Alert.cmbLogOFFTime.Text))
            End With
        End Using
    End Sub
End Class
