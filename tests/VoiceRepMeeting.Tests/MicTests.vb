Imports System.IO

Public Class MicTests

    ' A mono 16-bit PCM WAV of one second: a sine of the given amplitude (0 is silence).
    Private Shared Function WriteWave(amplitude As Double) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "vrm-level-" & Guid.NewGuid().ToString("N") & ".wav")
        Const rate As Integer = 16000
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + rate * 2) : w.Write("WAVE".ToCharArray())
            w.Write("fmt ".ToCharArray()) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
            w.Write(rate) : w.Write(rate * 2) : w.Write(CShort(2)) : w.Write(CShort(16))
            w.Write("data".ToCharArray()) : w.Write(rate * 2)
            For i As Integer = 0 To rate - 1
                w.Write(CShort(Math.Round(amplitude * Math.Sin(2 * Math.PI * 440 * i / rate))))
            Next
        End Using
        Return file
    End Function

    <Fact>
    Public Sub RecordingLevelIsRatedByItsBand()
        Ui.RunMain("CID-MIC", Sub(fmmain)
            ' An RMS of 500 scores about 73: the fitting band.
            fmmain.wave_read(WriteWave(500 * Math.Sqrt(2)))
            Assert.Equal("適した音量", fmmain.TSTBPreLebelWord.Text)
            Assert.Equal(Color.Green, fmmain.TSTBPreLebelColor.BackColor)
            ' An RMS of 20 scores about 35: too quiet.
            fmmain.wave_read(WriteWave(20 * Math.Sqrt(2)))
            Assert.Equal("小さ過ぎます", fmmain.TSTBPreLebelWord.Text)
            Assert.Equal(Color.Blue, fmmain.TSTBPreLebelWord.ForeColor)
            ' Silence matches no band: the neutral label.
            fmmain.wave_read(WriteWave(0))
            Assert.Equal("状態の目安", fmmain.TSTBPreLebelWord.Text)
            Assert.Equal(Color.White, fmmain.TSTBPreLebelColor.BackColor)
        End Sub)
    End Sub

End Class
