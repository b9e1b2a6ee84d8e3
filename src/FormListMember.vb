''' <summary>
''' 会議のメンバー一覧（ListBMember）。FormMain のメンバーチェックボックスで表示・非表示を切り替えます。
''' </summary>
Public Class FormListMember

    ''' <summary>
    ''' Must be set before the user can close this form, because the closing handler reads it.
    ''' </summary>
    Public fmmain As FormMain

    ' 閉じるボタンでは破棄せずに隠し、FormMain のチェックを外す。
    Private Sub FormListMember_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            ' Cancelling keeps this instance for reuse.
            e.Cancel = True
            fmmain.ctrlChBMember.Checked = False
        End If
    End Sub
End Class
