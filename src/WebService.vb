''' <summary>
''' Wraps the calls this program makes to the NorbeLia remote service. Most methods create a fresh
''' client, route it through AddProxy, send the operator ID with credentials passed through
''' EncryptText, and dispose the client in Finally. ValidateLogin must succeed first: it sets
''' gOperatorID and bLoggedIN, and the polling methods return False until bLoggedIN is set. A
''' positive poll writes the shared link and sound globals and then calls Notify, so the
''' notification reads values that were just set. Errors go to LogError, which reports them to the
''' same service, and the two asynchronous methods use module flags to mark a request in flight.
''' </summary>
Friend Module WebService

    ''' <summary>
    ''' Marks whether an asynchronous request is in flight. iAsyncState covers the chat, call and
    ''' ticket poll, and iOnlineAsyncState covers the online check.
    ''' </summary>
    Private Enum AsyncState
        Started
        Completed
    End Enum
    ''' <summary>
    ''' Cached address of the operator panel. An empty string means it has not been fetched yet.
    ''' WelbeRioCHATLogin fills it on its first online call, and GetCurrentVersion refreshes it on
    ''' each online call.
    ''' </summary>
    Public gOPanelURL As String = ""
    Private iAsyncState As AsyncState = AsyncState.Completed
    Private iOnlineAsyncState As AsyncState = AsyncState.Completed
    Private bReportingProxyError As Boolean = False

    ''' <summary>
    ''' Applies the user's proxy settings to a client before it makes any request. With no first
    ''' address part set, the client is left unchanged.
    ''' </summary>
    Public Sub AddProxy(ByRef oZService As zazachat.zazasoftware.NorbeLia)
        Dim NetCred As System.Net.NetworkCredential
        Dim WebProxy As System.Net.WebProxy
        Try
            ' Appending "" turns a Nothing value into an empty string, so a missing setting counts
            ' as "no proxy" and does not throw.
            If Len(gProxyIP1 & "") > 0 Then
                ' A blank or non-numeric port falls back to 80. A numeric port too large for
                ' Integer still throws in the CType below and is handled by the Catch.
                If Not IsNumeric(gProxyPort) Then gProxyPort = "80"
                Dim sProxy As String
                sProxy = gProxyIP1 & "." & gProxyIP2 & "." & gProxyIP3 & "." & gProxyIP4
                ' Explicit credentials are used only when user name, password and domain are all
                ' non-empty. If any one is blank, the Else branch uses the process's default
                ' credentials instead. Local addresses bypass the proxy only in this branch.
                If Not gProxyUserName = "" And Not gProxyPassword = "" And Not gProxyDomain = "" Then
                    NetCred = New System.Net.NetworkCredential(gProxyUserName, gProxyPassword, gProxyDomain)
                    WebProxy = New System.Net.WebProxy(sProxy, CType(gProxyPort, Integer))
                    WebProxy.BypassProxyOnLocal = True
                    WebProxy.Credentials = NetCred
                Else
                    WebProxy = New System.Net.WebProxy(sProxy, CType(gProxyPort, Integer))
                    WebProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                End If
                ' PreAuthenticate sends the credentials with the first request instead of waiting
                ' for a challenge, and redirects are followed automatically.
                oZService.Proxy = WebProxy
                oZService.PreAuthenticate = True
                oZService.AllowAutoRedirect = True
            End If

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller goes on with the service as it
            ' stands. The report's own AddProxy fails the same way and is not reported again.
            If Not bReportingProxyError Then
                bReportingProxyError = True
                Dim sSource As String = ex.Source.ToString & " | WebService.AddProxy"
                LogError("Alerter", ex.ToString, ex.Message.ToString, sSource)
                bReportingProxyError = False
            End If
        Finally
            NetCred = Nothing
            WebProxy = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Signs the operator in and reports the outcome through iStatus: 1 means no stored
    ''' credentials, 5 means offline, 3 means signed in, 2 means the service returned zero, -2 means
    ''' the service returned -1, -1 means any other negative, and 4 means an exception. It returns
    ''' True only for status 3.
    ''' </summary>
    Public Function ValidateLogin(ByRef iStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Dim sURL As String = ""
        Dim sLinkText As String = ""
        Dim sLabelText As String = ""
        Try
            ' Checked before any network work, so missing credentials never reach the service.
            If gUserName = "" Or gPassword = "" Then
                iStatus = 1
                Return False
            End If
            If IsConnectionAvailable() Then
                AddProxy(oService)
                ' The service returns the operator ID and also fills sURL, sLabelText and
                ' sLinkText through its arguments. Only the rejection branches below copy those
                ' values into the globals.
                gOperatorID = oService.ZValidateLogin(EncryptText(gUserName, "<encryption-key>"), EncryptText(gPassword, "<encryption-key>"), sURL, sLabelText, sLinkText)
                ' A positive ID also becomes gOperatorID. The status calls and polls in this
                ' module send that ID with every request.
                If gOperatorID > 0 Then
                    iStatus = 3
                    bLoggedIN = True
                    Return True
                ElseIf gOperatorID = -1 Then
                    gURL = sURL
                    gLinkText = sLinkText
                    gLabelText = sLabelText
                    iStatus = -2
                    bLoggedIN = False
                    Notify(NotificationType.NewChat)
                    Return False
                ElseIf gOperatorID < 0 Then
                    iStatus = -1
                    gClientID = oService.GetClientID(gUserName)
                    bLoggedIN = False
                    gURL = sURL
                    gLinkText = sLinkText
                    gLabelText = sLabelText
                    Notify(NotificationType.NewChat)
                    Return False
                Else
                    iStatus = 2
                    bLoggedIN = False
                    Return False
                End If
            Else
                iStatus = 5
                Return False
            End If
        Catch ex As Exception
            ' The error is written both to a local Errors.txt under the user's local application
            ' data folder and to the remote log. If the remote log cannot be reached, the local
            ' file still holds the record.
            Dim sSource As String = ex.Source.ToString & " | WebService.ValidateLogin"
            WindowsObjects.LogWrite(sSource & " ||| " & ex.Message.ToString, Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\WelbeRioSoftware\Errors.txt")
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
            iStatus = 4
            Return False
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens the operator panel in the embedded browser. The method never sets its result, so it
    ''' returns False both on success and on error.
    ''' </summary>
    Public Function WelbeRioCHATLogin() As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If IsConnectionAvailable() Then
                ' The panel address is fetched at most once while the cache holds a value;
                ' GetCurrentVersion can also fill it.
                If gOPanelURL = "" Then
                    AddProxy(oService)
                    gOPanelURL = oService.MyOperatorsPanel
                End If
                ' If the service returned an empty address, a fixed console address is used
                ' instead. The offline branch below uses the same address, but IENavigate checks
                ' the connection again and does nothing when offline.
                If Not gOPanelURL = "" Then
                    IENavigate(gOPanelURL)
                Else
                    IENavigate("http://www.chatvendor.example/livechatclient/console/")
                End If
            Else
                IENavigate("http://www.chatvendor.example/livechatclient/console/")
            End If

        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.WelbeRioCHATLogin"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
            Return False
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shows gURL in frmWebBrowser. No value is assigned, so the function always returns False. The
    ''' address is stored in gURL only when a connection is available.
    ''' </summary>
    Public Function IENavigate(ByVal sUrl As String) As Boolean
        Try
            If IsConnectionAvailable() Then
                ' Navigate Control to another page
                gURL = sUrl
                ' When the browser window is already open, the current process is brought to the
                ' front and the address is loaded there instead of opening a second window.
                If IsWelbeRioWEBOpen("main operator panel", True, False) Then
                    AppActivate(Process.GetCurrentProcess().Id)
                    ' The test is case-insensitive because the title is lowered before the Like
                    ' pattern. For example, a title "Main Operator Panel" matches, so the visitors
                    ' element is clicked instead of reloading the page.
                    If Not frmWebBrowser.Text.ToLower Like "*operator panel*" Then
                        frmWebBrowser.wbOperator.Navigate(gURL)
                    Else
                        frmWebBrowser.wbOperator.Document.All.Item("visitors").InvokeMember("click")
                    End If
                Else
                    ' When the window is not open, it is shown and restored if minimized. This
                    ' branch does not call Navigate itself.
                    frmWebBrowser.Show()
                    If frmWebBrowser.WindowState = FormWindowState.Minimized Then
                        frmWebBrowser.WindowState = FormWindowState.Normal
                    End If
                End If
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.IENavigate"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        End Try
    End Function


    ''' <summary>
    ''' Handles the reply to IsOperatorOnlineAsync. A result of 0 logs the operator out through
    ''' frmAlert.
    ''' </summary>
    Private Sub IsOperatorOnlineCompleted(ByVal sender As Object, ByVal args As zazachat.zazasoftware.IsOperatorOnlineCompletedEventArgs)
        Dim iStatus As Integer = 0
        Try
            ' The flag is cleared before the result is read, so a failed or cancelled call still
            ' lets the next check start.
            iOnlineAsyncState = AsyncState.Completed
            ' Reading Result on a failed or cancelled call raises the stored error. The Catch then
            ' only clears the flag, so a failed check never logs the operator out.
            iStatus = CInt(args.Result)
            If iStatus = 0 Then
                frmAlert.LogOut()
            End If
        Catch ex As Exception
            iOnlineAsyncState = AsyncState.Completed
        End Try
    End Sub

    ''' <summary>
    ''' Starts a non-blocking online check whose reply arrives in IsOperatorOnlineCompleted.
    ''' </summary>
    Public Sub IsOperatorOnlineAsync()
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            ' If the previous check is still marked as started, this call clears the flag and
            ' returns without sending a request, so the next call will send one. If starting a
            ' request throws after the flag is set, the flag stays Started until such a call
            ' clears it.
            If iOnlineAsyncState = AsyncState.Started Then
                iOnlineAsyncState = AsyncState.Completed
                oService.Abort()
                Exit Sub
            End If
            If IsConnectionAvailable() Then
                AddProxy(oService)
                ' The flag is set before the handler is attached and the request is sent, so a
                ' reply that arrives quickly still clears it.
                iOnlineAsyncState = AsyncState.Started
                AddHandler oService.IsOperatorOnlineCompleted, AddressOf IsOperatorOnlineCompleted
                oService.IsOperatorOnlineAsync(gOperatorID, _
                                                  EncryptText(gUserName, "<encryption-key>"), _
                                                  EncryptText(gPassword, "<encryption-key>"))
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.IsOperatorOnline"
            LogError("norbelia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Blocking online check. Offline it returns False. On an exception it sets iStatus to 13 and
    ''' returns True, so an error does not read as "offline".
    ''' </summary>
    Public Function IsOperatorOnline(ByRef iStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If IsConnectionAvailable() Then
                AddProxy(oService)
                Return oService.IsOperatorOnline(gOperatorID, _
                                                  EncryptText(gUserName, "<encryption-key>"), _
                                                  EncryptText(gPassword, "<encryption-key>"))
            Else
                Return False
            End If

        Catch ex As Exception
            ' iStatus is written only on this error path. On success or offline it keeps the value
            ' the caller passed in.
            iStatus = 13
            Dim sSource As String = ex.Source.ToString & " | WebService.IsOperatorOnline"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
            Return True
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Blocking poll for new chats. It returns True only when the service returns a positive count.
    ''' Offline it sets iSpecialStatus to 13 and returns False. On an exception iSpecialStatus stays
    ''' 0 and the result is False.
    ''' </summary>
    Public Function HasNewChatters(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            ' Each poll method exits before touching the network until ValidateLogin has set
            ' bLoggedIN.
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                Dim iChat As Double = oService.HasNewChatters(gOperatorID, gURL, gLabelText, _
                                                                      gLinkText, _
                                                                      EncryptText(gUserName, "<encryption-key>"), _
                                                                      EncryptText(gPassword, "<encryption-key>"))
                ' The link type and sound are set before Notify, which runs afterwards and can
                ' read them. The same order is kept in every poll below.
                If iChat > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    Notify(NotificationType.NewChat)
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewChatters"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Handles the reply to HasNewChatsCallsTicketsAsync. The link fields come from the event
    ''' arguments and are stored before notifying. Result 1 raises NewChat, 2 raises Callback, 3
    ''' raises OpToOp, and any value above 3 raises Ticket only when gNewTicketAlert is non-zero.
    ''' </summary>
    Private Sub HasNewChatsCallsTicketsCompleted(ByVal sender As Object, ByVal args As zazachat.zazasoftware.HasNewChatsCallsTicketsCompletedEventArgs)
        Dim iAction As Integer = 0
        Try
            iAsyncState = AsyncState.Completed
            ' Reading Result on a failed call throws. The empty Catch swallows that, so a failed
            ' poll shows nothing, though the flag was already cleared above.
            iAction = CInt(args.Result)
            If iAction > 0 Then
                gURL = args.sURL
                gLabelText = args.sLabelText
                gLinkText = args.sLinkText
                gLinkType = LinkType.WelbeRioCHAT
                gAlertWav = AlertWav.Space
                If iAction = 1 Then
                    Notify(NotificationType.NewChat)
                ElseIf iAction = 2 Then
                    Notify(NotificationType.Callback)
                ElseIf iAction = 3 Then
                    Notify(NotificationType.OpToOp)
                ElseIf iAction > 3 And Not gNewTicketAlert = 0 Then
                    Notify(NotificationType.Ticket)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a non-blocking combined poll. It follows the same flag rules as IsOperatorOnlineAsync
    ''' and also stops when the operator is not signed in.
    ''' </summary>
    Public Sub HasNewChatsCallsTicketsAsync()
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            ' Either a signed-out operator or a poll still marked as in flight makes this call
            ' clear the flag and return without polling.
            If (Not bLoggedIN) Or iAsyncState = AsyncState.Started Then
                iAsyncState = AsyncState.Completed
                oService.Abort()
                Exit Sub
            End If

            If IsConnectionAvailable() Then
                AddProxy(oService)
                ' Set before the request so the completion handler can reset it.
                iAsyncState = AsyncState.Started
                AddHandler oService.HasNewChatsCallsTicketsCompleted, AddressOf HasNewChatsCallsTicketsCompleted
                oService.HasNewChatsCallsTicketsAsync(gOperatorID, gURL, gLabelText, _
                                                                      gLinkText, _
                                                                      EncryptText(gUserName, "<encryption-key>"), _
                                                                      EncryptText(gPassword, "<encryption-key>"))
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewChatsCallsTicketsAsync"
            LogError("Alerter", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Blocking version of the combined poll. Unlike the completion handler, it does not read the
    ''' returned link fields and maps any result above 2, including 3, to Ticket. It returns True
    ''' for any positive result, even when the ticket setting suppresses the notification.
    ''' </summary>
    Public Function HasNewChatsCallsTickets(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Dim iAction As Integer = 0
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                ' The Timeout property counts milliseconds, so this poll gives up after 10
                ' seconds. The other blocking calls keep the client's default.
                oService.Timeout = 10000
                iAction = CInt( _
                oService.HasNewChatsCallsTickets(gOperatorID, _
                                                  gURL, _
                                                  gLabelText, _
                                                  gLinkText, _
                                                  EncryptText(gUserName, "<encryption-key>"), _
                                                  EncryptText(gPassword, "<encryption-key>")))
                ' For example, result 2 raises Callback and returns True, and result 0 returns
                ' False without changing the link globals.
                If iAction > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    If iAction = 1 Then
                        Notify(NotificationType.NewChat)
                    ElseIf iAction = 2 Then
                        Notify(NotificationType.Callback)
                    ElseIf iAction > 2 And Not gNewTicketAlert = 0 Then
                        Notify(NotificationType.Ticket)
                    End If
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewChatsCallsTickets"
            LogError("Alerter", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Polls for new chatter messages and raises a Response notification when the returned count is
    ''' positive. The status and return rules match HasNewChatters.
    ''' </summary>
    Public Function HasNewChatterMessages(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                Dim iChatterMessages As Double = oService.HasNewChatterMessages(gOperatorID, gURL, gLabelText, _
                                                                      gLinkText, _
                                                                      EncryptText(gUserName, "<encryption-key>"), _
                                                                      EncryptText(gPassword, "<encryption-key>"))
                If iChatterMessages > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    Notify(NotificationType.Response)
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewChatterMessages"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Polls for operator-to-operator messages and raises OpToOp when the count is positive. The
    ''' status and return rules match HasNewChatters.
    ''' </summary>
    Public Function HasNewOperatorMessages(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                Dim iOperatorMessages As Double = oService.HasNewOperatorMessages(gOperatorID, gURL, gLabelText, _
                gLinkText, _
                EncryptText(gUserName, "<encryption-key>"), _
                EncryptText(gPassword, "<encryption-key>"))
                If iOperatorMessages > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    Notify(NotificationType.OpToOp)
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewOperatorMessages"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Polls for announcements and raises Announcement when the count is positive. The label and
    ''' URL arguments are passed in this order here, which differs from the other polls.
    ''' </summary>
    Public Function HasNewAnnouncements(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                Dim iAnn As Double = oService.HasNewAnnouncements(gOperatorID, gLabelText, gURL, gLinkText, _
                                                                        EncryptText(gUserName, "<encryption-key>"), _
                                                                        EncryptText(gPassword, "<encryption-key>"))
                If iAnn > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    Notify(NotificationType.Announcement)
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewAnnouncements"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Detects a new visitor by comparing the value the service returns with the one seen last
    ''' time, not by a count.
    ''' </summary>
    Public Function HasNewVisitors(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Dim iVisitor As Double = 0.0

        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                iVisitor = oService.HasNewVisitors(gOperatorID, gLastVisitorGUID, gURL, gLabelText, gLinkText, _
                        EncryptText(gUserName, "<encryption-key>"), _
                        EncryptText(gPassword, "<encryption-key>"))

                ' A stored value of 0.0 means nothing has been seen yet, so the first poll only
                ' records a value. For example, with 0.0 stored and 57 returned, nothing is
                ' raised; a later 58 raises NewVisitor, and a repeated 58 does not.
                If iVisitor <> gLastVisitorGUID And gLastVisitorGUID <> 0.0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Bells
                    Notify(NotificationType.NewVisitor)
                    HasNewVisitors = True
                Else
                    HasNewVisitors = False
                End If
                ' Stored after every successful call, whether or not it alerted, so each value
                ' alerts at most once in a row.
                gLastVisitorGUID = iVisitor
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasNewVisitors"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Polls for callback requests and raises Callback when the count is positive. The status and
    ''' return rules match HasNewChatters.
    ''' </summary>
    Public Function HasCallsRequested(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                Dim iCallback As Double = oService.HasCallsRequested(gOperatorID, gURL, gLabelText, gLinkText, _
                                                                      EncryptText(gUserName, "<encryption-key>"), _
                                                                      EncryptText(gPassword, "<encryption-key>"))
                If iCallback > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    Notify(NotificationType.Callback)
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasCallsRequested"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Polls for new tickets and raises Ticket when the count is positive. Unlike the combined
    ''' poll, it does not check gNewTicketAlert.
    ''' </summary>
    Public Function HasTickets(ByRef iSpecialStatus As Integer) As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                iSpecialStatus = 0
                AddProxy(oService)
                Dim iTicket As Double = oService.HasNewTickets(gOperatorID, gURL, gLabelText, gLinkText, _
                                                                    EncryptText(gUserName, "<encryption-key>"), _
                                                                   EncryptText(gPassword, "<encryption-key>"))
                If iTicket > 0 Then
                    gLinkType = LinkType.WelbeRioCHAT
                    gAlertWav = AlertWav.Space
                    Notify(NotificationType.Ticket)
                    Return True
                Else
                    Return False
                End If
            Else
                iSpecialStatus = 13
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.HasTickets"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sets the operator's status to offline on the service. It returns True only when signed in,
    ''' online and the call did not throw. Otherwise it returns False and bOnline is left unchanged.
    ''' </summary>
    Public Function LogMeOff() As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                AddProxy(oService)
                oService.LogMeOff(gOperatorID, _
                                    EncryptText(gUserName, "<encryption-key>"), _
                                      EncryptText(gPassword, "<encryption-key>"))
                ' bOnline changes only after the remote call returns, so a failed call leaves the
                ' local state as it was.
                LogMeOff = True
                bOnline = False
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.LogMeOff"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of LogMeOff that marks the operator online. It follows the same return and
    ''' bOnline rules.
    ''' </summary>
    Public Function LogMeOn() As Boolean
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If Not bLoggedIN Then Return False
            If IsConnectionAvailable() Then
                AddProxy(oService)
                oService.LogMeOn(gOperatorID, _
                                    EncryptText(gUserName, "<encryption-key>"), _
                                      EncryptText(gPassword, "<encryption-key>"))
                LogMeOn = True
                bOnline = True
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.LogMeOn"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    Public Function GetCurrentVersion() As String
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If IsConnectionAvailable() Then
                AddProxy(oService)
                ' Also refreshes the cached panel address used by WelbeRioCHATLogin. Offline,
                ' nothing is fetched and Nothing is returned.
                GetCurrentVersion = oService.GetCurrentVersion
                gOPanelURL = oService.MyOperatorsPanel
            End If
        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.GetCurrentVersion"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sends an error report to the service, tagged with the operator ID. It is called from the
    ''' Catch blocks throughout the module, including AddProxy's.
    ''' </summary>
    Public Sub LogError(ByVal app As String, ByVal errn As String, ByVal errdesc As String, ByVal notes As String)
        ' Any failure in the report is ignored and execution goes on. An error report therefore
        ' never raises a new error into the Catch block that called it.
        On Error Resume Next
        If IsConnectionAvailable() Then
            Dim oService As New zazachat.zazasoftware.NorbeLia
            AddProxy(oService)
            ' The operator ID comes first. For example, ID 42 and notes "x | WebService.Foo" give
            ' "42 ____ x | WebService.Foo"; before sign-in the ID is whatever gOperatorID holds.
            Dim sNotes As String = gOperatorID.ToString & " ____ " & notes
            oService.LogError(app, errn, errdesc, sNotes)
            oService.Dispose()
            oService = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Fetches today's and the last hour's statistics, shows them on frmStats and reads them aloud.
    ''' The function never assigns a result, so it returns Nothing.
    ''' </summary>
    Public Function TodayStats() As String
        Dim oService As New zazachat.zazasoftware.NorbeLia
        Try
            If IsConnectionAvailable() Then
                AddProxy(oService)
                ' The counters and the company name are reset before the request. The labels below
                ' show whatever these globals hold after TodaysStats returns.
                gVisitors = 0
                gPageViews = 0
                gChatSessions = 0
                gCalls = 0
                gTickets = 0

                gVisitorsHour = 0
                gPageViewsHour = 0
                gChatSessionsHour = 0
                gCallsHour = 0
                gTicketsHour = 0

                gCompanyName = ""
                ' The current local time is sent along with the operator ID and credentials.
                oService.TodaysStats(gOperatorID, Now, _
                                     EncryptText(gUserName, "<encryption-key>"), _
                                     EncryptText(gPassword, "<encryption-key>"), _
                                     gVisitors, gPageViews, gChatSessions, gCalls, _
                                     gTickets, gCompanyName, gVisitorsHour, gPageViewsHour, _
                                     gChatSessionsHour, gCallsHour, gTicketsHour)
                ' Label texts are assigned from the numeric globals and converted to strings
                ' implicitly. gCompanyName gets "" appended so a Nothing value shows as empty.
                frmStats.lblVisitors.Text = gVisitors
                frmStats.lblPageViews.Text = gPageViews
                frmStats.lblChatSessions.Text = gChatSessions
                frmStats.lblCallRequests.Text = gCalls
                frmStats.lblTroubleTickets.Text = gTickets
                frmStats.lblMessage.Text = gCompanyName & ""

                frmStats.lblVisitorsHour.Text = gVisitorsHour
                frmStats.lblPageViewsHour.Text = gPageViewsHour
                frmStats.lblChatSessionsHour.Text = gChatSessionsHour
                frmStats.lblCallRequestsHour.Text = gCallsHour
                frmStats.lblTicketsHour.Text = gTicketsHour
                AlignOverTray(frmStats)
                ' DoEvents lets pending window messages run before and after Show, so the form is
                ' placed over the tray and painted before speech is queued.
                Application.DoEvents()
                frmStats.Show()
                Application.DoEvents()
                ' Each phrase is passed the asynchronous speech flag, so the calls return at once
                ' while the phrases are spoken in the order queued: each heading is followed by
                ' its number, today's figures come first and the last-hour figures follow.
                Speak("WelbeRioChat Today's Stats", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("for " & frmStats.lblMessage.Text, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Visitors", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gVisitors.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Page Views", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gPageViews.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Chat Sessions", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gChatSessions.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Callbacks Requested", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gCalls.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Support Tickets", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gTickets.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)

                Speak("Last Hour Stats", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Visitors", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gVisitorsHour.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Page Views", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gPageViewsHour.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Chat Sessions", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gChatSessionsHour.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Callbacks Requested", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gCallsHour.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak("Support Tickets", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                Speak(gTicketsHour.ToString, SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)

                Speak("Next Stats broadcast in 60 minutes", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
            End If

        Catch ex As Exception
            Dim sSource As String = ex.Source.ToString & " | WebService.TodayStats"
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, sSource)
        Finally
            If Not oService Is Nothing Then oService.Dispose()
            oService = Nothing
        End Try
    End Function

End Module
