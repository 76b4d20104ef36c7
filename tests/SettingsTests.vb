''' <summary>
''' Checks the login form's Ok with settings. An empty password brings a warning and neither saves
''' the file nor logs in, while filled fields save the file and log in. Settings with missing fields
''' take defaults. With Remember unchecked, the saved file drops the user name, password and proxy
''' but keeps the other fields.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub OkWarnsOnAnEmptyFieldAndOtherwiseSavesTheSettingsAndLogsIn()
        Using oService As New Service, oProgram As New Program
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .OnUi(Sub() .Alert.txtUsername.Text = "ann")
                ' Posted without waiting, because the test must find and close the warning while
                ' the click is still under way.
                .Alert.BeginInvoke(New Action(Sub() .Alert.btnOk.PerformClick()))
                ' Finds the visible warning window by its title; it is run on the UI thread, as in
                ' the waits below.
                Dim Warning = Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "NorbeLia - Warning" AndAlso f.Visible)
                Program.WaitFor(Function() .OnUi(Warning) IsNot Nothing, "no warning")
                .OnUi(Sub() Warning().Close())
                Program.WaitFor(Function() .OnUi(Warning) Is Nothing, "the warning stayed")
                Assert.False(IO.File.Exists(Program.SettingsPath))
                Assert.False(.IsOnlineIcon())

                ' An empty settings folder is kept and the file written into it.
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Program.SettingsPath))
                .LogIn("ann", "pw")
                Assert.Contains("<Username>ann</Username>", IO.File.ReadAllText(Program.SettingsPath))
                Assert.True(.IsOnlineIcon())
            End With
        End Using
    End Sub

    <Fact>
    Public Sub MissingFieldsTakeDefaultsAndOkPurgesCredentialsAndProxyWhenNotRemembered()
        Using oService As New Service, oProgram As New Program(Program.Quiet & "<Username>ann</Username><Password>pw</Password><ProxyIP1>127</ProxyIP1><ProxyIP2>0</ProxyIP2><ProxyIP3>0</ProxyIP3><ProxyIP4>1</ProxyIP4><ProxyPort>" & oService.Port & "</ProxyPort><AutoOnline>0</AutoOnline><ShowStats>-1</ShowStats><RememberME>false</RememberME>")
            With oProgram
                Assert.Equal("ann", .OnUi(Function() .Alert.txtUsername.Text))
                ' The file has no log-off time, so 30 minutes is shown and also used.
                Assert.Equal("30", .OnUi(Function() .Alert.cmbLogOFFTime.Text))
                Assert.Equal(30, NorbeLia.Main.iLogOFFTime)
                Assert.True(.OnUi(Function() .Alert.chkTicketEvents.Checked))
                ' With their fields missing, ticket alerts default to on and visitor alerts to
                ' off.
                Assert.False(.OnUi(Function() .Alert.chkNewVisitorAlert.Checked))
                Assert.Equal("127", NorbeLia.Main.gProxyIP1)
                ' Checking "Remember me" keeps the password typed.
                .OnUi(Sub()
                          .Alert.txtPassword.Text = "pw"
                          .Alert.chkRememberMeHere.Checked = True
                      End Sub)
                Assert.Equal("pw", .OnUi(Function() .Alert.txtPassword.Text))

                ' Unchecking Remember makes Ok leave the credentials and proxy out of the saved
                ' file.
                .OnUi(Sub() .Alert.chkRemember.Checked = False)
                oService.AddOperator("ann", "pw", "paid")
                .LogIn("ann", "pw")
                Assert.True(.IsOnlineIcon())
                Dim sSaved As String = IO.File.ReadAllText(Program.SettingsPath)
                Assert.DoesNotContain("Username", sSaved)
                Assert.DoesNotContain("Password", sSaved)
                Assert.DoesNotContain("Proxy", sSaved)
                Assert.Contains("<ShowStats>-1</ShowStats>", sSaved)
                ' The user name box is also emptied after the login.
                Assert.Equal("", .OnUi(Function() .Alert.txtUsername.Text))
            End With
        End Using
    End Sub
End Class
