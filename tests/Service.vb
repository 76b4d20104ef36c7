Imports System.Net

''' <summary>
''' Starts the chat service stand-in (stubs/AlerterService) on a free loopback port, points the
''' program's setting at it, and makes its admin calls.
''' </summary>
Public NotInheritable Class Service
    Implements IDisposable

    ''' <summary>
    ''' A loopback port that had no listener when checked, passed to the service process as its only
    ''' argument.
    ''' </summary>
    Public ReadOnly Port As Integer = FreePort()
    ''' <summary>
    ''' Filled from another thread as the service prints; read it through Lines, which copies it
    ''' under the same lock.
    ''' </summary>
    Public ReadOnly Output As New List(Of String)
    Private ReadOnly oProcess As Process

    Public Sub New()
        ' The service executable is expected beside the test assembly and is run under mono.
        Dim oInfo As New ProcessStartInfo("mono", """" & IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Service).Assembly.Location), "AlerterService.exe") & """ " & Port)
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardOutput = True
        oProcess = Process.Start(oInfo)
        AddHandler oProcess.OutputDataReceived, Sub(s, e)
                                                    SyncLock Output
                                                        ' A null line marks the end of the output and is
                                                        ' dropped.
                                                        If e.Data IsNot Nothing Then Output.Add(e.Data)
                                                    End SyncLock
                                                End Sub
        oProcess.BeginOutputReadLine()
        ' The service's first printed line is taken as the sign that it is listening.
        Program.WaitFor(Function() Lines().Count > 0, "the service did not start")
        PointAt(Port)
    End Sub

    Public Shared Function FreePort() As Integer
        ' Port 0 asks the system for any free port; the listener stops at once so that the caller
        ' can bind it.
        Dim oListener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        oListener.Start()
        FreePort = CType(oListener.LocalEndpoint, IPEndPoint).Port
        oListener.Stop()
    End Function

    ''' <summary>Sets the program's service address, as NorbeLia.exe.config would.</summary>
    Public Shared Sub PointAt(ByVal iPort As Integer)
        ' Reaches the program's settings singleton by reflection and overwrites the web service
        ' address in memory only.
        Dim oSettings = CType(GetType(NorbeLia.frmAlert).Assembly.GetType("NorbeLia.My.MySettings").GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)
        oSettings("NorbeLia_zazachat_zazasoftware_NorbeLia") = "http://127.0.0.1:" & iPort & "/WebServices/Alerter.asmx"
    End Sub

    Public Function Lines() As List(Of String)
        SyncLock Output
            ' A copy, so callers can search it while output keeps arriving.
            Return New List(Of String)(Output)
        End SyncLock
    End Function

    Public Function Admin(ByVal sCall As String) As String
        Using oClient As New WebClient
            ' Admin calls are plain GETs under the service's admin path, and the answer text comes
            ' back unchanged.
            Return oClient.DownloadString("http://127.0.0.1:" & Port & "/admin/" & sCall)
        End Using
    End Function

    ''' <summary>Adds an operator in the given account state; answers its id.</summary>
    Public Function AddOperator(ByVal sUser As String, ByVal sPassword As String, ByVal sState As String) As Integer
        ' The new id is the answer text, and every operator is added under the same company name.
        AddOperator = CInt(Admin("addoperator?company=Acme&user=" & sUser & "&password=" & sPassword))
        ' The account state is set in a second call after the add.
        Admin("setstate?user=" & sUser & "&state=" & sState)
    End Function

    Public Sub Queue(ByVal sUser As String, ByVal sKind As String, Optional ByVal sLink As String = "")
        ' The event's url and label are built from its kind; only the link is escaped.
        Admin("event?user=" & sUser & "&kind=" & sKind & "&url=http://127.0.0.1/" & sKind & "&label=" & sKind & "&link=" & Uri.EscapeDataString(sLink))
    End Sub

    ''' <summary>The online flag that the service holds for an operator.</summary>
    Public Function IsOnline(ByVal iId As Integer, ByVal sUser As String, ByVal sPassword As String) As Boolean
        ' Asks the service directly through the program's web call class, not through the
        ' program's own state.
        Using oService As New NorbeLia.zazachat.zazasoftware.NorbeLia
            Return oService.IsOperatorOnline(iId, sUser, sPassword)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills the process only if it is still running, then waits until it has ended before the
        ' next test starts.
        If Not oProcess.HasExited Then oProcess.Kill()
        oProcess.WaitForExit()
    End Sub
End Class
