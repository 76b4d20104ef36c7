Imports System.IO
Imports NorbeLia.WindowsObjects
Imports SpeechLib


Public Class frmAlert

    ''' <summary>
    ''' Selects the tray icon and status text in SwitchIcon: only LoggedOFF gets the offline icon,
    ''' and any other value, including values outside the enum, falls to the online branch.
    ''' </summary>
    Private Enum IconType
        LoggedON = 1
        LoggedOFF = 2
    End Enum
    ''' <summary>
    ''' Full path of the settings XML file in the per-user local application data folder;
    ''' GetSettings reads it, and btnOk_Click either rewrites it or blanks credential and proxy
    ''' columns in it.
    ''' </summary>
    Private ConfigPathname As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\WelbeRioSoftware\NorbeLia.Settings"
    ''' <summary>
    ''' Parent folder of the settings file, ending in a backslash; btnOk_Click creates it on first
    ''' save, because WriteXml fails if the folder does not exist.
    ''' </summary>
    Private ConfigDirname As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\WelbeRioSoftware\"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Sets the tray icon and its tooltip text together. extraTimer_Tick decides whether a switch
    ''' is needed by comparing this exact text, uppercased, so any wording change here must be made
    ''' there too. Failures are logged through WebService.LogError and not rethrown, so callers
    ''' carry on with whatever icon was showing.
    ''' </summary>
    Private Sub SwitchIcon(ByVal iIconType As IconType)
        Try

            'Assignment of an icon should be before the text assignment. Otherwise text does not appear.
            If iIconType = IconType.LoggedOFF Then
                nfiAlert.Icon = Main.GetEmbeddedIcon("zazax1.ico")
                nfiAlert.Text = "WelbeRioChat (" & Main.gUserName & ") - Offline"
            Else
                nfiAlert.Icon = Main.GetEmbeddedIcon("welberio.ico")
                nfiAlert.Text = "WelbeRioChat (" & Main.gUserName & ") - Online"
            End If
        Catch ex As Exception
            'Catch Exception here
            Dim sMessage As String
            sMessage = ex.Source.ToString() & " | frmAlert.SwitchIcon"
            WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the form to a fixed 264 by 376 size before AlignOverTray is called with it, so the
    ''' tray alignment is done with the final dimensions; Visible is set first so a form that Load
    ''' hid is shown again.
    ''' </summary>
    Public Sub ShowMe()
        Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.Width = 264
        Me.Height = 376

        AlignOverTray(Me)

        Me.Show()
    End Sub

    ''' <summary>
    ''' The Settings menu item only reopens the settings form; nothing is reloaded from disk, so
    ''' unsaved edits from an earlier visit stay in the controls.
    ''' </summary>
    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        ShowMe()
    End Sub

    ''' <summary>
    ''' LogIn already switches the icon, timer and status message on failure, so there is nothing
    ''' left for this handler to do.
    ''' </summary>
    Private Sub mnuOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnline.Click
        If LogIn() = False Then
            Exit Sub
        End If
    End Sub

    Private Sub mnuOffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOffline.Click
        If LogOut() = False Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The End statement stops the process at once, so LogOut is called first and the tray icon is
    ''' hidden by hand to avoid a stale icon left in the notification area.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        LogOut()
        nfiAlert.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Loads the first row of the Main table from the settings file into both the form controls and
    ''' the shared Main globals. Each column is applied only when not null; for some columns a null
    ''' falls back to a default, for others the control keeps its designer value. When the file is
    ''' missing, only the idle time, voice and alert type get defaults. Any exception is logged and
    ''' the remaining columns are skipped.
    ''' </summary>
    Private Sub GetSettings()
        Dim dsSettings As Settings
        Dim settingsmainRow As Settings.MainRow
        Dim sMessage As String

        dsSettings = New Settings
        Try
            Dim myfile As New FileInfo(ConfigPathname)
            If myfile.Exists Then
                ' IgnoreSchema reads the XML data against the typed dataset's own schema, so
                ' elements that do not match its columns are dropped rather than failing the read.
                dsSettings.ReadXml(ConfigPathname, System.Data.XmlReadMode.IgnoreSchema)
                ' An existing file with no rows leaves every control and global untouched, not
                ' even the defaults of the missing-file branch.
                If dsSettings.Main.Rows.Count > 0 Then
                    settingsmainRow = dsSettings.Main.Rows(0)
                    If settingsmainRow.IsUsernameNull = False Then
                        'UserName
                        txtUsername.Text = Security.DecryptText(settingsmainRow.Username, "ENCRYPTION_KEY_PLACEHOLDER")
                        ' The global takes the decrypted text from the textbox, so the in-memory
                        ' credentials are always plain text.
                        Main.gUserName = Me.txtUsername.Text
                    End If
                    If settingsmainRow.IsPasswordNull = False Then
                        'Password
                        txtPassword.Text = Security.DecryptText(settingsmainRow.Password, "ENCRYPTION_KEY_PLACEHOLDER")
                        Main.gPassword = Me.txtPassword.Text
                    End If
                    ' Idle logout time is in minutes; mainTimer_Tick multiplies it by 60, so the
                    ' default of 30 means logout after more than 1800 seconds without input.
                    If settingsmainRow.IsLogOFFTimeNull = False Then
                        'Logoff Time
                        cmbLogOFFTime.Text = settingsmainRow.LogOFFTime
                        ' CInt throws on non-numeric text, which jumps to the Catch and leaves
                        ' every later column unread.
                        Main.iLogOFFTime = CInt(cmbLogOFFTime.Text)
                    Else
                        cmbLogOFFTime.Text = 30
                        Main.iLogOFFTime = 30
                    End If
                    ' A null RememberME leaves the checkbox at its designer default and
                    ' bRememberME at its previous value.
                    If settingsmainRow.IsRememberMENull = False Then
                        'Remember me
                        chkRememberMeHere.Checked = settingsmainRow.RememberME
                        bRememberME = settingsmainRow.RememberME
                    End If
                    ' Proxy values go only into globals, not onto this form; they are edited in
                    ' the ProxySetup form and written back from the globals when settings are
                    ' saved.
                    If settingsmainRow.IsProxyUserNameNull = False Then
                        gProxyUserName = settingsmainRow.ProxyUserName
                    End If
                    If settingsmainRow.IsProxyPasswordNull = False Then
                        gProxyPassword = settingsmainRow.ProxyPassword
                    End If
                    If settingsmainRow.IsProxyDomainNull = False Then
                        gProxyDomain = settingsmainRow.ProxyDomain
                    End If
                    If settingsmainRow.IsProxyPortNull = False Then
                        gProxyPort = settingsmainRow.ProxyPort
                    End If
                    If settingsmainRow.IsProxyIP1Null = False Then
                        gProxyIP1 = settingsmainRow.ProxyIP1
                    End If
                    If settingsmainRow.IsProxyIP2Null = False Then
                        gProxyIP2 = settingsmainRow.ProxyIP2
                    End If
                    If settingsmainRow.IsProxyIP3Null = False Then
                        gProxyIP3 = settingsmainRow.ProxyIP3
                    End If
                    If settingsmainRow.IsProxyIP4Null = False Then
                        gProxyIP4 = settingsmainRow.ProxyIP4
                    End If

                    ' The voice index is applied only when Load has already filled cboVOX with
                    ' installed voices, which is why GetSettings must run after the enumeration.
                    ' An index past the last voice makes SelectedIndex throw, sending the rest of
                    ' the load to the Catch.
                    If settingsmainRow.IsSpeechSpeakerNull = False AndAlso Me.cboVOX.Items.Count > 0 Then
                        'Speech Speaker to use during voice popup notification
                        cboVOX.SelectedIndex = settingsmainRow.SpeechSpeaker
                        gSpeechSpeaker = settingsmainRow.SpeechSpeaker
                    Else
                        If Me.cboVOX.Items.Count > 0 Then cboVOX.SelectedIndex = 0
                        Main.gSpeechSpeaker = 0
                    End If
                    ' The stored value is used both as a combo index and as a Main.AlertType
                    ' value, so the combo items must stay in the same order as that enum.
                    If settingsmainRow.IsAlertTypeNull = False Then
                        'Alert Type
                        cboAlertType.SelectedIndex = settingsmainRow.AlertType
                        gAlertType = settingsmainRow.AlertType
                    Else
                        cboAlertType.SelectedIndex = Main.AlertType.Sound
                        Main.gAlertType = Main.AlertType.Sound
                    End If
                    ' Flag columns are integers where any nonzero value means on. Stats and
                    ' visitor alerts default to 0 (off); ticket alerts and auto-online default to
                    ' -1, the value VB gives True, so they start on.
                    If settingsmainRow.IsShowStatsNull = False Then
                        'Hourly Stats
                        chkStats.Checked = (settingsmainRow.ShowStats <> 0)
                        gShowStats = settingsmainRow.ShowStats
                    Else
                        chkStats.Checked = False
                        gShowStats = 0
                    End If
                    If settingsmainRow.IsNewVisitorAlertNull = False Then
                        'New Visitor Alert
                        chkNewVisitorAlert.Checked = (settingsmainRow.NewVisitorAlert <> 0)
                        gNewVisitorAlert = settingsmainRow.NewVisitorAlert
                    Else
                        chkNewVisitorAlert.Checked = False
                        gNewVisitorAlert = 0
                    End If
                    If settingsmainRow.IsNewTicketAlertNull = False Then
                        'New Ticket Alert
                        chkTicketEvents.Checked = (settingsmainRow.NewTicketAlert <> 0)
                        gNewTicketAlert = settingsmainRow.NewTicketAlert
                    Else
                        ' Ticket alerts default to on when the column is null.
                        chkTicketEvents.Checked = True
                        gNewTicketAlert = -1
                    End If
                    If settingsmainRow.IsAutoOnlineNull = False Then
                        chkAutoOnline.Checked = (settingsmainRow.AutoOnline <> 0)
                        gAutoOnline = settingsmainRow.AutoOnline
                    Else
                        chkAutoOnline.Checked = True
                        gAutoOnline = -1
                    End If
                End If
            Else
                'Setting Default LogOff Time value (if no settings file exists)
                cmbLogOFFTime.Text = 30
                ' Missing-file defaults cover only idle time, voice and alert type; the checkboxes
                ' keep their designer values and the related globals are not set.
                Main.iLogOFFTime = 30
                ' With no voices installed the voice picker and its label are hidden, and speaker
                ' index 0 is kept as a harmless default.
                If cboVOX.Items.Count > 0 Then
                    cboVOX.SelectedIndex = 0
                    Main.gSpeechSpeaker = 0
                Else
                    lblVoice.Visible = False
                    cboVOX.Visible = False
                    Main.gSpeechSpeaker = 0
                End If
                'Setting Default Alert Type
                cboAlertType.Text = "Sound"
                ' Sound is the alert type used whenever no saved choice exists.
                Main.gAlertType = Main.AlertType.Sound
            End If
        Catch ex As Exception
            sMessage = ex.Source.ToString() & " | frmAlert.GetSettings"
            WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
        Finally
            ' Disposes the dataset on every path, including after an exception, and drops the row
            ' reference that belonged to it.
            If dsSettings Is Nothing = False Then
                dsSettings.Dispose()
                dsSettings = Nothing
                settingsmainRow = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closing the form tries to log out, the same step mnuExit_Click takes before ending the
    ''' process.
    ''' </summary>
    Private Sub frmAlert_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        LogOut()

    End Sub
    ''' <summary>
    ''' Startup order matters: the form is hidden with only the tray icon showing, voices are
    ''' enumerated into cboVOX before GetSettings so a saved speaker index can be applied, and then
    ''' credentials decide whether the settings form is shown. Auto-online login runs next, and
    ''' gHour is reset last so the first eligible timer tick sends stats.
    ''' </summary>
    Private Sub frmAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sVOX As String
        Dim oVox As ISpeechObjectToken

        Me.Hide()
        nfiAlert.Visible = True

        lblVersion.Text = Application.ProductVersion

        'Set Tooltips for Paramaters Instruction
        WelbeRioToolTip.SetToolTip(chkNewVisitorAlert, "New visitor notification is triggerred upon arrival of " & ControlChars.NewLine & _
                                                   "a visitor who hasn't visited your website in the last 24 hours")
        WelbeRioToolTip.SetToolTip(chkStats, "Hourly stats broadcast will read real-time statistics for your account every hour " & ControlChars.NewLine & _
                                         " (Visitors, Chat Sessions, Callback Requests, etc.)")
        WelbeRioToolTip.SetToolTip(chkTicketEvents, "New ticket notification is triggerred " & ControlChars.NewLine & _
                                                "upon submission or assignment of a new support ticket.")
        WelbeRioToolTip.SetToolTip(lblIdleLogout, "If your computer keyboard and mouse are not used " & ControlChars.NewLine & _
                                              "for the amount of minutes defined in this setting" & ControlChars.NewLine & _
                                              "your status will be automatically set to [offline]")
        WelbeRioToolTip.SetToolTip(chkAutoOnline, "Automatically set your status to [Online] " & ControlChars.NewLine & _
                                              "upon NorbeLia startup")
        WelbeRioToolTip.SetToolTip(chkRememberMeHere, "Will remember your credentials " & ControlChars.NewLine & _
                                                  "on this computer")


        'Enumerate all voices from iSpeechObjectTokens for use while speaking
        On Error Resume Next
        ' On Error Resume Next is in force from here to the end of Load, so any failing statement
        ' below, such as voice creation or enumeration on a machine without speech support, is
        ' skipped and the next one runs.
        Main.GetOSInfo()
        ' Resets the last-seen visitor marker and the alert sound before any polling starts.
        gLastVisitorGUID = 0
        gAlertWav = AlertWav.Space

        ' The voice object is created only once and reused across loads.
        If oVoice Is Nothing Then oVoice = New SpVoiceClass

        'Enumerate voices into combobox
        For Each oVox In oVoice.GetVoices("", "")
            ' Voices are added in token order, so a combo index later saved as gSpeechSpeaker
            ' refers to the same position in this list.
            sVOX = oVox.GetDescription(0)
            Me.cboVOX.Items.Add(sVOX)
        Next
        ' Speech is flagged as unavailable when no voice made it into the combo, which includes
        ' the case where creating or enumerating voices failed under Resume Next.
        If Me.cboVOX.Items.Count <= 0 Then
            Main.bSpeechAvailable = False
        Else
            Main.bSpeechAvailable = True
        End If

        GetSettings()

        ' When both saved credentials are blank, the settings form opens with the create-account
        ' link so a new user can sign up or enter details.
        If Main.gUserName.Trim = "" And Main.gPassword.Trim = "" Then
            ShowMe()
            lnkCreateAccount.Visible = True
        Else
            lnkCreateAccount.Visible = False
        End If

        ' The voice picker is visible only for the Voice alert type;
        ' cboAlertType_SelectedIndexChanged keeps this in step with later changes.
        If cboAlertType.Text = "Voice" Then
            lblVoice.Visible = True
            cboVOX.Visible = True
        Else
            lblVoice.Visible = False
            cboVOX.Visible = False
        End If

        ' Auto-online tries to log in straight away; on failure LogIn has already shown the form
        ' where needed, and here the icon is just forced to offline.
        If chkAutoOnline.Checked Then
            If LogIn() = False Then
                SwitchIcon(IconType.LoggedOFF)
            Else
                lnkCreateAccount.Visible = False
                Me.Hide()
            End If
        End If

        ' Hour(Now) is always 0 to 23, so -1 never matches and the first tick with stats enabled
        ' sends them.
        Main.gHour = -1
    End Sub

    ''' <summary>
    ''' Logs in in three stages: the connection check, ValidateLogin, which also returns a status
    ''' code in iResult, and then LogMeOn. The result is True only when all three succeed, and only
    ''' then are the online icon, bOnline and the polling timer turned on. An exception is logged
    ''' and the function returns the Boolean default False.
    ''' </summary>
    Public Function LogIn() As Boolean
        Dim sMessage As String
        Dim iResult As Integer

        Try
            If IsConnectionAvailable() = True Then

                If WebService.ValidateLogin(iResult) = True Then


                    'Log me in
                    If WebService.LogMeOn() = True Then
                        ' Icon and flags are switched before the timer starts, so the first tick
                        ' sees the online state.
                        SwitchIcon(IconType.LoggedON)
                        LogIn = True
                        bOnline = True

                        lblMessage.Text = ""
                        'Start Timer
                        mainTimer.Enabled = True

                        'VersionCheck
                        CheckVersion()

                    Else
                        '==================================
                        'Operator has been logged OFF
                        '==================================
                        LogIn = False
                        bOnline = False
                        mainTimer.Enabled = False
                        SwitchIcon(IconType.LoggedOFF)
                    End If

                Else
                    'Validation failed. Check result 
                    bOnline = False
                    mainTimer.Enabled = False

                    ' Status codes from ValidateLogin: -1 and -2 raise a notification and then log
                    ' out; 1 only opens the form; 2 and 4 open it with a message; any other code
                    ' returns False with no visible feedback.
                    Select Case iResult
                        Case -1
                            '=============================================
                            'Credentials are correct but do not belong to
                            'a licensed WelbeRioChat account yet! 
                            '=============================================
                            gLinkType = LinkType.WelbeRioCHAT
                            ' Link type and alert sound are set before Notify is called with
                            ' NewChat, so the notification is raised with these values.
                            gAlertWav = AlertWav.Space
                            Notify(NotificationType.NewChat)
                            LogOut()
                        Case -2
                            '================================================
                            'Account is expired / Payment has not been made
                            '================================================
                            gLinkType = LinkType.WelbeRioCHAT
                            gAlertWav = AlertWav.Space
                            Notify(NotificationType.NewChat)
                            LogOut()
                        Case 1
                            '================================================
                            'Trial account has run out of minutes
                            '================================================
                            ShowMe()
                        Case 2
                            '================================================
                            'Looks like you need to re-configure your
                            'Username or Password please check
                            '================================================
                            lblMessage.Text = "Login Failed"
                            ShowMe()
                        Case 4
                            '================================================
                            'Iteration failed, Internet connection or Proxy
                            'not configured / not working
                            '================================================
                            lblMessage.Text = "Can't connect to WelbeRioChat Service."
                            ShowMe()
                    End Select
                    ' Every validation failure, whatever its code, reports False to the caller.
                    LogIn = False
                End If
            Else
                '========================================================
                ' Internet not available (Maybe check your Web connect)
                '========================================================
                lblMessage.Text = "You are not connected to the internet"
                ' Without a connection the service is not contacted at all; the form opens with
                ' the reason and polling stops.
                ShowMe()
                mainTimer.Enabled = False
                LogIn = False
                bOnline = False

            End If
        Catch ex As Exception
            'Catch Exception here      
            sMessage = Main.gOperatorID & " | " & Now & " | " & ex.Source.ToString() & " | frmAlert.Login"
            WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
        End Try
    End Function

    ''' <summary>
    ''' Every path shows the offline icon and stops polling, but the service is called only when a
    ''' connection exists and bLoggedIN is True. The result is True only when LogMeOff succeeds, and
    ''' bOnline is cleared only then. bLoggedIN is set in extraTimer_Tick, not in LogIn.
    ''' </summary>
    Public Function LogOut() As Boolean
        Dim sMessage As String

        Try
            If IsConnectionAvailable() = True Then

                If bLoggedIN = True Then
                    If WebService.LogMeOff() = True Then
                        LogOut = True
                        SwitchIcon(IconType.LoggedOFF)
                        bOnline = False
                        mainTimer.Enabled = False

                    Else
                        SwitchIcon(IconType.LoggedOFF)
                        mainTimer.Enabled = False
                        LogOut = False
                    End If
                Else
                    SwitchIcon(IconType.LoggedOFF)
                    mainTimer.Enabled = False
                    LogOut = False
                End If
            Else
                SwitchIcon(IconType.LoggedOFF)
                mainTimer.Enabled = False
                LogOut = False
                'Reguardless as to wether we are online or not..
                'Shut the Timer if connection is not available 
            End If
        Catch ex As Exception
            'Catch Exception here 
            sMessage = Main.gOperatorID & " | " & Now & " | " & ex.Source.ToString() & " | frmAlert.Logout"
            WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
        End Try
    End Function

    ''' <summary>
    ''' Goes offline locally without calling the service, unlike LogOut; mainTimer_Tick uses it when
    ''' a query returns error code 13.
    ''' </summary>
    Public Sub DisableTimer()
        mainTimer.Enabled = False
        SwitchIcon(IconType.LoggedOFF)
    End Sub

    ''' <summary>
    ''' Double-clicking the tray icon opens the web login through WebService, with no local state
    ''' change.
    ''' </summary>
    Private Sub nfiAlert_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nfiAlert.DoubleClick
        'Launch WelbeRio OP 
        WebService.WelbeRioCHATLogin()
    End Sub

    Private Sub mnuOpenWelbeRioCHAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenWelbeRioCHAT.Click
        'Launch WelbeRio OP 
        WebService.WelbeRioCHATLogin()
    End Sub

    ''' <summary>
    ''' Opens the help page through WebService.IENavigate.
    ''' </summary>
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        WebService.IENavigate("http://www.zazachat.example/norbelia/")
    End Sub

    ''' <summary>
    ''' Polling loop while online. Each tick checks the start-time gate, logs out after too long
    ''' idle, flushes memory, and then, when the operator panel window is not open, queries the
    ''' service in a fixed priority order. The first source with news ends the tick. Hourly stats
    ''' and the online check run only when nothing new was found. When the panel is open, the async
    ''' versions of two of the checks run instead.
    ''' </summary>
    Private Sub mainTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainTimer.Tick
        Dim bIsNewEventAvailable As Boolean
        Dim iErrOUT As Integer
        Dim sMessage As String

        Try
            'Instanciate an Idle class and check if user is away from mouse and keyboard
            Dim oIdle As clsIdle
            ' A fresh idle reader is created on each tick, so IdleTimeInSecs is read at tick time.
            oIdle = New clsIdle

            bIsNewEventAvailable = False

            ' Ticks before gStartTime do nothing at all, not even the idle check.
            If Now < gStartTime Then
                Exit Sub
            End If

            ' With iLogOFFTime 30, 1801 idle seconds triggers LogOut. The tick does not stop
            ' there, so the queries below still run once in this tick.
            If oIdle.IdleTimeInSecs > iLogOFFTime * 60 Then
                LogOut()
            End If

            'Force Memory cleanup
            FlushMemory()

            ' The arguments select how the window titled Main Operator Panel is looked for; only a
            ' False result takes the direct polling branch.
            If IsWelbeRioWEBOpen("Main Operator Panel", True, False) = False Then

                ' New chats, calls or tickets take top priority; finding any ends the tick, so the
                ' lower-priority checks, stats and online check wait for a later tick.
                If WebService.HasNewChatsCallsTickets(iErrOUT) = True Then
                    bIsNewEventAvailable = True
                    lblMessage.Text = ""
                    Exit Sub
                Else
                    ' Error 13 stops polling and shows the message, but this tick still goes on to
                    ' the next queries.
                    If iErrOUT = 13 Then
                        'LogOFF
                        DisableTimer()
                        lblMessage.Text = "Connection Failed"
                    End If
                End If

                If bIsNewEventAvailable = False Then
                    ' Chatter messages are checked second, with the same stop-on-news and error 13
                    ' handling.
                    If WebService.HasNewChatterMessages(iErrOUT) = True Then
                        bIsNewEventAvailable = True
                        lblMessage.Text = ""
                        Exit Sub
                    Else
                        If iErrOUT = 13 Then
                            'LogOFF
                            DisableTimer()
                            lblMessage.Text = "Connection Failed"
                        End If
                    End If
                End If

                If bIsNewEventAvailable = False Then
                    ' Operator messages come third in the order.
                    If WebService.HasNewOperatorMessages(iErrOUT) = True Then
                        bIsNewEventAvailable = True
                        lblMessage.Text = ""
                        Exit Sub
                    Else
                        If iErrOUT = 13 Then
                            'LogOFF
                            DisableTimer()
                            lblMessage.Text = "Connection Failed"
                        End If
                    End If
                End If

                ' Visitor checks run only when new-visitor alerts are on (nonzero).
                If bIsNewEventAvailable = False And gNewVisitorAlert <> 0 Then
                    If WebService.HasNewVisitors(iErrOUT) = True Then
                        bIsNewEventAvailable = True
                        lblMessage.Text = ""
                        Exit Sub
                    Else
                        If iErrOUT = 13 Then
                            'LogOFF
                            DisableTimer()
                            lblMessage.Text = "Connection Failed"

                        End If
                    End If
                End If

                If bIsNewEventAvailable = False Then
                    ' Announcements are the last event source checked.
                    If WebService.HasNewAnnouncements(iErrOUT) = True Then
                        bIsNewEventAvailable = True
                        lblMessage.Text = ""
                        Exit Sub
                    Else
                        If iErrOUT = 13 Then
                            'LogOFF
                            DisableTimer()
                            lblMessage.Text = "Connection Failed"
                        End If
                    End If
                End If

                'Submit today's statistics once every hour
                If Hour(Now) <> gHour And bIsNewEventAvailable = False And gShowStats <> 0 Then
                    ' Sends stats at most once per clock hour: with gHour 9 and a tick at 10:02,
                    ' the stats are sent and gHour becomes 10, so later ticks that hour skip this
                    ' step.
                    WebService.TodayStats()
                    gHour = Hour(Now)
                End If

                ' When the service reports the operator is no longer online, the client logs out
                ' too and the tick ends.
                If WebService.IsOperatorOnline(iErrOUT) = False Then
                    LogOut()
                    Exit Sub
                End If
            Else
                'Since WelbeRioChat Screens are open we need to send queries with KEY.
                WebService.HasNewChatsCallsTicketsAsync()
                ' Both async calls are fired without waiting, so the tick ends without a result
                ' from either.
                WebService.IsOperatorOnlineAsync()
            End If


        Catch ex As Exception
            sMessage = Main.gOperatorID & " | " & Now & " | " & ex.Source.ToString() & " | frmAlert.maintimer_tick"
            WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Saves and applies settings, then logs in. Both fields must be non-blank. Form values are
    ''' copied into the Main globals first. Then chkRemember decides between writing a fresh
    ''' settings file and blanking credential, idle-time and proxy columns in the existing one.
    ''' chkRememberMeHere is only stored as the RememberME value. LogIn runs after either path.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim sMessage As String
        Dim dsSettings As Settings
        Dim settingsmainRow As Settings.MainRow

        Try

            Me.Cursor = Cursors.WaitCursor

            If Trim(txtUsername.Text) = "" Or Trim(txtPassword.Text) = "" Then

                MsgBox("Please make sure that both Username and Password are filled in.", MsgBoxStyle.Exclamation, "NorbeLia - Warning")
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' Appending an empty string turns a Nothing text into an empty string, so the
                ' globals are never Nothing.
                Main.gUserName = txtUsername.Text & ""
                Main.gPassword = txtPassword.Text & ""
                Main.bRememberME = chkRememberMeHere.Checked

                'Store Chat Events Checkboxes into appropriate variables
                If cboVOX.Visible = True Then
                    ' A hidden voice picker stores speaker 0 instead of a stale selection.
                    Main.gSpeechSpeaker = cboVOX.SelectedIndex
                Else
                    gSpeechSpeaker = 0
                End If

                'NOTE: Strict warning (AlertType to Integer Conversion) is intended. Do not change. 
                gAlertType = cboAlertType.SelectedIndex
                ' A checked box is stored the way VB converts True, as -1, the same value
                ' GetSettings uses as the default for ticket alerts and auto-online; unchecked
                ' gives 0.
                gShowStats = chkStats.Checked
                gNewVisitorAlert = chkNewVisitorAlert.Checked
                gNewTicketAlert = chkTicketEvents.Checked
                gAutoOnline = chkAutoOnline.Checked
                '=============================================================================
                'Save settings 
                '=============================================================================
                Try
                    'Yes please 
                    If chkRemember.Checked = True Then
                        ' A new dataset with a single row replaces the whole file on write, so any
                        ' other rows in an existing file are lost. Proxy values come from the
                        ' globals, which GetSettings or the ProxySetup form set.
                        dsSettings = New Settings
                        settingsmainRow = dsSettings.Main.NewMainRow

                        settingsmainRow.Username = Security.EncryptText(txtUsername.Text.Trim, "ENCRYPTION_KEY_PLACEHOLDER")

                        settingsmainRow.Password = Security.EncryptText(txtPassword.Text.Trim, "ENCRYPTION_KEY_PLACEHOLDER")

                        settingsmainRow.RememberME = Main.bRememberME
                        ' Non-numeric idle time makes CInt throw into the inner Catch, so nothing
                        ' is saved and no login is tried.
                        settingsmainRow.LogOFFTime = CInt(cmbLogOFFTime.Text)
                        settingsmainRow.ProxyDomain = Main.gProxyDomain
                        settingsmainRow.ProxyIP1 = Main.gProxyIP1
                        settingsmainRow.ProxyIP2 = Main.gProxyIP2
                        settingsmainRow.ProxyIP3 = Main.gProxyIP3
                        settingsmainRow.ProxyIP4 = Main.gProxyIP4
                        settingsmainRow.ProxyPassword = Main.gProxyPassword
                        settingsmainRow.ProxyPort = Main.gProxyPort
                        settingsmainRow.ProxyUserName = Main.gProxyUserName

                        ' iLogOFFTime is updated only in this saving branch; when settings are not
                        ' remembered it keeps its previous value.
                        Main.iLogOFFTime = CInt(cmbLogOFFTime.Text)
                        settingsmainRow.SpeechSpeaker = Main.gSpeechSpeaker
                        settingsmainRow.AlertType = Main.gAlertType
                        settingsmainRow.ShowStats = Main.gShowStats
                        settingsmainRow.NewVisitorAlert = Main.gNewVisitorAlert
                        settingsmainRow.NewTicketAlert = Main.gNewTicketAlert
                        settingsmainRow.AutoOnline = Main.gAutoOnline

                        ' The row is added to the table only after every column is filled, so the
                        ' table never holds a half-filled row.
                        dsSettings.Main.AddMainRow(settingsmainRow)

                        'Check and create path if it does not exists
                        If Not Directory.Exists(ConfigDirname) Then
                            ' The folder is created before WriteXml, which would fail on a missing
                            ' folder.
                            MkDir(ConfigDirname)
                        End If
                        ' Writing without the schema gives plain data XML, matching the
                        ' IgnoreSchema read in GetSettings.
                        dsSettings.WriteXml(ConfigPathname, System.Data.XmlWriteMode.IgnoreSchema)
                        dsSettings.Dispose()
                        dsSettings = Nothing
                    Else


                        'If not then blank out if exists some stuff
                        Dim myfile As New FileInfo(ConfigPathname)
                        ' Blanks username, password, RememberME, idle time and proxy columns in
                        ' the first row and rewrites the file. Speech, alert, stats, visitor,
                        ' ticket and auto-online columns are kept. A file with no rows is left
                        ' untouched.
                        If myfile.Exists Then
                            Dim ds As New Settings
                            ds.ReadXml(ConfigPathname, System.Data.XmlReadMode.IgnoreSchema)
                            'Purge settings and set new ones as defined
                            If ds.Main.Rows.Count > 0 Then
                                Dim row As Settings.MainRow
                                row = ds.Main.Rows(0)

                                If row.IsUsernameNull = False Then
                                    row.SetUsernameNull()
                                End If
                                If row.IsPasswordNull = False Then
                                    row.SetPasswordNull()
                                End If
                                If row.IsRememberMENull = False Then
                                    row.SetRememberMENull()
                                End If
                                If row.IsLogOFFTimeNull = False Then
                                    row.SetLogOFFTimeNull()
                                End If
                                If row.IsProxyDomainNull = False Then
                                    row.SetProxyDomainNull()
                                End If
                                If row.IsProxyUserNameNull = False Then
                                    row.SetProxyUserNameNull()
                                End If
                                If row.IsProxyPasswordNull = False Then
                                    row.SetProxyPasswordNull()
                                End If
                                If row.IsProxyPortNull = False Then
                                    row.SetProxyPortNull()
                                End If
                                If row.IsProxyIP1Null = False Then
                                    row.SetProxyIP1Null()
                                End If
                                If row.IsProxyIP2Null = False Then
                                    row.SetProxyIP2Null()
                                End If
                                If row.IsProxyIP3Null = False Then
                                    row.SetProxyIP3Null()
                                End If
                                If row.IsProxyIP4Null = False Then
                                    row.SetProxyIP4Null()
                                End If

                                ds.WriteXml(ConfigPathname, System.Data.XmlWriteMode.IgnoreSchema)
                                ds.Dispose()
                                ds = Nothing
                            End If

                        End If
                        ' The textboxes are cleared, but the globals were already copied from them
                        ' above, so clearing the boxes does not clear the globals.
                        txtUsername.Text = ""
                        txtPassword.Text = ""
                    End If

                    ' Login runs after saving or blanking, so a failed login still leaves the
                    ' settings on disk.
                    If LogIn() = False Then
                        SwitchIcon(IconType.LoggedOFF)
                        Exit Sub
                    Else
                        lnkCreateAccount.Visible = False
                        Me.Hide()
                    End If

                Catch ex As Exception
                    'Catch Exception here
                    sMessage = ex.Source.ToString() & " | frmAlert.Ok_Click"
                    WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
                Finally
                    ' The cursor is reset here on every path through the inner block; the
                    ' blank-field exit resets it itself, earlier.
                    Me.Cursor = Cursors.Default
                End Try
            End If
        Catch ex As Exception
            'Catch Exception here
            sMessage = gOperatorID & " | " & Now & " | " & ex.Source.ToString() & " | frmAlert.btnOK_Click"
            WebService.LogError("NorbeLia", ex.ToString, ex.Message.ToString, sMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel only hides the form; edited controls keep their values and nothing is saved or
    ''' applied.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Brings the tray state in line with the service while the operator panel window is not open.
    ''' The tooltip text, uppercased, is compared with the expected status text so SwitchIcon and
    ''' timer changes happen only on an actual change. This timer is where bLoggedIN, which LogOut
    ''' checks, is set.
    ''' </summary>
    Private Sub extraTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraTimer.Tick
        Dim iErrOUT As Integer

        'Connect to icon if offline but logged on?
        If WindowsObjects.IsWelbeRioWEBOpen("Main Operator Panel", True, False) = False Then
            ' A gOperatorID of zero or less skips the service call and forces the offline state.
            If gOperatorID > 0 Then
                If WebService.IsOperatorOnline(iErrOUT) = True Then
                    If Me.nfiAlert.Text.ToUpper <> ("WelbeRioChat (" & gUserName & ") - Online").ToUpper Then
                        SwitchIcon(IconType.LoggedON)
                        mainTimer.Enabled = True
                        bLoggedIN = True
                    End If
                Else
                    ' A failure with error code 13 does not flip the state to offline here; only a
                    ' plain offline answer does.
                    If Me.nfiAlert.Text.ToUpper <> ("WelbeRioChat (" & gUserName & ") - Offline").ToUpper And iErrOUT <> 13 Then
                        SwitchIcon(IconType.LoggedOFF)
                        mainTimer.Enabled = False
                        bLoggedIN = False
                    End If
                End If
            Else
                If Me.nfiAlert.Text.ToUpper <> ("WelbeRioChat (" & gUserName & ") - Offline").ToUpper Then
                    SwitchIcon(IconType.LoggedOFF)
                    mainTimer.Enabled = False
                    bLoggedIN = False
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Each click opens a new, modeless proxy settings form.
    ''' </summary>
    Private Sub lnkProxy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProxy.LinkClicked
        Dim frmProxySetup As ProxySetup
        frmProxySetup = New ProxySetup
        frmProxySetup.Show()
    End Sub

    Private Sub cboAlertType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlertType.SelectedIndexChanged
        ' The combo index is compared against AlertType.Voice, so the combo item order must match
        ' the enum, as in GetSettings.
        If cboAlertType.SelectedIndex = AlertType.Voice Then
            lblVoice.Visible = True
            cboVOX.Visible = True
        Else
            lblVoice.Visible = False
            cboVOX.Visible = False
        End If
    End Sub

    Private Sub lnkCreateAccount_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCreateAccount.LinkClicked
        WebService.IENavigate("http://www.zazachat.example/newaccount/")
    End Sub

    Private Sub chkRememberMeHere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRememberMeHere.CheckedChanged
        ' Unchecking the remember-me box clears only the password box; the username box keeps its
        ' text.
        If chkRememberMeHere.Checked = False Then
            txtPassword.Text = ""
        End If
    End Sub
End Class
