' Plays WAV files embedded as manifest resources of the running assembly through one shared
' SoundPlayer. PlayWaveResource hands the player a resource stream and starts an asynchronous
' load, and the LoadCompleted handler attached in the constructor then enables playback and plays
' it.
Option Explicit On
Option Strict On

Imports System
Imports System.Reflection

Public Class Sound
    Private oPlayer As System.Media.SoundPlayer
    Private bEnabled As Boolean

    Public Sub New()
        ' bEnabled starts False and becomes True only once a load completes.
        EnablePlaybackControls(False)

        InitializeSound()
    End Sub

    Private Sub EnablePlaybackControls(ByVal Value As Boolean)
        bEnabled = Value
    End Sub

    Private Sub InitializeSound()
        ' initialize SoundPlayer
        oPlayer = New System.Media.SoundPlayer
        AddHandler oPlayer.LoadCompleted, AddressOf player_LoadCompleted
    End Sub

    Private Sub player_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' enable playback controls
        EnablePlaybackControls(True)
        ' Play sound asynchornically
        oPlayer.Play()
    End Sub

    Public Sub PlayWaveResource(ByVal wav As String)
        Try
            Dim resourceStream As System.IO.Stream
            Dim assemblyName As String

            assemblyName = Reflection.Assembly.GetExecutingAssembly.GetName.Name
            ' For example, wav "click.wav" in assembly "App" looks up "App.click.wav"; a missing
            ' resource returns Nothing, so the call quietly does nothing.
            resourceStream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyName & "." & wav)
            ' Check stream exists
            If resourceStream Is Nothing Then
                Return
            End If

            oPlayer.Stream = resourceStream
            ' Nothing is heard here; player_LoadCompleted plays the sound once loading finishes.
            oPlayer.LoadAsync()

            ' clean up
            resourceStream = Nothing

        Catch ex As Exception
            Dim src As String = ex.Source.ToString & " | Sound.PlayWaveResource"
            ' Exceptions are logged instead of rethrown, so callers never see a failure.
            WebService.LogError("NorbeLia", ex.ToString(), ex.Message.ToString(), src)
        End Try
    End Sub
End Class
