' Registers a license key for the connection ID entered on the login form. The register button
' checks the key's length, passes the key to the login form's CheckLicense, and checks that two
' mail address entries are valid and match. It then loads a server page in the embedded browser,
' with the connection ID, address and key as escaped query parameters. When that page finishes
' loading, the text of its LblMsg element decides the outcome: NG codes mark the box at fault and
' show a message, while OK stores the user name and connection ID under the current user's
' registry key and ends the process. flogin must be set before the form loads.
Imports System.Net.Mail

Public Class FormLicensePut

    ''' <summary>
    ''' Win32 MessageBox flag for a topmost box. It is added to each MsgBox style below so the
    ''' prompt stays above other windows.
    ''' </summary>
    Private Const MB_TOPMOST As Integer = &H40000

    'FormLoginのインスタンスを保持する変数
    Public flogin As FormLogin

    ''' <summary>
    ''' ConnectID and MailAdress are set only after every input check passes, while LicenseKey takes
    ''' the text box value at the start of each click.
    ''' </summary>
    Dim ConnectID As String = ""
    Dim LicenseKey As String = ""
    Dim MailAdress As String = ""

    Public fmmain As FormMain

    Private Sub FormLicensePut_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Reads flogin directly, so the caller must assign flogin before this form loads. This
        ' label is later the source of the connection ID sent to the server.
        Me.LblConID.Text = flogin.TextBCNID.Text

    End Sub
    Private Sub FormLicensePut_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and each failure exits early after darkening the box at fault,
    ''' so only the first problem is reported per click. Reaching the end only starts navigation;
    ''' the result arrives in WebBrowserPut_DocumentCompleted.
    ''' </summary>
    Private Sub BtnRegist_Click(sender As System.Object, e As System.EventArgs) Handles BtnRegist.Click

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            '-----------------------------------
            '入力内容のチェックと保持

            '--ライセンスキー check
            LicenseKey = Me.TxBLicense.Text
            Dim strLK As String = LicenseKey
            ' A key of any other length, for example 27 characters, gets message (1) without
            ' CheckLicense being called.
            If strLK.Length <> 28 Then
                MsgBox("ライセンスキーが正しくありません。(1)", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
                Me.TxBLicense.Focus()
                Me.TxBLicense.BackColor = Color.DarkSlateGray
                Me.TxBLicense.ForeColor = Color.White
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Else
                Me.TxBLicense.BackColor = Color.White
                Me.TxBLicense.ForeColor = Color.Black
            End If
            Dim LKOK As Boolean = False
            Try
                ' An exception from CheckLicense is reported as (2) and a False result as (3), so
                ' the message numbers tell the two cases apart.
                LKOK = flogin.CheckLicense(strLK)
            Catch ex As Exception
                MsgBox("ライセンスキーが正しくありません。(2)", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
                Me.TxBLicense.Focus()
                Me.TxBLicense.BackColor = Color.DarkSlateGray
                Me.TxBLicense.ForeColor = Color.White
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End Try
            Me.TxBLicense.BackColor = Color.White
            Me.TxBLicense.ForeColor = Color.Black

            If LKOK = False Then
                MsgBox("ライセンスキーが正しくありません。(3)", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
                Me.TxBLicense.Focus()
                Me.TxBLicense.BackColor = Color.DarkSlateGray
                Me.TxBLicense.ForeColor = Color.White
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            Me.TxBLicense.BackColor = Color.White
            Me.TxBLicense.ForeColor = Color.Black

            '--メールアドレスチェック（１回目）
            Dim MA1 As String = TextBMailAdress1.Text
            ' Empty text, or anything that System.Net.Mail.MailAddress cannot parse, fails here.
            If IsValidMailAddress(MA1) = False Then
                MsgBox("メールアドレスが正しく入力されていません。", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
                TextBMailAdress1.Focus()
                TextBMailAdress1.BackColor = Color.DarkSlateGray
                TextBMailAdress1.ForeColor = Color.White
                Exit Sub
            End If
            TextBMailAdress1.BackColor = Color.White
            TextBMailAdress1.ForeColor = Color.Black

            '--メールアドレスチェック（２回目）
            Dim MA2 As String = Me.TextBMailAdress2.Text
            If IsValidMailAddress(MA2) = False Then
                MsgBox("（再入力）メールアドレスが正しく入力されていません。", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
                TextBMailAdress2.Focus()
                TextBMailAdress2.BackColor = Color.DarkSlateGray
                TextBMailAdress2.ForeColor = Color.White
                Exit Sub
            End If
            TextBMailAdress2.BackColor = Color.White
            TextBMailAdress2.ForeColor = Color.Black

            '--メールアドレスチェック（１回目と２回目　同一入力）
            If MA1 <> MA2 Then
                ' Both entries passed the format check but differ, so the second box is marked as
                ' the one to retype.
                MsgBox("メールアドレスが一致しません。", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
                TextBMailAdress2.Focus()
                TextBMailAdress2.BackColor = Color.DarkSlateGray
                TextBMailAdress2.ForeColor = Color.White
                Exit Sub
            End If
            TextBMailAdress2.BackColor = Color.White
            TextBMailAdress2.ForeColor = Color.Black

            '-----------------------------------
            ConnectID = Me.LblConID.Text
            MailAdress = MA1
            Dim strParam_URL_LP As String = "?" + "CId=" + Uri.EscapeDataString(ConnectID) + "&" + "Ad=" + Uri.EscapeDataString(MailAdress) + "&" + "Li=" + Uri.EscapeDataString(LicenseKey)

            '--URLの設定
            Me.WebBrowserPut.Url = New System.Uri("https://solrezo.net/VoiceRepMeeting/LicensePutF.aspx" + strParam_URL_LP)

        Catch ex As Exception
            ' Any unexpected exception during the checks lands here and marks the key box,
            ' whichever input caused it.
            TxBLicense.BackColor = Color.DarkSlateGray
            TxBLicense.ForeColor = Color.White
            MsgBox("もう一度入力し直してください。（１）", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
        End Try

    End Sub
    ''' <summary>
    ''' Runs each time the page finishes loading; the server reports its verdict as the text of the
    ''' element LblMsg. If that element is missing, GetElementById returns Nothing, and the
    ''' resulting exception jumps to ERR1.
    ''' </summary>
    Private Sub WebBrowserPut_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowserPut.DocumentCompleted

        On Error GoTo ERR1

        ' Ends the wait cursor set by the register click.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim strLblMsg As String = WebBrowserPut.Document.GetElementById("LblMsg").InnerText
        ' NG1 and NG5 mark the key box, NG2 also focuses it, and NG3 and NG4 mark the first
        ' address box. Each stops the browser and leaves the form open for another try.
        If strLblMsg = "LicensePUTNG1" Then
            Me.TxBLicense.BackColor = Color.DarkSlateGray
            Me.TxBLicense.ForeColor = Color.White
            MsgBox("ライセンスキーが正しくありません。(4)", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.WebBrowserPut.Stop()
            Exit Sub
        ElseIf strLblMsg = "LicensePUTNG2" Then     '既に同一ライセンスキーが存在する場合
            MsgBox("このライセンスキーは、既に登録されています。", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.TxBLicense.Focus()
            Me.TxBLicense.BackColor = Color.DarkSlateGray
            Me.TxBLicense.ForeColor = Color.White
            Me.WebBrowserPut.Stop()
            Exit Sub
        ElseIf strLblMsg = "LicensePUTNG3" Then
            Me.TextBMailAdress1.BackColor = Color.DarkSlateGray
            Me.TextBMailAdress1.ForeColor = Color.White
            MsgBox("接続IDに関連付けられたメールアドレスが一致しません。（１）", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.WebBrowserPut.Stop()
            Exit Sub
        ElseIf strLblMsg = "LicensePUTNG4" Then
            Me.TextBMailAdress1.BackColor = Color.DarkSlateGray
            Me.TextBMailAdress1.ForeColor = Color.White
            MsgBox("接続IDに関連付けられたメールアドレスが存在しません。（２）", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.WebBrowserPut.Stop()
            Exit Sub
        ElseIf strLblMsg = "LicensePUTNG5" Then
            Me.TxBLicense.BackColor = Color.DarkSlateGray
            Me.TxBLicense.ForeColor = Color.White
            MsgBox("登録できませんでした。", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.WebBrowserPut.Stop()
            Exit Sub
        ElseIf strLblMsg = "OK" Then
            '-----------------------------------
            'レジストリにユーザ名と接続IDを書き込む
            Dim subkey As String = "Software\SolreZo\VoiceRepMeeting\InitData"
            ' CreateSubKey opens the key if it exists or creates it, so a repeat registration
            ' overwrites both values.
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
            key = key.CreateSubKey(subkey)
            key.SetValue("username", Me.flogin.TextBUserName.Text)          'UserName
            key.SetValue("connectionid", Me.flogin.TextBCNID.Text)          'ConnectionID
            key.Close()
            '-----------------------------------
            MsgBox("ライセンスキーが正常に登録されました。" & vbCrLf & "同じ接続IDのご利用者にもライセンスが付与されました。" & vbCrLf & "本ソフトを一旦終了します。起動し直してください。", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.WebBrowserPut.Stop()
            ' The process kills itself right after the success message, which is why the message
            ' tells the user to start the program again.
            Dim pcTarget As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess
            pcTarget.Kill()
            pcTarget.Close()
            pcTarget.Dispose()
            End
        Else
            Me.TxBLicense.BackColor = Color.DarkSlateGray
            Me.TxBLicense.ForeColor = Color.White
            ' An unrecognised reply shows the raw server text first, then the generic retry
            ' message (2).
            MsgBox(strLblMsg)
            MsgBox("もう一度入力し直してください。（２）", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
            Me.WebBrowserPut.Stop()
            Exit Sub
        End If

        Exit Sub
ERR1:
        ' Reached through On Error for any failure in this handler, including a missing LblMsg
        ' element or a registry error in the OK branch.
        Me.TxBLicense.BackColor = Color.DarkSlateGray
        Me.TxBLicense.ForeColor = Color.White
        MsgBox("もう一度入力し直してください。（３）", MsgBoxStyle.OkOnly + MB_TOPMOST + MsgBoxStyle.MsgBoxSetForeground, "Voice Rep Meeting")
        Me.WebBrowserPut.Stop()
        Exit Sub

    End Sub

    'メールアドレスが正しいか否かを調べる関数
    'アドレスが正しい時はTrueを返す
    Public Function IsValidMailAddress(ByVal address As String) As Boolean

        'nullの時はFalse
        If String.IsNullOrEmpty(address) Then
            Return False
        End If
        '正しいか調べる
        Try
            Dim ma As New System.Net.Mail.MailAddress(address)
        Catch ex As Exception
            '失敗した時はFalseを返す
            Return False
        End Try

        Return True
    End Function
End Class
