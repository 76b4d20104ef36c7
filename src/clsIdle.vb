Option Explicit On 
Imports System
Imports System.Runtime.InteropServices


''' <summary>
''' Reports how long the user's input has been idle by comparing the Windows last-input tick with
''' Environment.TickCount.
''' </summary>
Public Class clsIdle
	<StructLayout(LayoutKind.Sequential)> _
	Structure LASTINPUTINFO
		Public cbSize As Integer
		''' <summary>
		''' This is the tick count, in milliseconds, at the last input event, so it shares a clock
		''' with Environment.TickCount.
		''' </summary>
		Public dwTime As Integer
	End Structure

	Private Declare Function GetLastInputInfo Lib "User32.dll" (ByRef lii As LASTINPUTINFO) As Boolean

	Public Shared ReadOnly Property IdleTimeInTicks() As Integer
		Get
			Dim lastInputTicks As Integer
            Try
                Dim lii As New LASTINPUTINFO()
                ' GetLastInputInfo needs cbSize set to the structure's size before the call.
                lii.cbSize = Marshal.SizeOf(lii)
                If GetLastInputInfo(lii) Then
                    ' For example, TickCount 50000 minus dwTime 47500 gives 2500 ms idle.
                    lastInputTicks = Environment.TickCount - lii.dwTime
                    Return lastInputTicks
                Else
                    lii = Nothing
                    ' When the call fails, the property returns the Integer default of 0.
                    Exit Property
                End If
            Catch ex As Exception
                Dim strLocation As String = ex.Source.ToString + " | " + "cldIdle.IdleTimeInTicks"
            End Try
		End Get
	End Property

    Public Shared ReadOnly Property IdleTimeInSecs() As Integer
        Get
            Dim lastInputTicks As Integer
            Try
                Dim lii As New LASTINPUTINFO()
                lii.cbSize = Marshal.SizeOf(lii)
                If GetLastInputInfo(lii) Then
                    ' The result is rounded to whole seconds when assigned to the Integer; for
                    ' example, 2500 ms becomes "2.50", then 2.
                    lastInputTicks = FormatNumber((Environment.TickCount - lii.dwTime) / 1000, 2)
                    Return lastInputTicks
                Else
                    lii = Nothing
                    Exit Property
                End If
            Catch ex As Exception
                Dim strLocation As String = ex.Source.ToString + " | " + "cldIdle.IdleTimeInSecs"
                ' An exception gives 0, the same value as a failed call.
                Return 0
            End Try
        End Get
    End Property
End Class
