' Gates startup behind a local hash check, a single-instance check and network availability, then
' reads the saved user name and connection ID from the current user's registry and logs in
' automatically when both are present. A login asks a web page for license status through the
' WebBrowserCheck control and blocks on the shared wflgcheck code, which the DocumentCompleted
' handler fills in. It then works out the trial or paid expiry from dates the server sends, before
' it creates and shows FormMain. The user name and connection ID are written back to the registry
' on login, session end and close, so the next start can reuse them. Fatal paths and shutdown
' paths all end in exitMe, which deletes temporary files and kills the process.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text

Public Class FormLogin
    ''' <summary>
    ''' vsha1 is called in Load and again at every login; a result of 0 is treated as unlicensed and
    ''' ends the program.
    ''' </summary>
    Private vhashp As New VT_LIB.VHash
    ''' <summary>
    ''' OR'd with vbMsgBoxSetForeground into the style of every MsgBox in this form, so each message
    ''' opens above other windows.
    ''' </summary>
    Private Const MB_TOPMOST = &H40000 '画面最前面
    ''' <summary>
    ''' Created only in BtnLogin_Click, so it stays Nothing until the first login gets through; the
    ''' shutdown paths test for that before they touch it.
    ''' </summary>
    Private fmmain As FormMain
    Private fmlicenseput As FormLicensePut
    ''' <summary>
    ''' Set on the first login that gets through; any later BtnLogin_Click returns before FormMain
    ''' is created again.
    ''' </summary>
    Public flg As Boolean
    ''' <summary>
    ''' True when the registry supplied both values; it keeps this form hidden and makes FormMain
    ''' open minimized.
    ''' </summary>
    Public flgfirst As Boolean
    ''' <summary>
    ''' False during the first login, so the remaining trial time is shown only on a login that runs
    ''' after one has already completed.
    ''' </summary>
    Public flgloginclick As Boolean
    Public systemShutdown As Boolean
    ''' <summary>
    ''' Result code shared between the DocumentCompleted handler and wflgcheckfunc: 0 pending, 1 OK,
    ''' 11 to 15 for the server's NG1 to NG5 messages, 19 for any other message, 33 when stopped, 99
    ''' when the page could not be read.
    ''' </summary>
    Public wflgcheck As Integer
    ''' <summary>
    ''' getdateset through getkeydateset hold the InnerText of the matching labels on the license
    ''' page and are read after wflgcheckfunc returns.
    ''' </summary>
    Public getdateset As String
    Public getnow As String
    Public getlicense As String
    Public getstop As String
    Public getmsg As String
    Public getkeylicense As String
    Public getkeydateset As String
    Public trialflg As Boolean
    ''' <summary>
    ''' Start date plus the term that applies, set during each login before the expiry test.
    ''' </summary>
    Public limitdate As DateTime
    ''' <summary>
    ''' When it is 1, FormClosing restarts the application instead of asking to confirm.
    ''' </summary>
    Public resta As Integer
    Public olduname As String

    ''' <summary>
    ''' The trial term counts from the server's LblDateSet and the paid term from LblKeyDateSet,
    ''' both compared with the server's LblNow, not the local clock.
    ''' </summary>
    Public LicenseTermTrial As TimeSpan = TimeSpan.FromDays(14)
    Public LicenseTerm As TimeSpan = TimeSpan.FromDays(365)

    Private Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As Integer, ByVal id As Integer) As Integer
    Private Declare Function VWSoundClose Lib "VWSound.dll" (ByVal handle As IntPtr) As Integer


    ''' <summary>
    ''' 0x11 is the Windows message that asks whether the session may end.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11
    ''' <summary>
    ''' Sends the hub "Leave" call for the current group before default processing and sets
    ''' systemShutdown, so that FormClosing skips its confirmation prompt.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        On Error GoTo Err

        If (m.Msg = WM_QUERYENDSESSION) Then
            'ＰＣシャットダウン
            If fmmain IsNot Nothing Then fmmain.myHub.Invoke("Leave", fmmain.grname)
            systemShutdown = True
        End If
        MyBase.WndProc(m)
        Exit Sub

