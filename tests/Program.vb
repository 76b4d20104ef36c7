Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own Sub Main on a UI thread of its own, as the program starts, and hands
''' work to that thread. Each test starts the program anew and stops it at its end.
''' </summary>
Public NotInheritable Class Program
    Implements IDisposable

    Public Shared ReadOnly SettingsPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "WelbeRioSoftware", "NorbeLia.Settings")
    Public Alert As NorbeLia.frmAlert
    Private ReadOnly oThread As Thread

    Public Sub New()
        Dim oReady As New ManualResetEvent(False)
        oThread = New Thread(Sub()
                                 Alert = NorbeLia.My.MyProject.Forms.frmAlert
                                 AddHandler Application.Idle, Sub() oReady.Set()
                                 NorbeLia.Main.Main()
                             End Sub)
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.IsBackground = True
        oThread.Start()
        Assert.True(oReady.WaitOne(30000), "Sub Main did not start")
    End Sub

    Public Sub OnUi(ByVal oAction As Action)
        Alert.Invoke(oAction)
    End Sub

    Public Function OnUi(Of T)(ByVal oFunction As Func(Of T)) As T
        Return CType(Alert.Invoke(oFunction), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub() Alert.Close())
        oThread.Join(10000)
    End Sub
End Class
