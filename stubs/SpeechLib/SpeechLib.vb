' Stand-in for the Windows speech (SAPI) interop library SpeechLib, which can't be had here.
' It hands the work to Debian's espeak-ng: the voices are those "espeak-ng --voices" lists, and
' Speak runs espeak-ng with the chosen voice. Texts are spoken one at a time, in call order: an
' asynchronous Speak returns at once, any other returns once its text is spoken. Without espeak-ng
' it lists no voices.
Namespace SpeechLib

    Public Enum SpeechVoiceSpeakFlags
        SVSFlagsAsync = 1
    End Enum

    Public Interface ISpeechObjectToken
        Function GetDescription(Optional ByVal Locale As Integer = 0) As String
    End Interface

    Public Class SpObjectToken
        Implements ISpeechObjectToken

        Friend ReadOnly Id As String
        Private ReadOnly sDescription As String

        Friend Sub New(ByVal sId As String, ByVal sDescriptionText As String)
            Id = sId
            sDescription = sDescriptionText
        End Sub

        Public Function GetDescription(Optional ByVal Locale As Integer = 0) As String Implements ISpeechObjectToken.GetDescription
            Return sDescription
        End Function
    End Class

    Public Class SpVoiceClass
        Public Property Voice As ISpeechObjectToken

        ' The last text queued: each Speak's espeak-ng run is chained after it.
        Private oQueue As Task = Task.CompletedTask
        Private ReadOnly oQueueLock As New Object

        ' One token per line of "espeak-ng --voices" after its header: the language code is what
        ' espeak-ng takes with -v, the voice name and language make the description.
        Public Function GetVoices(Optional ByVal RequiredAttributes As String = "", Optional ByVal OptionalAttributes As String = "") As List(Of ISpeechObjectToken)
            Dim oVoices As New List(Of ISpeechObjectToken)
            Try
                Dim oProcess As Process = Process.Start(StartInfo("--voices"))
                Dim sLines() As String = oProcess.StandardOutput.ReadToEnd().Split(ControlChars.Lf)
                oProcess.WaitForExit()
                For i As Integer = 1 To sLines.Length - 1
                    Dim sFields() As String = sLines(i).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    If sFields.Length >= 5 Then oVoices.Add(New SpObjectToken(sFields(1), sFields(3) & " (" & sFields(1) & ")"))
                Next
            Catch ex As System.ComponentModel.Win32Exception
                ' espeak-ng is not installed: no voices.
            End Try
            Return oVoices
        End Function

        Public Function Speak(ByVal Text As String, ByVal Flags As SpeechVoiceSpeakFlags) As Integer
            Dim sVoice As String = ""
            If TypeOf Voice Is SpObjectToken Then sVoice = "-v " & CType(Voice, SpObjectToken).Id & " "
            Dim sArguments As String = sVoice & """" & Text.Replace("""", "'") & """"
            Dim oSpoken As Task
            SyncLock oQueueLock
                oQueue = oQueue.ContinueWith(Sub(oPrevious) Process.Start(StartInfo(sArguments)).WaitForExit(), TaskScheduler.Default)
                oSpoken = oQueue
            End SyncLock
            If (Flags And SpeechVoiceSpeakFlags.SVSFlagsAsync) = 0 Then oSpoken.Wait()
            Return 0
        End Function

        Private Shared Function StartInfo(ByVal sArguments As String) As ProcessStartInfo
            Dim oInfo As New ProcessStartInfo("espeak-ng", sArguments)
            oInfo.UseShellExecute = False
            oInfo.RedirectStandardOutput = True
            Return oInfo
        End Function
    End Class

End Namespace
