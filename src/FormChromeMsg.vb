''' <summary>
''' Chrome の起動中・終了中に表示するメッセージ（LblMsg）のフォーム。srstart / srstop がモードレスで表示します。
''' </summary>
Public Class FormChromeMsg

End Class
