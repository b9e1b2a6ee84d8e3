''' <summary>
''' FormLogin と FormMain が共用する待ち処理です。
''' </summary>
Module WaitModule

    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer

    Public Sub Wait(ByVal waittime As Long)
        '「waitTime」に指定された秒数(ミリ秒)経過するまで処理を止める
        On Error GoTo Err
        Dim start_time As Long = timeGetTime()

        ' Spins until waittime milliseconds have passed, and DoEvents keeps the forms painting and
        ' taking input meanwhile; zero or less returns at once.
        While (timeGetTime() - start_time) < waittime
            Call Application.DoEvents()
        End While
' Any error ends the wait early, silently.
Err:
    End Sub

End Module
