''' <summary>
''' Checks proxy handling. The first test shows that the proxy dialog's fields are used for the
''' login and kept in the saved settings. The second shows that AddProxy builds the web call's proxy
''' from the proxy globals. The first test gives the service's own address and port as the proxy, so
''' the login still reaches the service.
''' </summary>
Public Class ProxyTests

    <Fact>
    Public Sub TheProxyDialogsValuesAreUsedAndSavedWithTheSettings()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            With oProgram
                oService.AddOperator("ann", "pw", "paid")
                .Raise(.Alert.lnkProxy, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(.Alert.lnkProxy.Links(0)))
                Dim oDialog As NorbeLia.ProxySetup = .OpenForm(Of NorbeLia.ProxySetup)()
                .OnUi(Sub()
                          oDialog.txtProxyIP1.Text = "127"
                          oDialog.txtProxyIP2.Text = "0"
                          oDialog.txtProxyIP3.Text = "0"
                          oDialog.txtProxyIP4.Text = "1"
                          oDialog.txtProxyPort.Text = oService.Port.ToString
                          oDialog.btnOk.PerformClick()
                      End Sub)
                ' Ok is expected to close the dialog.
                Assert.Null(.OpenForm(Of NorbeLia.ProxySetup)())
                .LogIn("ann", "pw")
                Assert.True(.IsOnlineIcon())
                Assert.Contains("<ProxyIP1>127</ProxyIP1>", IO.File.ReadAllText(Program.SettingsPath))
                Assert.Contains("<ProxyPort>" & oService.Port & "</ProxyPort>", IO.File.ReadAllText(Program.SettingsPath))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub AddProxySetsTheAddressPortAndCredentials()
        Using oService As New Service, oProgram As New Program(Program.Quiet)
            Using oCall As New NorbeLia.zazachat.zazasoftware.NorbeLia
                NorbeLia.WebService.AddProxy(oCall)
                ' No proxy address has been set yet, so no proxy is attached.
                Assert.Null(oCall.Proxy)

                NorbeLia.Main.gProxyIP1 = "127" : NorbeLia.Main.gProxyIP2 = "0" : NorbeLia.Main.gProxyIP3 = "0" : NorbeLia.Main.gProxyIP4 = "1"
                ' A port that isn't a number is expected to be replaced by 80.
                NorbeLia.Main.gProxyPort = "none"
                ' With an empty domain, the default credentials are expected instead of this user
                ' name and password.
                NorbeLia.Main.gProxyUserName = "joe" : NorbeLia.Main.gProxyPassword = "secret" : NorbeLia.Main.gProxyDomain = ""
                NorbeLia.WebService.AddProxy(oCall)
                Assert.Equal("80", NorbeLia.Main.gProxyPort)
                ' The four parts join with dots into the loopback address, and 80 is the port put
                ' in place above.
                Assert.Equal(New Uri("http://127.0.0.1:80/"), CType(oCall.Proxy, Net.WebProxy).Address)
                Assert.Same(Net.CredentialCache.DefaultCredentials, oCall.Proxy.Credentials)

                NorbeLia.Main.gProxyDomain = "office"
                NorbeLia.WebService.AddProxy(oCall)
                Dim oCredential As Net.NetworkCredential = CType(oCall.Proxy.Credentials, Net.NetworkCredential)
                Assert.Equal({"joe", "secret", "office"}, {oCredential.UserName, oCredential.Password, oCredential.Domain})
                Assert.True(CType(oCall.Proxy, Net.WebProxy).BypassProxyOnLocal)

                ' A port out of range fails once, and the failure is reported once.
                NorbeLia.Main.gProxyPort = "70000"
                ' 70000 is above the largest TCP port, 65535.
                NorbeLia.WebService.AddProxy(oCall)
                Program.WaitFor(Function() oService.Lines().Exists(Function(l) l.EndsWith("| WebService.AddProxy")), "no error report")
                ' WaitFor first makes sure the report has arrived; Single then proves it was sent
                ' just once.
                Assert.Single(oService.Lines().FindAll(Function(l) l.EndsWith("| WebService.AddProxy")))
            End Using
        End Using
    End Sub
End Class
