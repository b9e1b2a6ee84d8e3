''' <summary>
''' Sets Label1's guidance text about user names whenever the form loads.
''' </summary>
Public Class FormUserName

    Private Sub FormUserName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' vbCrLf puts the second sentence on its own line.
        Me.Label1.Text = "ユーザー名は、発言者名を特定するためのものです。重複しないように任意の名前を設定してください。" + vbCrLf +
        "( )内がユーザー名です。"
    End Sub
End Class
