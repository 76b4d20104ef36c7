' Holds the process-wide state shared with the forms: credentials, proxy settings, alert
' preferences, traffic counters, and the current link URL and texts. It also holds the helpers
' that raise alerts. Notify builds a pop-up from gLinkText and gLabelText, colours it by
' notification type, plays a sound or speech through NotifySound, and wires both clicks to open
' gURL, so callers set gURL, gLinkText, gLabelText and gAlertWav first, as CheckVersion does.
' GetOSInfo caches locale and Vista detection in gLanguage and bVista, and Main runs frmAlert as
' the application's main form.
Option Explicit On
Imports System.Net.Dns
Imports System.Management
Imports NorbeLia.Sound

Module Main


    ''' <summary>
    ''' Late-bound voice object used by Speak through its Voice, GetVoices and Speak members. If it
    ''' is Nothing when Speak runs, the call throws and Speak returns False.
    ''' </summary>
    Public oVoice As Object
    Public gClientID As Long
    Public gUserName As String
    Public gPassword As String
    Public gShowStats As Integer = 0
    Public gNewVisitorAlert As Integer = 0
    Public gNewTicketAlert As Integer = -1
    Public gAutoOnline As Integer = -1
    Public gStartTime As Date = Now
    Public bRememberME As Boolean
    Public bVista As Boolean = False
    Public iLogOFFTime As Integer
    Public bConnected As Boolean
    Public bLoggedIN As Boolean
    Public bOnline As Boolean
    Public gURL As String
    Public gLinkText As String
    Public gLabelText As String
    Public gOperatorID As Integer
    Public gLinkType As LinkType
    Public gAnnouncementID As Integer
    Public gProxyDomain As String
    Public gProxyIP1 As String
    Public gProxyIP2 As String
    Public gProxyIP3 As String
    Public gProxyIP4 As String
    Public gProxyPassword As String
    Public gProxyPort As String
    Public gProxyUserName As String
    Public bSpeechAvailable As Boolean
    Public gAlertType As AlertType
    Public gSpeechSpeaker As Integer
    Public gVisitors As Integer
    Public gPageViews As Integer
    Public gChatSessions As Integer
    Public gCalls As Integer
    Public gTickets As Integer
    Public gCompanyName As String
    Public gVisitorsHour As Integer
    Public gPageViewsHour As Integer
    Public gChatSessionsHour As Integer
    Public gCallsHour As Integer
    Public gTicketsHour As Integer
    Public gHour As Integer
    Public gAlertWav As AlertWav
    ''' <summary>
    ''' An empty string means the locale has not been detected yet; GetOSInfo queries the system
    ''' only while it is empty.
    ''' </summary>
    Public gLanguage As String = ""
    Public gLastVisitorGUID As Double = 0

    Private oSound As New Sound

    Sub CheckVersion()
        Try
            ' Concatenating with "" turns a Nothing result into "", so a missing version simply
            ' skips the check.
            Dim sVer As String = "" & GetCurrentVersion()
            If sVer = "" Then Exit Sub
            If sVer <> Left(Application.ProductVersion, 3) Then
                gURL = "http://www.chatvendor.example/alerter/alerter.msi"
                gLinkText = "Please download new version"
                gLinkType = LinkType.Other
                gLabelText = "The version of NorbeLia you are using is out of date and has to be updated."
                gAlertWav = AlertWav.Space
                ' Notify uses the type only to pick the colour, so the update alert is shown in
                ' red.
                Notify(NotificationType.NewChat)
            End If
        Catch ex As Exception
            Dim sSource As String
            sSource = gOperatorID & " | " & Now & " | " & ex.Source.ToString() & " | " & "Main.CheckVersion"
            LogError("NorbeLia", ex.ToString(), ex.Message.ToString(), sSource)
        End Try
    End Sub

    Enum NotificationType
        NewChat = 1
        Response = 2
        Callback = 3
        Ticket = 4
        OpToOp = 5
        Announcement = 6
        NewVisitor = 7
    End Enum

    Enum AlertType
        Sound = 0
        Voice = 1
        Mute = 2
    End Enum

    Enum AlertWav
        Space = 1

        Bells = 2
    End Enum

    Enum LinkType
        WelbeRioCHAT = 0
        Other = 1
    End Enum
      
    ''' <summary>
    ''' The window is 296x140 with fixed Tahoma and Arial fonts, and its back colour is chosen by
    ''' Nof. The sound plays before nw.Notify shows the window, and any failure is logged instead of
    ''' raised.
    ''' </summary>
    Public Sub Notify(ByVal Nof As Main.NotificationType)

        Try
            Dim nw As New NotifyWindow(gLinkText, gLabelText)
            AddHandler nw.TitleClicked, AddressOf titleClick
            AddHandler nw.TextClicked, AddressOf textClick
            nw.SetDimensions(296, 140)
            Select Case Nof
                Case NotificationType.NewChat ' NewChat 
                    nw.BackColor = Color.Red
                Case NotificationType.Response ' Response to the visitor
                    nw.BackColor = Color.Yellow
                Case NotificationType.Ticket ' Ticket
                    nw.BackColor = Color.Orange
                Case NotificationType.Callback ' CallBack
                    nw.BackColor = Color.SkyBlue
                Case NotificationType.Announcement 'Announcement
                    nw.BackColor = Color.LightCoral
                Case NotificationType.OpToOp ' OpToOp 
                    nw.BackColor = Color.SlateGray
                Case NotificationType.NewVisitor ' NewVisitor
                    nw.BackColor = Color.Green
            End Select
            nw.TitleColor = Color.Blue
            nw.TitleFont = New Font("Tahoma", 11, FontStyle.Regular, GraphicsUnit.Pixel, CType(0, Byte))
            nw.TitleHoverFont = New Font("Tahoma", 11, FontStyle.Underline, GraphicsUnit.Pixel, CType(0, Byte))
            nw.closeColor = Color.DarkBlue
            nw.closeFont = New Font("Tahoma", 11, FontStyle.Regular, GraphicsUnit.Pixel, CType(0, Byte))
            nw.closeHoverFont = New Font("Tahoma", 11, FontStyle.Underline, GraphicsUnit.Pixel, CType(0, Byte))
            nw.Font = New Font("Tahoma", 13, FontStyle.Regular, GraphicsUnit.Pixel, CType(0, Byte))
            nw.HoverFont = New Font("Tahoma", 13, FontStyle.Underline, GraphicsUnit.Pixel, CType(0, Byte))
            nw.LogoFont = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Pixel, CType(0, Byte))
            nw.TextColor = Color.Black
            nw.WaitTime = 6000
            nw.WaitOnMouseOver = True
            NotifySound()
            nw.Notify()

        Catch ex As Exception
            Dim sSource As String
            sSource = ex.Source.ToString() & " | " & "Main.Notify"
            LogError("NorbeLia", ex.ToString(), ex.Message.ToString(), sSource)
        End Try

    End Sub
    ''' <summary>
    ''' Mute plays nothing. Voice with speech available speaks gLinkText and falls back to a wave
    ''' only if Speak returns False; every other case plays a wave. An unset gAlertWav holds 0,
    ''' which is not Space, so it plays bells.wav.
    ''' </summary>
    Public Sub NotifySound()
        Try
            If gAlertType = AlertType.Mute Then Exit Sub
            If gAlertType = AlertType.Voice And bSpeechAvailable Then
                If Not Speak(gLinkText) Then
                    If gAlertWav = AlertWav.Space Then
                        oSound.PlayWaveResource("SPACE.wav")
                    Else
                        oSound.PlayWaveResource("bells.wav")
                    End If
                End If
            Else
                If gAlertWav = AlertWav.Space Then
                    oSound.PlayWaveResource("SPACE.wav")
                Else
                    oSound.PlayWaveResource("bells.wav")
                End If
            End If
        Catch ex As Exception
            Dim sSource As String
            sSource = gOperatorID & " | " & Now & " | " & ex.Source.ToString() & " | " & "Notification.Shown"
            LogError("NorbeLia", ex.ToString(), ex.Message.ToString(), sSource)
        End Try

    End Sub

    ''' <summary>
    ''' gURL is read at click time, so a later Notify that changes gURL also changes where an
    ''' earlier, still-open window leads.
    ''' </summary>
    Public Sub titleClick(ByVal sender As Object, ByVal e As EventArgs)
        IENavigate(gURL)
    End Sub

    Public Sub textClick(ByVal sender As Object, ByVal e As EventArgs)
        IENavigate(gURL)
    End Sub

    Function IsConnectionAvailable() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Puts the form's bottom-right corner on the working area's bottom-right corner. With a
    ''' 1920x1040 work area and a 300x200 form, Left becomes 1620 and Top becomes 840.
    ''' </summary>
    Public Sub AlignOverTray(ByRef objForm As System.Windows.Forms.Form)
        Dim NewHeight As Integer
        Dim NewWidth As Integer
        Try
            NewWidth = Screen.PrimaryScreen.WorkingArea.Right
            NewHeight = Screen.PrimaryScreen.WorkingArea.Bottom
            objForm.Left = NewWidth - objForm.Width
            objForm.Top = NewHeight - objForm.Height
        Catch ex As Exception
            Dim sSource As String
            sSource = ex.Source.ToString() & " | " & "Main.AlignOverTray"
            LogError("NorbeLia", ex.ToString(), ex.Message.ToString(), sSource)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True even when muted and nothing is spoken. Any exception returns False, for example
    ''' when gSpeechSpeaker is outside the range of installed voices. The default flag is async, so
    ''' the call returns before speech ends.
    ''' </summary>
    Public Function Speak(ByVal SayThis As String, Optional ByVal iFlag As SpeechLib.SpeechVoiceSpeakFlags = SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync) As Boolean
        Try
            If gAlertType <> AlertType.Mute Then
                oVoice.Voice = oVoice.GetVoices("").Item(gSpeechSpeaker)
                oVoice.Speak(SayThis, iFlag)
            End If
            Return True
        Catch Exp As Exception
            Return False
        End Try
    End Function

    Public Sub GetOSInfo()
        Dim manObject As ManagementObject
        Dim manQuery As WqlObjectQuery
        Dim manSearch As ManagementObjectSearcher
        Dim strTest As String
        Try
            ' The query runs only while gLanguage is empty, so after the first call the cached
            ' result is reused.
            If gLanguage = "" Then
                manQuery = New WqlObjectQuery("select * from win32_OperatingSystem")
                manSearch = New ManagementObjectSearcher(manQuery)
                'enumerate the objects
                gLanguage = "Not-English"

                ' The first object whose Locale is the string "0409" sets "English" and leaves at
                ' once. Caption text containing "Vista" sets bVista.
                For Each manObject In manSearch.Get()
                    strTest = CStr(manObject("Caption"))
                    If InStr(strTest, "Vista") > 0 Then
                        bVista = True
                    End If
                    strTest = CStr(manObject("Locale"))
                    If strTest = "0409" Then
                        gLanguage = "English"
                        manQuery = Nothing
                        manSearch = Nothing
                        manObject = Nothing
                        Exit Sub
                    Else
                        gLanguage = "Not-English"
                    End If
                Next
                manQuery = Nothing
                manSearch = Nothing
                manObject = Nothing
            End If
        Catch
            ' If the query fails, the code falls back to "Not-English" and sets bVista to True.
            gLanguage = "Not-English"
            bVista = True
        End Try
    End Sub
    Function GetEmbeddedIcon(ByVal strName As String) As Icon

        Dim sourceAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim sourceAssemblyName As String = sourceAssembly.GetName().Name
        ' The resource name is the assembly name, a dot, then strName; for example "app.ico" in
        ' assembly X becomes "X.app.ico". The stream is Nothing when no resource matches.
        Dim stream As IO.Stream = sourceAssembly.GetManifestResourceStream(sourceAssemblyName & "." & strName)
        GetEmbeddedIcon = New Icon(stream)

    End Function

    Sub Main()
        Dim frmMain As frmAlert = My.Forms.frmAlert
        ' Application.Run blocks until the form's message loop ends, so Hide runs only afterwards.
        Application.Run(frmMain)
        frmMain.Hide()
    End Sub
End Module
