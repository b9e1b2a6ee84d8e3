''' <summary>
''' 認識結果をクリップボードに送るかどうかを保持します。cpflg = 0 のとき送り、1（体験版）のとき送りません。
''' </summary>
Public Class MyClipboardViewer
    Public cpflg As Integer
End Class
