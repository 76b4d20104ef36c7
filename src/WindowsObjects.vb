' Groups Win32 window and memory helpers with a text-file logger. FlushMemory forces a garbage
' collection and then trims the process working set. Terminate kills a process chosen by its
' window title, IsWelbeRioWEBOpen reports the state of the frmWebBrowser form, and LogWrite
' appends timestamped lines to a file. The methods share no state and need no call order.
Imports System.Runtime.InteropServices
Imports System.IO

Module WindowsObjects
    Private ReadOnly HWND_BOTTOM As IntPtr
    Private ReadOnly HWND_NOTOPMOST As IntPtr
    Private ReadOnly HWND_TOP As IntPtr
    Public ReadOnly HWND_TOPMOST As IntPtr
    Private ReadOnly SWP_NOSIZE As UInt32
    Private ReadOnly SWP_NOMOVE As UInt32
    Private ReadOnly SWP_NOZORDER As UInt32
    Private ReadOnly SWP_NOREDRAW As UInt32
    Public ReadOnly SWP_NOACTIVATE As UInt32
    Private ReadOnly SWP_FRAMECHANGED As UInt32
    Private ReadOnly SWP_SHOWWINDOW As UInt32
    Private ReadOnly SWP_HIDEWINDOW As UInt32
    Private ReadOnly SWP_NOCOPYBITS As UInt32
    Private ReadOnly SWP_NOOWNERZORDER As UInt32
    Private ReadOnly SWP_NOSENDCHANGING As UInt32
    Public Declare Function ShowWindow Lib "user32" (ByVal lHwnd As IntPtr, ByVal lCmdShow As Integer) As Integer
    Public Declare Function SetActiveWindow Lib "user32" (ByVal hwnd As IntPtr) As Long
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Long
    Public Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Const SW_SHOWNOACTIVATE As Integer = 4
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer
    ''' <summary>
    ''' Finalizers run only after the first collection, so waiting for them before trimming lets the
    ''' memory they free count. Passing -1 for both sizes asks Windows to trim the working set, and
    ''' any error is ignored.
    ''' </summary>
    Public Sub FlushMemory()
        On Error Resume Next
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            SetProcessWorkingSetSize(Process.GetCurrentProcess().Handle, -1, -1)
        End If
    End Sub
    Public Sub Terminate(ByVal sTargetTitle As String)
        On Error Resume Next
        Dim targetProcess As Process
        Dim bFound As Boolean
        Dim myProcesses As Process() = Process.GetProcesses()
        ' Only the first match is killed. The title sits inside * wildcards of a Like pattern, so
        ' an empty title becomes ** and kills the first process listed. If Kill fails, Resume Next
        ' still reaches Exit Sub.
        For Each targetProcess In myProcesses
            bFound = (targetProcess.MainWindowTitle Like "*" & sTargetTitle & "*")
            If bFound Then
                targetProcess.Kill()
                Exit Sub
            End If
        Next targetProcess

    End Sub
    Public Function IsWelbeRioWEBOpen(ByVal sTargetTitle As String, ByVal bSetFocus As Boolean, ByVal bTerminate As Boolean) As Boolean
        On Error Resume Next
        Dim bFound As Boolean = False
        ' Returns True only when the form exists, is visible, and is maximized or normal, so a
        ' minimized form gives False.
        If Not frmWebBrowser Is Nothing Then
            If frmWebBrowser.Visible Then
                If frmWebBrowser.WindowState = FormWindowState.Maximized Or frmWebBrowser.WindowState = FormWindowState.Normal Then
                    bFound = True
                End If
            End If
        End If
        Return bFound
    End Function
    Public Sub LogWrite(ByVal strRow As String, ByVal LogFilePath As String)
        Dim sw As StreamWriter
        Try
            ' A missing file is created and an existing one is appended to. With no Catch, an I/O
            ' error reaches the caller after Finally has disposed any open writer, which also
            ' flushes the line.
            If System.IO.File.Exists(LogFilePath) Then
                sw = File.AppendText(LogFilePath)
            Else
                sw = New System.IO.StreamWriter(LogFilePath)
            End If
            sw.WriteLine(Now & "   µ   " & strRow)
        Finally
            If sw IsNot Nothing Then sw.Dispose()
            sw = Nothing
        End Try
    End Sub

End Module
