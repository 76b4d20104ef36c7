Imports System.Threading
Imports NorbeLia

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own Sub Main on a UI thread of its own, as the program starts, and hands
''' work to that thread. Each test starts the program anew and stops it at its end.
''' </summary>
Public NotInheritable Class Program
    Implements IDisposable

    Public Shared ReadOnly SettingsPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "WelbeRioSoftware", "NorbeLia.Settings")
    ''' <summary>Settings that mute the alerts: Mono's sound player stalls without a sound card.</summary>
    Public Const Quiet As String = "<AlertType>2</AlertType>"
    Public Shared Alert As frmAlert
    ' One UI thread runs Sub Main for every test in turn: Mono's WindowsFormsSynchronizationContext
    ' posts the async polls' completions to the first thread that ran a message loop.
    Private Shared ReadOnly oStart As New AutoResetEvent(False)
    Private Shared ReadOnly oReady As New ManualResetEvent(False)
    Private Shared ReadOnly oStopped As New AutoResetEvent(False)
    Private Shared ReadOnly oThread As Thread = StartThread()

    Private Shared Function StartThread() As Thread
        StartThread = New Thread(Sub()
                                     AddHandler Application.Idle, Sub() oReady.Set()
                                     Do
                                         oStart.WaitOne()
                                         Alert = NorbeLia.My.MyProject.Forms.frmAlert
                                         NorbeLia.Main.Main()
                                         oStopped.Set()
                                     Loop
                                 End Sub)
        StartThread.SetApartmentState(ApartmentState.STA)
        StartThread.IsBackground = True
        StartThread.Start()
    End Function

    ''' <summary>Starts the program with the given fields in its settings file, or none.</summary>
    Public Sub New(Optional ByVal sSettings As String = Nothing)
        Dim sFolder As String = IO.Path.GetDirectoryName(SettingsPath)
        If IO.Directory.Exists(sFolder) Then IO.Directory.Delete(sFolder, True)
        If sSettings IsNot Nothing Then
            IO.Directory.CreateDirectory(sFolder)
            IO.File.WriteAllText(SettingsPath, "<Settings><Main>" & sSettings & "</Main></Settings>")
        End If
        ' A new process starts with these.
        NorbeLia.Main.gUserName = Nothing
        NorbeLia.Main.gPassword = Nothing
        NorbeLia.Main.gOperatorID = 0
        NorbeLia.Main.bLoggedIN = False
        NorbeLia.Main.bOnline = False
        NorbeLia.Main.gProxyIP1 = Nothing
        NorbeLia.Main.oVoice = Nothing
        WebService.gOPanelURL = ""
        oReady.Reset()
        oStart.Set()
        Assert.True(oReady.WaitOne(30000), "Sub Main did not start")
        ' The tests tick the timers themselves.
        OnUi(Sub()
                 Alert.mainTimer.Interval = 100000000
                 Alert.extraTimer.Interval = 100000000
             End Sub)
    End Sub

    Public Sub OnUi(ByVal oAction As Action)
        Alert.Invoke(oAction)
    End Sub

    Public Function OnUi(Of T)(ByVal oFunction As Func(Of T)) As T
        Return CType(Alert.Invoke(oFunction), T)
    End Function

    ''' <summary>Raises a timer's Tick, as the timer does when its interval has passed.</summary>
    Public Sub Tick(ByVal oTimer As System.Windows.Forms.Timer)
        OnUi(Sub() GetType(System.Windows.Forms.Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oTimer, New Object() {EventArgs.Empty}))
    End Sub

    ''' <summary>Calls a control's protected On-method, as the control does on a user's action.</summary>
    Public Sub Raise(ByVal oControl As Object, ByVal sMethod As String, ByVal oArgs As EventArgs)
        OnUi(Sub() oControl.GetType().GetMethod(sMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oControl, New Object() {oArgs}))
    End Sub

    ''' <summary>A private field of a module or class of the program.</summary>
    Public Shared Function Field(ByVal oType As Type, ByVal sName As String, Optional ByVal oObject As Object = Nothing) As Object
        Return oType.GetField(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance).GetValue(oObject)
    End Function

    Public Function Browser() As frmWebBrowser
        Return OnUi(Function() NorbeLia.My.MyProject.Forms.frmWebBrowser)
    End Function

    Public Sub LogIn(ByVal sUser As String, ByVal sPassword As String)
        OnUi(Sub()
                 Alert.txtUsername.Text = sUser
                 Alert.txtPassword.Text = sPassword
                 Alert.btnOk.PerformClick()
             End Sub)
    End Sub

    ''' <summary>The back colours of the alert popups that are open, oldest first.</summary>
    Public Function Popups() As List(Of Color)
        Return OnUi(Function() Application.OpenForms.OfType(Of NotifyWindow).Select(Function(f) f.BackColor).ToList())
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return OnUi(Function() Application.OpenForms.OfType(Of T).LastOrDefault())
    End Function

    Public Function IsOnlineIcon() As Boolean
        Return OnUi(Function() Alert.nfiAlert.Text.EndsWith("- Online"))
    End Function

    Public Shared Sub WaitFor(ByVal oCondition As Func(Of Boolean), ByVal sMessage As String)
        Dim dUntil As Date = Now.AddSeconds(20)
        Do Until oCondition()
            Assert.True(Now < dUntil, sMessage)
            Thread.Sleep(100)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                     If oForm IsNot Alert Then oForm.Dispose()
                 Next
                 Alert.Close()
             End Sub)
        Assert.True(oStopped.WaitOne(10000), "Sub Main did not end")
    End Sub
End Class