Err:

    End Sub
    ''' <summary>
    ''' The current process counts as one match, so a count above one means another copy is running;
    ''' if an error occurs, the function returns the default False.
    ''' </summary>
    Public Shared Function PrevInstance() As Boolean
        ' 二重起動しているか調べる
        On Error GoTo Err
        If Process.GetProcessesByName("VoiceRepMeeting").Length > 1 Then

            ' すでに起動していると判断する
            Return True
        Else
            ' 起動していないと判断する
            Return False
        End If

Err:
    End Function
    ''' <summary>
    ''' Deletion failures are ignored so that termination always goes ahead; killing the process
    ''' ends it without running FormClosing, so no confirmation appears.
    ''' </summary>
    Public Sub exitMe()
        Dim pth As String
        pth = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\SolreZo\VoiceRepMeeting\VRMBackUp.docx"
        If System.IO.File.Exists(pth) Then
            Try
                File.Delete(pth)
            Catch ex As Exception

            End Try
        End If
        ' The error log path is known only through FormMain, so it is skipped when no login ever
        ' got through.
        If fmmain IsNot Nothing Then
            If System.IO.File.Exists(fmmain.errlog) Then
                Try
                    File.Delete(fmmain.errlog)
                Catch ex As Exception

                End Try
            End If
        End If

        Dim pProcess As Process = Process.GetCurrentProcess()
        ' プロセスを消去する
        pProcess.Kill()
        pProcess.Close()
        pProcess.Dispose()
        End

    End Sub
    ''' <summary>
    ''' The order is hash, single instance, network, then the session-end handler and the
    ''' saved-login load; any failure shows a startup error and exits.
    ''' </summary>
    Private Sub FormLogin_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error GoTo Err

        Dim rethashint As Integer

        rethashint = vhashp.vsha1()
        If rethashint = 0 Then
            MsgBox("ライセンスされていません。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If

        If PrevInstance() Then
            MsgBox("すでに、「Voice Rep Meeting」は、起動しています。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If

        If Not System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            'インターネットに接続していない時の処理
            MsgBox("ネットワークに接続されていません。" & vbCrLf &
                   "本ソフトを実行するには、ネット接続が必要です。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If
        ' Registered only once every startup check has passed; the handler removes itself, and
        ' FormClosing removes it too.
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding,
    New Microsoft.Win32.SessionEndingEventHandler(AddressOf SystemEvents_SessionEnding)
        LoadCondition(sender, e)
        Exit Sub
Err:
        MsgBox("起動できませんでした。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
        exitMe()
        End
    End Sub
    ''' <summary>
    ''' The handler removes itself first so it runs once, then cleans up, sends "Leave", saves the
    ''' text boxes for the next start and exits.
    ''' </summary>
    Private Sub SystemEvents_SessionEnding(ByVal sender As Object,
                                   ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        'ＰＣのシャットダウン時の処理
        RemoveHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding

        Dim pth As String
        pth = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\SolreZo\VoiceRepMeeting\VRMBackUp.docx"
        If System.IO.File.Exists(pth) Then
            Try
                File.Delete(pth)
            Catch ex As Exception

            End Try
        End If
        If fmmain IsNot Nothing AndAlso System.IO.File.Exists(fmmain.errlog) Then
            Try
                File.Delete(fmmain.errlog)
            Catch ex As Exception

            End Try
        End If

        If fmmain IsNot Nothing Then fmmain.NotifyIcon1.Visible = False

        ' If the hub call fails, exitMe ends the process at once, so the registry values are not
        ' saved on that path.
        Try
            fmmain.myHub.Invoke("Leave", fmmain.grname)
        Catch ex As Exception
            exitMe()
        End Try

        Wait(200)

        '再度開いたときに、InitData を読み込むためにセットする
        Const path As String = "Software\SolreZo\VoiceRepMeeting\InitData"
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser
        ' CreateSubKey opens the key if it exists and creates it otherwise, so the write works on
        ' a first run too.
        regkey = regkey.CreateSubKey(path)
        regkey.SetValue("username", TextBUserName.Text)
        regkey.SetValue("connectionid", TextBCNID.Text)
        regkey.Close()
        exitMe()
        End
    End Sub
    ''' <summary>
    ''' With no InitData key the form opens normally for manual entry; with both values present the
    ''' form is hidden and a login is started without any click.
    ''' </summary>
    Private Sub LoadCondition(ByVal sender As Object, ByVal e As Object)
        '初期データを読み込む処理
        On Error GoTo ERR
        Const path As String = "Software\SolreZo\VoiceRepMeeting\InitData"
        Dim appkey As Microsoft.Win32.RegistryKey
        Dim softKey As Microsoft.Win32.RegistryKey

        appkey = Microsoft.Win32.Registry.CurrentUser
        softKey = appkey.OpenSubKey(path, False)

        If softKey Is Nothing Then
            WindowState = FormWindowState.Normal
            Exit Sub
        End If
        TextBUserName.Text = softKey.GetValue("username")
        TextBCNID.Text = softKey.GetValue("connectionid")
        olduname = TextBUserName.Text

        ' Auto-login needs both values non-empty; if either is missing, the user must type them
        ' and press login.
        If TextBUserName.Text <> "" And TextBCNID.Text <> "" Then
            flgfirst = True
            Me.Hide()
        Else
            WindowState = FormWindowState.Normal
        End If

        LblCopyPaste.Visible = False
        softKey.Close()

        ' Passes this method's own sender and e through, so the automatic login runs exactly the
        ' same path as a button click.
        If TextBUserName.Text <> "" And TextBCNID.Text <> "" Then
            'レジストリに登録されている
            BtnLogin_Click(sender, e)
        End If


        Exit Sub
ERR:
    End Sub
    ''' <summary>
    ''' The form becomes visible after Load finishes, which undoes the Hide called there, so an
    ''' automatic start hides it again here.
    ''' </summary>
    Private Sub FormLogin_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error GoTo ERR
        BtnLogin.Focus()
        If flgfirst = True Then
            Me.Hide()
        End If
        Exit Sub
ERR:
    End Sub
    ''' <summary>
    ''' Only starts navigation; the result arrives later in DocumentCompleted, so callers must wait
    ''' on wflgcheck afterwards.
    ''' </summary>
    Public Sub WebLicenseCheck()
        '正しいライセンスかをチェックする
        On Error GoTo ERR
        Dim param As String
        Dim cid As String
        cid = TextBCNID.Text
        ' The query string carries only the connection ID; the license key itself comes back from
        ' the server.
        param = "?CId=" & cid

        WebBrowserCheck.Url = New Uri("https://solrezo.example" & "/VoiceRepMeeting/LicenseCheck.aspx" & param)

        Exit Sub
ERR:
    End Sub


    ''' <summary>
    ''' Any label that is missing makes GetElementById return Nothing, and the InnerText access
    ''' throws, which lands in the Catch and sets 99.
    ''' </summary>
    Private Sub WebBrowserCheck_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowserCheck.DocumentCompleted
        'ライセンスチェックから戻った時の処理
        Try
            getdateset = WebBrowserCheck.Document.GetElementById("LblDateSet").InnerText
            getnow = WebBrowserCheck.Document.GetElementById("LblNow").InnerText
            getlicense = WebBrowserCheck.Document.GetElementById("LblLicense").InnerText
            getstop = WebBrowserCheck.Document.GetElementById("LblStop").InnerText
            getmsg = WebBrowserCheck.Document.GetElementById("LblMsg").InnerText
            getkeylicense = WebBrowserCheck.Document.GetElementById("LblKeyLicense").InnerText
            getkeydateset = WebBrowserCheck.Document.GetElementById("LblKeyDateSet").InnerText

            ' For example, "LicenseCheckNG3" gives 13; an empty or unexpected message gives 19,
            ' which wflgcheckfunc ends on without a message.
            If getmsg = "OK" Then
                wflgcheck = 1
            ElseIf getmsg = "LicenseCheckNG1" Then
                wflgcheck = 11
            ElseIf getmsg = "LicenseCheckNG2" Then
                wflgcheck = 12
            ElseIf getmsg = "LicenseCheckNG3" Then
                wflgcheck = 13
            ElseIf getmsg = "LicenseCheckNG4" Then
                wflgcheck = 14
            ElseIf getmsg = "LicenseCheckNG5" Then
                wflgcheck = 15
            Else
                wflgcheck = 19
            End If
            ' 接続ID、ライセンスキーのどちらかが停止の時 True
            If getstop = "True" Then
                wflgcheck = 33

            End If

            WebBrowserCheck.Stop()

            Exit Sub
        Catch ex As Exception
            'サーバに繫がらなかったとき
            wflgcheck = 99
            WebBrowserCheck.Stop()
        End Try


    End Sub
    ''' <summary>
    ''' If anything fails, the On Error path returns Nothing instead of throwing, and CheckLicense
    ''' then sees a mismatch.
    ''' </summary>
    Public Shared Function DecryptString(ByVal sourceString As String, ByVal password As String) As String
        'AesCryptoServiceProviderで復号化する
        'sourceString:　復号するデータ（Base64でエンコードされている）
        '戻り値：復号された文字列
        On Error GoTo Err
        Dim aes As New System.Security.Cryptography.RijndaelManaged()
        '共有鍵を設定する
        Dim key() As Byte = Nothing
        Dim iv() As Byte = Nothing
        ' RijndaelManaged defaults to a 256-bit key and 128-bit block, so 32 key bytes and then
        ' the next 16 bytes for the IV are drawn from one derivation stream.
        GenerateKeyFromPassword(password, aes.KeySize, key, aes.BlockSize, iv)
        aes.Key = key
        aes.IV = iv
        'データを文字列から読み込む
        Dim enData() As Byte = System.Convert.FromBase64String(sourceString)
        '復号化
        Dim decryptor As System.Security.Cryptography.ICryptoTransform = aes.CreateDecryptor()
        Dim resData() As Byte = decryptor.TransformFinalBlock(enData, 0, enData.Length)
        decryptor.Dispose()

        Return System.Text.Encoding.UTF8.GetString(resData)
Err:
    End Function
    ''' <summary>
    ''' With a fixed salt and 1000 iterations, the same password always gives the same key and IV,
    ''' so decryption can be repeated from the license text alone.
    ''' </summary>
    Private Shared Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer,
                                           ByRef key() As Byte, ByVal blockSize As Integer, ByRef iv() As Byte)
        'パスワードから共有鍵と初期化ベクタを生成する
        'keySize：共有鍵のサイズ（ビット）
        'blockSize：初期化ベクタのサイズ（ビット）
        'パスワードから共有鍵を生成する
        On Error GoTo Err
        Dim salt() As Byte = System.Text.Encoding.UTF8.GetBytes("V在R宅M会議Q")
        Dim deriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(password, salt)
        '反復処理回数を指定する
        deriveBytes.IterationCount = 1000
        '共有鍵を生成する
        key = deriveBytes.GetBytes(keySize \ 8)
        '初期化ベクタを生成する
        iv = deriveBytes.GetBytes(blockSize \ 8)
Err:
    End Sub
    ''' <summary>
    ''' Case Nothing also matches an empty string in Visual Basic string comparison, so both return
    ''' False before any Substring call.
    ''' </summary>
    Public Function CheckLicense(ByVal key As String) As Boolean
        '登録されているライセンスキーの本当の正しさをチェックする

        Select Case key
            Case Nothing
                Return False
        End Select
        If key.Length <> 28 Then
            Return False
        End If

        Dim sender As String
        Dim Key1 As String

        ' The 22 middle characters plus "==" make 24 Base64 characters, which is 16 bytes, one
        ' cipher block.
        sender = key.Substring(3, 22) & "=="
        ' The first three and last three characters form the password; for example, "ABC" + 22
        ' characters + "XYZ" gives "ABCXYZ".
        Key1 = key.Substring(0, 3) & key.Substring(25, 3)

        Dim rtn As String = ""
        Try
            rtn = DecryptString(sender, Key1)
        Catch ex As Exception
            Return False
        End Try
        ' The key is valid only when the decrypted text equals this fixed string exactly.
        If rtn <> "Voice$Rep#Mting" Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Checks the hash and empty fields, waits for the server's verdict, and applies the trial or
    ''' paid expiry before creating FormMain once.
    ''' </summary>
    Private Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click
        Dim rethashint As Integer
        On Error GoTo Err

        rethashint = vhashp.vsha1()

        If rethashint = 0 Then
            MsgBox("ライセンスされていません。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If

        If TextBUserName.TextLength = 0 Then
            MsgBox("ユーザー名が入力されていません", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            Exit Sub
        End If
        If TextBCNID.TextLength = 0 Then
            MsgBox("接続IDが入力されていません", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            Exit Sub
        End If

        '-----ここでWeb上のライセンスの状態を確認する
        ' ライセンスが有効かを確認する

        wflgcheck = 0

        ' wflgcheck was just reset to 0, so wflgcheckfunc waits for this response rather than an
        ' earlier one, and returns only on code 1.
        WebLicenseCheck()
        wflgcheckfunc()


        ' An empty license key from the server means the trial term applies.
        If getlicense = "" Then
            'Licenseキーが設定されていない
            trialflg = True
        Else
            trialflg = False
        End If

        If trialflg = True Then
            'トライアル

            Dim dtdateset As DateTime
            Dim dtnow As DateTime


            Dim tsit As TimeSpan  '今までの経過時間
            Dim tsitmax As TimeSpan  '最大経過時間

            Dim tsleft As TimeSpan
            Dim dtfinish As DateTime
            ' CDate parses the server text with the current culture; a parse failure jumps to Err
            ' and the login stops without a message.
            dtdateset = CDate(getdateset)
            dtnow = CDate(getnow)
            ' Example: if 9 days 6 hours have passed, 14 days minus that leaves 4 days 18 hours,
            ' shown as 4日と18時間0分0秒.
            tsit = dtnow - dtdateset
            tsitmax = LicenseTermTrial
            tsleft = tsitmax - tsit
            dtfinish = dtdateset + tsitmax

            limitdate = dtfinish
            ' Once expired, the license entry dialog opens, and the program exits whatever happens
            ' there.
            If tsleft.TotalSeconds < 0 Then
                MsgBox("試用期間を過ぎました。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
                fmlicenseput = New FormLicensePut
                fmlicenseput.flogin = Me
                fmlicenseput.ShowDialog()
                exitMe()
                End
            End If

            If flgloginclick = True Then
                MsgBox("残り" & tsleft.Days.ToString & "日と" & tsleft.Hours.ToString _
                                                         & "時間" & tsleft.Minutes _
                                                         & "分" & tsleft.Seconds.ToString _
                                                         & "秒試用できます", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            End If

        Else
            'ライセンスキー登録あり しかし ﾗｲｾﾝｽの入力時にチェックする必要あり

            'キーが正しい、かつ停止になっていない

            If CheckLicense(getlicense) = False Then
                MsgBox("ライセンスキーが正しく登録されていません。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
                exitMe()
                End
            End If

            ' Any value other than exactly "False", including an empty one, is treated as a
            ' disabled key.
            If getstop <> "False" Then
                MsgBox("ご利用のライセンスキーは無効です。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
                exitMe()
                End
            End If

            Dim tsit As TimeSpan  '今までの経過時間
            Dim dtdateset As DateTime  'ライセンスキー設定日付時刻
            Dim dtnow As DateTime      '今の日付時刻
            Dim tsitmax As TimeSpan  '最大経過時間
            Dim tsleft As TimeSpan   '残り時間
            Dim dtfinish As DateTime   '終了日付時刻
            ' Paid expiry counts 365 days from the date the key was set, not from the trial start.
            dtdateset = CDate(getkeydateset)
            dtnow = CDate(getnow)
            tsit = dtnow - dtdateset
            tsitmax = LicenseTerm
            tsleft = tsitmax - tsit
            dtfinish = dtdateset + tsitmax

            limitdate = dtfinish
            If tsleft.TotalSeconds < 0 Then
                MsgBox("ライセンス期間が終了しました。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
                fmlicenseput = New FormLicensePut
                fmlicenseput.flogin = Me
                fmlicenseput.ShowDialog()
                exitMe()
                End
            End If
        End If


        ' Every license check above still runs on each call; only the creation of FormMain is
        ' limited to the first time.
        If flg = True Then
            Exit Sub
        End If
        flg = True

        flgloginclick = True
        fmmain = New FormMain
        fmmain.grname = TextBCNID.Text

        fmmain.uname = TextBUserName.Text
        ' flgfirst reaches here only through LoadCondition, so a manual login always opens
        ' FormMain normally.
        If TextBUserName.Text <> "" And TextBCNID.Text <> "" Then
            'レジストリに登録されている
            If flgfirst = True Then
                fmmain.flgfromregistry = True
                fmmain.Hide()
            Else
                fmmain.flgfromregistry = False
            End If
        End If
        '再度開いたときに、InitData を読み込むためにセットする
        fmlicenseput = New FormLicensePut
        fmlicenseput.flogin = Me
        fmmain.fmlicenseput = fmlicenseput
        fmmain.flogin = Me

        Const path As String = "Software\SolreZo\VoiceRepMeeting\InitData"
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser
        regkey = regkey.CreateSubKey(path)
        regkey.SetValue("username", TextBUserName.Text)
        regkey.SetValue("connectionid", TextBCNID.Text)
        regkey.Close()

        If fmmain.flgfromregistry = True Then
            '再度開いたときに、InitData を読み込んだときで、
            'ログインされているとき
            fmmain.WindowState = FormWindowState.Minimized
        Else
            fmmain.WindowState = FormWindowState.Normal
        End If

        fmmain.Show()
        ' Disabled right after Show, so the menu item is unavailable while the main form is open.
        fmmain.OpenTSMenuItem.Enabled = False
        Me.Hide()
        Exit Sub
Err:

    End Sub
    ''' <summary>
    ''' Pumps window messages so that DocumentCompleted can run on this UI thread and set wflgcheck,
    ''' then turns the code into a message and an exit; only 1 returns.
    ''' </summary>
    Public Sub wflgcheckfunc()

        On Error GoTo Err
        While wflgcheck = 0
            Application.DoEvents()

        End While

        If wflgcheck = 11 Then
            MsgBox("接続IDが認証できませんでした（１）。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If
        If wflgcheck = 12 Then
            MsgBox("接続IDに対するメールアドレスが登録されていません。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If
        If wflgcheck = 13 Then
            MsgBox("接続IDが認証できませんでした（３）。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If
        If wflgcheck = 14 Then
            MsgBox("ライセンスキーが認証できませんでした。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If
        If wflgcheck = 15 Then
            MsgBox("ライセンスキーが登録されていません。終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            exitMe()
            End
        End If
        '停止チェック
        If wflgcheck = 33 Then
            MsgBox("接続ID、またはライセンスキーが無効となっています。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")


            Dim Res As DialogResult = MsgBox("接続IDを初期化しますか？", (vbYesNo Or vbMsgBoxSetForeground Or MB_TOPMOST), "Voice Rep Meeting")

            ' Yes writes empty strings, so that LoadCondition does not log in automatically on the
            ' next start.
            If Res = DialogResult.Yes Then
                '再度開いたときに、InitData を読み込むためにセットする
                Const path As String = "Software\SolreZo\VoiceRepMeeting\InitData"
                Dim regkey As Microsoft.Win32.RegistryKey
                regkey = Microsoft.Win32.Registry.CurrentUser
                regkey = regkey.CreateSubKey(path)
                regkey.SetValue("username", "")
                regkey.SetValue("connectionid", "")
                regkey.Close()
                MsgBox("本ソフトを終了します。起動し直してください", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            Else
                MsgBox("本ソフトを終了します。", vbMsgBoxSetForeground Or MB_TOPMOST, "Voice Rep Meeting")
            End If
            exitMe()
            End
        End If
        '正常起動している
        If wflgcheck = 1 Then
            Exit Sub
        End If
        ' Codes 19 and 99 reach here and end the program without any message.
        exitMe()
        End
Err:
    End Sub
    ''' <summary>
    ''' Handles three cases: a restart request, the confirmation prompt, and full cleanup of
    ''' FormMain's resources before the process is killed.
    ''' </summary>
    Private Sub FormLogin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Restart's own Exit closes the forms again: the restart is already under way.
        If e.CloseReason = CloseReason.ApplicationExitCall Then Exit Sub
        On Error GoTo Err

        ' The restart path hides the tray icon and leaves the hub group before it calls
        ' Application.Restart.
        If resta = 1 Then
            If fmmain.NotifyIcon1 IsNot Nothing Then
                fmmain.NotifyIcon1.Visible = False
                fmmain.NotifyIcon1.Dispose()
                fmmain.NotifyIcon1 = Nothing
            End If

            If fmmain.hubConnection.State = Microsoft.AspNet.SignalR.Client.ConnectionState.Connected Then
                fmmain.myHub.Invoke("Leave", fmmain.grname)
            End If

            System.Windows.Forms.Application.Restart()

            resta = 0
            End

        End If

        ' During a Windows shutdown no question is asked; otherwise answering No cancels the close
        ' and keeps the program running.
        If systemShutdown = False Then
            'プログラム終了の場合
            Const msgCaption As String = "Voice Rep Meeting"
            Const msgText As String = "終了してもよろしいですか？" & vbCrLf &
                                      "終了すると認識結果は消去されます。" & vbCrLf &
                                      "保存していない文章がある場合は、保存してから終了してください。"
            If MsgBox(msgText, vbYesNo Or vbMsgBoxSetForeground Or MB_TOPMOST, msgCaption) <> vbYes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        'Windowsセッションのシステムイベントをすべて中止する。
        RemoveHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding

        ' If no FormMain exists or it has been disposed, the program exits at once without saving
        ' to the registry.
        If fmmain Is Nothing Then
            exitMe()
            End
        End If
        If fmmain.IsDisposed Then
            exitMe()
            End
        End If

        '音声認識が生きている場合は停止する
        If fmmain.TSBtnSRStart.Enabled = False Then
            ' A disabled start button is taken to mean recognition is running, so it is stopped
            ' along with its timer.
            fmmain.srstop(0)
            fmmain.Timer1.Stop()
        End If


        fmmain.NotifyIcon1.Visible = False
        fmmain.NotifyIcon1.Dispose()
        fmmain.NotifyIcon1 = Nothing

        If fmmain.hubConnection.State = Microsoft.AspNet.SignalR.Client.ConnectionState.Connected Then
            fmmain.myHub.Invoke("Leave", fmmain.grname)
        End If

        '再度開いたときに、InitData を読み込むためにセットする
        Const path As String = "Software\SolreZo\VoiceRepMeeting\InitData"
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser
        regkey = regkey.CreateSubKey(path)
        regkey.SetValue("username", TextBUserName.Text)
        regkey.SetValue("connectionid", TextBCNID.Text)
        regkey.Close()

        ' ホットキーの設定を解除します。
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId1)
        ' The IDs come from FormMain but are unregistered against this form's window handle.
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId2)
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId3)
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId4)
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId5)
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId6)
        UnregisterHotKey(Me.Handle.ToInt32(), fmmain.WM_MyHotkeyId7)

        '音声を開放する
        If fmmain.hwnwav <> Nothing Then
            ' From here on, Resume Next applies to the rest of the method, so later errors skip to
            ' the next statement instead of reaching Err.
            On Error Resume Next
            VWSoundClose(fmmain.hwnwav)
            fmmain.hwnwav = Nothing
        End If

        If System.IO.File.Exists(fmmain.recfile) Then
            On Error Resume Next
            File.Delete(fmmain.recfile)
        End If

        'Chromeのドライバインスタンスを閉じる
        Dim wservice As System.Diagnostics.Process() = Process.GetProcessesByName("chromedriver")
        ' Every process named chromedriver is killed, not only ones this program started.
        For Each pcchro As System.Diagnostics.Process In wservice
            pcchro.Kill()
        Next pcchro

        'バックアップファイルの削除
        Dim pth As String
        pth = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\SolreZo\VoiceRepMeeting\VRMBackUp.docx"
        If System.IO.File.Exists(pth) Then
            On Error Resume Next
            File.Delete(pth)
        End If

        '２重起動検出用ファイル削除
        If System.IO.File.Exists(fmmain.errlog) Then
            On Error Resume Next
            File.Delete(fmmain.errlog)
        End If

        ' The hub "Leave" call is sent again if the connection is still open after the cleanup
        ' above.
        If fmmain.hubConnection.State = Microsoft.AspNet.SignalR.Client.ConnectionState.Connected Then
            fmmain.myHub.Invoke("Leave", fmmain.grname)
        End If

        exitMe()
        End
        Exit Sub
Err:
        exitMe()
        End
    End Sub

    ''' <summary>
    ''' Opens FormUserName modally; this form waits until it closes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim fmuname As FormUserName

        fmuname = New FormUserName

        fmuname.ShowDialog()

    End Sub
End Class
