' Opens the online help page in the default browser if a network connection is reported, and
' otherwise shows a message box and returns.
Imports TXTextControl
Imports VoiceRepMeeting.CTextControl
Imports VoiceRepMeeting.CAnalysisText

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub HowtoMic()
        On Error GoTo ErrorHandler
        If Not System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            MsgBox("ネットワークに接続されていません。", MB_TOPMOST Or MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Exit Sub
        End If
        Process.Start("https://help.example/VoiceRepMeeting/HowTo.html")
        Exit Sub
' Any runtime error from the network check or the browser launch ends up here and is shown as a
' connection message.
ErrorHandler:
        MsgBox("ネットが接続されていません", MB_TOPMOST Or MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
    End Sub

End Class
