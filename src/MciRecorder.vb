Imports System.IO

''' <summary>
''' 既定の録音デバイスから winmm の MCI コマンド文字列で録音します。Stop で RecFile（FormMain の recfile）に
''' WAV として保存し、デバイスを閉じます。
''' </summary>
Public Class MciRecorder

    ''' <summary>
    ''' The path is fixed, so each Stop overwrites the previous recording.
    ''' </summary>
    Public Shared ReadOnly RecFile As String = Path.Combine(Path.GetTempPath(), "VoiceRepMeetingRec.wav")

    Private Declare Unicode Function mciSendString Lib "winmm.dll" Alias "mciSendStringW" (ByVal command As String, ByVal returnString As System.Text.StringBuilder, ByVal returnLength As Integer, ByVal callback As IntPtr) As Integer

    ''' <summary>
    ''' Any non-zero MCI return becomes an InvalidOperationException that carries the code and the
    ''' command text.
    ''' </summary>
    Private Sub Send(ByVal command As String)
        Dim ret As Integer = mciSendString(command, Nothing, 0, IntPtr.Zero)
        If ret <> 0 Then
            Throw New InvalidOperationException("MCI error " & ret.ToString & ": " & command)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new waveaudio device under the alias vrmrec and sets it to 16-bit mono at 16000
    ''' samples per second, which is 32,000 bytes of audio a second, before recording starts.
    ''' </summary>
    Public Sub Start()
        Send("open new type waveaudio alias vrmrec")
        Send("set vrmrec bitspersample 16 channels 1 samplespersec 16000")
        Send("record vrmrec")
    End Sub

    Public Sub [Stop]()
        Try
            Send("stop vrmrec")
            Send("save vrmrec """ & RecFile & """")
        Finally
            ' close runs even when stop or save throws, and its return value is not checked.
            mciSendString("close vrmrec", Nothing, 0, IntPtr.Zero)
        End Try
    End Sub

End Class
