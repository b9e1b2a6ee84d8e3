Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports VoiceRepMeeting.InterTrim
Imports TXTextControl
Imports Microsoft.AspNet.SignalR.Client
Imports GrapeCity.Win.Editors
Imports System.Windows.Threading
Imports VT_LIB

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "各種変数"

    ''' <summary>
    ''' srstart runs the license, device and network checks, opens the recognition page in the
    ''' embedded browser and in an off-screen Chrome driven by ChromeDriver, and joins the page hub
    ''' under a random id. It then checks the meeting group's user limit and membership, and finally
    ''' loops in a message loop until timeflg turns True. srn = 0 marks a toolbar start, and only
    ''' then are the buttons, Timer1, the pretext contents and the TSNum count used.
    ''' </summary>
    Private Sub srstart(ByVal srn As Integer)

        ' wflgcheck is reset to 0 so that a flag left from an earlier run cannot pass the later
        ' check. That check accepts only the value 1, set after WebLicenseCheck and wflgcheckfunc
        ' have run.
        flogin.wflgcheck = 0

        flogin.WebLicenseCheck()
        flogin.wflgcheckfunc()

        ' An empty stored license key puts the session in trial mode, and any non-empty key is
        ' validated below as a product key.
        If flogin.getlicense = "" Then
            flogin.trialflg = True
        Else
            flogin.trialflg = False
        End If


        'トライアルライセンスチェック
        If flogin.trialflg = True Then
            Dim seconddiff As System.TimeSpan
            Dim now As DateTime
            Dim firsttime As DateTime = flogin.getdateset
            now = flogin.getnow
            ' Remaining time is the term minus the time elapsed since the recorded first date. For
            ' example, a 30-day term started 31 days ago leaves -1 day, so the expiry branch runs.
            seconddiff = now - firsttime
            Dim st As System.TimeSpan = flogin.LicenseTermTrial

            Dim residual As System.TimeSpan
            residual = st - seconddiff

            ' When the term has expired, the license entry dialog is shown modally and the process
            ' then ends with End, whatever is entered there.
            If residual.TotalSeconds < 0 Then
                MsgBox("試用期間を過ぎました。", 0 + 262144 + 65536, msgtitle)
                fmlicenseput = New FormLicensePut
                fmlicenseput.flogin = flogin
                fmlicenseput.ShowDialog()
                flogin.exitMe()
                End
            Else

            End If

        Else

            ' On the product path, key validity, the stop flag and the product term are checked in
            ' that order, and each failure ends the process.
            If flogin.CheckLicense(flogin.getlicense) = False Then
                MsgBox("ライセンスキーが正しく登録されていません。終了します。", 0 + 262144 + 65536, msgtitle)
                flogin.exitMe()
                End

            End If

            ' getstop is compared as text, and only the exact string "False" lets startup
            ' continue.
            If flogin.getstop <> "False" Then
                MsgBox("ご利用のライセンスキーは無効です。終了します。", 0 + 262144 + 65536, msgtitle)
                flogin.exitMe()
                End

            End If

            Dim seconddiff As System.TimeSpan
            Dim now As DateTime
            Dim firsttime As DateTime = flogin.getkeydateset
            now = flogin.getnow
            ' The residual is computed as in the trial branch, but counted from the key's
            ' registration date and the product term.
            seconddiff = now - firsttime
            Dim st As System.TimeSpan = flogin.LicenseTerm

            Dim residual As System.TimeSpan
            residual = st - seconddiff
            'ライセンス期間を過ぎた時は、ログイン不可

            If residual.TotalSeconds < 0 Then
                MsgBox("ライセンス期間が終了しました。", 0 + 262144 + 65536, msgtitle)
                fmlicenseput = New FormLicensePut
                fmlicenseput.flogin = flogin
                fmlicenseput.ShowDialog()
                flogin.exitMe()
                End

            End If

        End If

        ' A zero from vsha1 ends the process before any UI change has been made.
        Dim vhashval As Integer = vhashp.vsha1
        If vhashval = 0 Then
            MsgBox("ライセンスされていません。", 0 + 262144 + 65536, msgtitle)
            closeNotify()
            flogin.exitMe()
            End
        End If

        Dim hretflg As Integer = flogin.wflgcheck

        ' Only 1 passes; every other value, including the 0 set at the top, ends the process.
        Select Case hretflg
            Case 1

            Case Else
                MsgBox("ライセンスされていません。", 0 + 262144 + 65536, msgtitle)
                closeNotify()
                flogin.exitMe()
                End
        End Select

        If IDCheck() = False Then
            MsgBox("IDが正しくありません。終了します。", 0 + 262144 + 65536, msgtitle)
            closeNotify()
            flogin.exitMe()
            End

        End If


        ' If there are no wave input devices, the sound control panel is opened after the OK and
        ' the method returns before any UI or hotkey change, so nothing needs undoing.
        If waveInGetNumDevs() <= 0 Then
            '利用できるマイクがない場合
            Dim response As MsgBoxResult = MsgBox("録音デバイスがすべて無効になっています。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
            If response = vbOK Then

                'コントロールパネルの録音デバイスを表示
                recdevicedisp()

            End If
            Exit Sub
        Else
            '利用できるマイクがある場合

        End If

        'ネット接続確認
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = False Then
            MsgBox("ネットワークに接続されていません。" & vbCrLf & "音声入力を実行するには、ネット接続が必要です。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
            Exit Sub
        End If

        'Chrome確認
        Dim cp() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("chrome")

        ' kakunin is 0 when the user has not yet been asked, 1 when they agreed to close all
        ' Chrome and 2 when they declined. The question is asked only for the first process found,
        ' and its answer applies to every later one.
        Dim kakunin As Integer = 0

        For Each p As System.Diagnostics.Process In cp

            If kakunin = 0 Then
                Dim response As MsgBoxResult = MsgBox("既にChromeが起動しています。" & vbCrLf & _
                                                      "全てのChromeを強制的に閉じてもよろしいですか？", vbYesNo + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
                If response = vbYes Then
                    kakunin = 1
                Else
                    kakunin = 2
                End If
            End If

            If kakunin = 1 Then


                p.Kill()

            ElseIf kakunin = 2 Then
                ' Declining aborts only a toolbar start (srn = 0). For other srn values the loop
                ' goes on without killing anything and startup continues with Chrome still
                ' running.
                If srn = 0 Then

                    TSBtnSRStart.Enabled = True
                    TSBtnSRStop.Enabled = False
                    TSBtnReset.Enabled = False

                    TSLblRefreshTerm.Enabled = True
                    TSNum.Enabled = True
                    Exit Sub
                End If

            End If

        Next

        ' The form grows by ggcpretextheight to show the pretext box. srstop and the hub failure
        ' path subtract the same amount, so each grow must be paired with exactly one shrink.
        PanelMain.Height += ggcpretextheight
        Me.Height += ggcpretextheight
        GcPreTextBox.Visible = True

        formchromemsgp = New FormChromeMsg
        formchromemsgp.LblMsg.Text = "Chromeを起動中です。そのまましばらくお待ちください。"
        formchromemsgp.Show()

        ' マウスカーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        'Escキーを登録する
        RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId1, MyHotkeyModifier1, MyHotkeyVirtualKey1)

        ' Only a toolbar start clears earlier pretext; other callers keep it.
        If srn = 0 Then
            'プレテキストのクリア
            GcPreTextBox.Text = ""
        End If

        'hash作成
        Dim strGuid As Guid
        Dim sha256Data As [Byte]()
        Dim sha256 As SHA256 = New SHA256CryptoServiceProvider()
        Dim stBuilder As System.Text.StringBuilder
        Dim i As Integer
        'ハッシュ値を計算する文字列をバイト配列に変換
        strGuid = Guid.NewGuid
        ' The session id is the SHA-256 of a fresh GUID's text written as uppercase hex: 32 bytes
        ' give a 64-character string, and its first 20 characters later become usernamep.
        sha256Data = System.Text.Encoding.UTF8.GetBytes(strGuid.ToString)

        'ハッシュ値を計算する
        Dim hs As [Byte]() = sha256.ComputeHash(sha256Data)

        'byte型配列を16進数の文字列に変換
        stBuilder = New System.Text.StringBuilder()

        For i = 0 To hs.Length - 1

            stBuilder.AppendFormat("{0:X2}", hs(i))

        Next i

        hash = stBuilder.ToString()


        ' da comes from Next(10), so it is 0 to 9, and the result page number da + 1 runs from 1
        ' to 10.
        Dim da As Integer = randomval.Next(10)

        Dim sdomain(10) As String
        sdomain(0) = "00"
        sdomain(1) = "01"
        sdomain(2) = "02"
        sdomain(3) = "03"
        sdomain(4) = "04"
        sdomain(5) = "05"
        sdomain(6) = "06"
        sdomain(7) = "07"
        sdomain(8) = "08"
        sdomain(9) = "09"
        sdomain(10) = "10"

        ' Next(10) picks one of sdomain(0) to sdomain(9). The same sdomain1 is used again for the
        ' Chrome page, so both browsers load pages from one directory.
        Dim selectdomerandom As Integer = randomval.Next(10)

        Dim sdomain1 As String = sdomain(selectdomerandom)

        WebBrowser1.ScriptErrorsSuppressed = True
        ' Script error dialogs are suppressed, and the id query carries the full 64-character
        ' hash.
        WebBrowser1.Navigate(New Uri("https://solrezo.net/VoiceRepMeeting/WebVoiceMain/" & sdomain1 & "/SRResult" & CStr(da + 1) & ".aspx?id=" & hash))

        ' The loop pumps messages until the page reports Complete. There is no timeout, so a page
        ' that never completes keeps srstart here.
        While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        End While

        If srn = 0 Then
            TSBtnSRStart.Enabled = False
            TSBtnSRStop.Enabled = True
            Timer1.Start()
        End If


        ' usernamep, 20 hex characters, is both the hub Join name and the id in the Chrome page
        ' address. ivdatap and wivpp are 16 random characters each and are passed as iv and ip.
        usernamep = hash.Substring(0, 20)
        ivdatap = GeneratePassword1(16)
        wivpp = GeneratePassword2(16)

        Dim nmax As NumericUpDown = TSNum.Control
        ' The it value is 10 unless this is a toolbar start, which takes TSNum's value; for
        ' example, TSNum at 5 sends it=5.
        Dim selectcnt As Integer = 10
        If srn = 0 Then
            selectcnt = Convert.ToInt32(nmax.Value)
        Else

        End If


        'WebPage読み込み用Hub
        Dim sdomains(10) As String
        sdomains(0) = "00"
        sdomains(1) = "01"
        sdomains(2) = "02"
        sdomains(3) = "03"
        sdomains(4) = "04"
        sdomains(5) = "05"
        sdomains(6) = "06"
        sdomains(7) = "07"
        sdomains(8) = "08"
        sdomains(9) = "09"
        sdomains(10) = "10"

        ' A separate random index picks the hub directory, and its code is also passed to the
        ' Chrome page as ir.
        Dim selectdomerandoms As Integer = randomval.Next(10)
        Dim sdomains1 As String = sdomains(selectdomerandoms)

        hubConnectionS = New HubConnection("https://solrezo.net/VoiceRepMeeting/SVRVV3/" & sdomains1 & "/")
        Try
            myHubS = hubConnectionS.CreateHubProxy("vHub")

            ' Wait blocks the UI thread until the connection starts or fails. On failure the Catch
            ' undoes every change made above, including the height growth, Timer1 and the Esc
            ' hotkey.
            hubConnectionS.Start().Wait()

        Catch ex As Exception
            Timer1.Stop()
            formchromemsgp.Close()
            Cursor.Current = Cursors.Default
            PanelMain.Height -= ggcpretextheight
            Me.Height -= ggcpretextheight
            GcPreTextBox.Visible = False
            TSBtnSRStart.Enabled = True
            TSBtnSRStop.Enabled = False
            TSBtnReset.Enabled = False
            TSMenuItemSRStart.Enabled = True
            TSMenuItemSRStop.Enabled = False
            TSLblRefreshTerm.Enabled = True
            TSNum.Enabled = True
            UnregisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId1)
            MsgBox("正しくネット接続されていない可能性があります。" & vbCrLf & _
                           "ネット接続を確認してください。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
            Exit Sub
        End Try

        _dispatherS = Dispatcher.CurrentDispatcher
        ' The Receive and ReceiveInterTrim handlers are attached, with the current thread's
        ' dispatcher stored for each, before Join is invoked.
        myHubS.On(Of String, String)("Receive", AddressOf AddMessage)
        _dispatherS2 = Dispatcher.CurrentDispatcher
        myHubS.On(Of String, String)("ReceiveInterTrim", AddressOf AddMessageInterTrim)

        ' Join is not awaited, and its result is not checked.
        myHubS.Invoke("Join", New Object() {usernamep})

        ' Leftover chromedriver processes are killed before a new driver is created.
        Dim pcds() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("chromedriver")

        For Each p As System.Diagnostics.Process In pcds
            p.Kill()
        Next

        Try
            'ChromeDriverの設定
            service = OpenQA.Selenium.Chrome.ChromeDriverService.CreateDefaultService
            service.HideCommandPromptWindow = True ' コマンドプロンプト非表示


            'ウィンドウの位置と大きさ
            Dim windowpos As String = "--window-position=0,-2000"
            Dim windowsize As String = "--window-size=1015,800"

            'ChromeOptionsオブジェクトの作成
            Dim options = New OpenQA.Selenium.Chrome.ChromeOptions
            options.AddArgument(windowpos) ' ウィンドウの位置を指定
            options.AddArgument(windowsize) ' ウィンドウの大きさを指定
            options.AddArgument("--disable-infobars")
            options.AddArgument("--allow-running-insecure-content")
            options.AddArgument("--use-fake-ui-for-media-stream") 'ポップアップ表示スキップ


            ' ChromeDriverの起動（起動オプション付き） 
            webDriver = New OpenQA.Selenium.Chrome.ChromeDriver(service, options)
            ' The Chrome page gets the same directory code as the embedded browser, plus the id,
            ' iv, ip, it and ir values built above.
            webDriver.Navigate().GoToUrl("https://solrezo.net/VoiceRepMeeting/WebVoiceMain/" & sdomain1 _
                                         & "/Default.aspx?id=" & usernamep & "&iv=" _
                                         & ivdatap & "&ip=" & wivpp & "&it=" & selectcnt _
                                         & "&ir=" & sdomains1)

        Catch ex As Exception
            ' Any failure while creating the driver or loading the page is treated as a
            ' Chrome/chromedriver mismatch. The updater GetChromeDriver.exe is started, and
            ' srstop(0) is called to take back the start.
            Timer1.Stop()
            formchromemsgp.Close()
            MsgBox("ご利用のChromeのバージョンとchromedriverに不整合があります。" & vbCrLf & _
                    "更新が必要です。" & vbCrLf & _
                    "更新プログラムを起動します。", vbMsgBoxSetForeground + MB_TOPMOST, msgtitle)
            Dim pcds2() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("chromedriver")
            For Each p As System.Diagnostics.Process In pcds2

                p.Kill()

            Next '同じプロセス名が複数ある場合、ループ

            Dim p22 As System.Diagnostics.Process = New System.Diagnostics.Process
            p22.StartInfo.FileName = My.Application.Info.DirectoryPath & "\GetChromeDriver.exe"
            p22.StartInfo.Arguments = "VoiceRepMeeting"
            p22.Start()

            TSBtnSRStart.Enabled = True
            TSBtnSRStop.Enabled = False
            TSBtnReset.Enabled = False

            TSLblRefreshTerm.Enabled = True
            TSNum.Enabled = True

            srstop(0)

            Cursor.Current = Cursors.Default

            formchromemsgp.Close()

            Exit Sub
        End Try


        ' マウスカーソルを戻す
        Cursor.Current = Cursors.Default
        formchromemsgp.Close()

        ' dt0 and ts0 are set only after Chrome has started. ts0 takes the trial or the product
        ' allowance, depending on trialflg.
        dt0 = DateTime.Now

        If flogin.trialflg = True Then

            ts0 = tsAllowTrial

        Else

            ts0 = tsAllow

        End If


        ' GroupCount goes to the meeting hub myHub, not myHubS. Wait(200) keeps pumping messages
        ' for 200 ms before usercntNow is compared with the allowance.
        myHub.Invoke("GroupCount", New Object() {grname})
        Wait(200)

        If flogin.trialflg = True Then
            ' A count above the allowance stops Chrome, leaves the group and ends the process. For
            ' example, an allowance of 3 with a count of 4 exits, while a count of 3 passes.
            If usercntNow > usercntAllowTrial Then
                srstop(0)

                ' マウスカーソルを戻す
                Cursor.Current = Cursors.Default
                formchromemsgp.Close()

                myHub.Invoke("Leave", New Object() {grname})
                MsgBox("許諾ユーザー数(" & usercntAllowTrial.ToString & "人）を超えたので、ログインできません。終了します。", 0 + 262144 + 65536, msgtitle)
                closeNotify()
                flogin.exitMe()
                End
            End If


            Dim firsttime As DateTime
            firsttime = flogin.getdateset
            Dim st As System.TimeSpan = flogin.LicenseTermTrial
            ' limitdate is the first date plus the term and is shown in the window title.
            ' LicensePutTSMenuItem is enabled only on the trial path.
            flogin.limitdate = firsttime + st
            Me.Text = String.Format(msgtitle & " (体験版:{0}まで）---norrirex 【ログイン名：{1}】", flogin.limitdate, uname)
            LicensePutTSMenuItem.Enabled = True
        Else

            If usercntNow > usercntAllow Then
                srstop(0)

                ' マウスカーソルを戻す
                Cursor.Current = Cursors.Default
                formchromemsgp.Close()

                myHub.Invoke("Leave", New Object() {grname})
                MsgBox("許諾ユーザー数(" & usercntAllow.ToString & "人）を超えたので、ログインできません。終了します。", 0 + 262144 + 65536, msgtitle)
                closeNotify()
                flogin.exitMe()
                End
            End If

            Dim firsttime As DateTime
            firsttime = flogin.getkeydateset
            Dim st As System.TimeSpan = flogin.LicenseTerm
            flogin.limitdate = firsttime + st
            ToolStripSeparator3.Visible = False
            Me.Text = String.Format(msgtitle & " (製品版:{0}まで）---norrirex 【ログイン名：{1}】", flogin.limitdate, uname)
        End If

        ' cpflg is 1 in trial mode and 0 with a product key.
        If flogin.trialflg = True Then
            viewer.cpflg = 1
        Else
            viewer.cpflg = 0
        End If

        'コネクションが切れている時
        If hubConnection.State = Microsoft.AspNet.SignalR.Client.ConnectionState.Disconnected Then
            Try

                MsgBox("コネクションを再接続するために、本ソフトを再起動します。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
                StartFunc2()


            Catch ex As Exception
                StartFunc2()
            End Try

        End If

        Dim brestartsh As Boolean = False
        If hubConnection.State = Microsoft.AspNet.SignalR.Client.ConnectionState.Connected Then

            'Callの直前に以下を追加
            chusr = True
            ' chusr is set True and flgcheckme False before CheckMe is invoked. The loop below
            ' watches flgcheckme to learn that the call has been answered.
            flgcheckme = False
            myHub.Invoke("CheckMe", New Object() {uname, grname})

            Dim dt3 As Long = timeGetTime()
            While flgcheckme = False
                Application.DoEvents()
                ' timeGetTime counts milliseconds. With dt3 = 100000 the wait gives up at the
                ' first reading above 105000 and marks a restart.
                If (timeGetTime() - dt3) > 5000 Then
                    brestartsh = True
                    Exit While
                End If
            End While

            ' The restart tries StartFunc2 and falls back to StartFunc3 if it throws.
            If brestartsh = True Then
                Try
                    MsgBox("コネクションを再接続するために、本ソフトを再起動します。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
                    StartFunc2()
                Catch ex As Exception
                    StartFunc3()
                End Try

            End If

            ' If chusr is still True, the name goes only into the local member list, and Contains
            ' keeps it from being added twice. Otherwise ReUserSet registers uname in grname on
            ' the server.
            If chusr = True Then
                If formlistmember.ListBMember.Items.Contains(uname) = False Then
                    formlistmember.ListBMember.Items.Add(uname)
                End If
            Else

                'サーバーにユーザー追加
                Try
                    myHub.Invoke("ReUserSet", New Object() {uname, grname})

                Catch ex As Exception
                    MsgBox("コネクションを再接続するために、本ソフトを再起動します。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
                    StartFunc2()
                End Try
            End If

            ' A 300 ms pause with messages pumped comes before the group's names are requested.
            Wait(300)

            Try
                myHub.Invoke("AllUsersName", New Object() {grname})
            Catch ex As Exception
                MsgBox("コネクションを再接続するために、本ソフトを再起動します。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
                StartFunc2()
            End Try

        End If

        ' TimerCount starts, and srstart does not return until timeflg becomes True. DoEvents
        ' keeps the form responsive meanwhile.
        TimerCount.Start()

        While True
            Application.DoEvents()
            If timeflg = True Then
                Exit While
            End If
        End While

    End Sub

    ''' <summary>
    ''' The recording tab of the sound control panel is opened through a hidden cmd, and the method
    ''' waits for cmd to exit. Any error ends silently at L0.
    ''' </summary>
    Private Sub recdevicedisp()
        On Error GoTo L0
        '録音デバイスコントロールパネル
        Dim p As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo()

        p.FileName = Environment.GetEnvironmentVariable("ComSpec")
        p.RedirectStandardInput = False
        p.RedirectStandardOutput = True
        p.UseShellExecute = False
        p.CreateNoWindow = True
        p.Arguments = "/ccontrol.exe mmsys.cpl,,1"
        p1 = System.Diagnostics.Process.Start(p)

        p1.WaitForExit()
        Wait(1000)
        If Not p1.HasExited Then
            p1.Kill()
        End If
        p1.Dispose()
        Exit Sub
L0:

    End Sub

    ''' <summary>
    ''' For each character, 4 cryptographic random bytes are read as a UInt32 and reduced modulo the
    ''' alphabet length. For example, with 62 characters and the value 1000, 1000 mod 62 = 8 selects
    ''' passwordChars1(8). A length of 0 or less returns an empty string.
    ''' </summary>
    Public Function GeneratePassword1(ByVal length As Integer) As String
        Dim result As String = ""
        Dim r As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim b(3) As Byte
        For i As Integer = 0 To length - 1
            r.GetBytes(b)
            Dim n As Integer = CInt(BitConverter.ToUInt32(b, 0) Mod CUInt(passwordChars1.Length))
            result += passwordChars1(n)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Works the same way as GeneratePassword1, drawing from passwordChars2.
    ''' </summary>
    Public Function GeneratePassword2(ByVal length As Integer) As String
        Dim result As String = ""
        Dim r As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim b(3) As Byte
        For i As Integer = 0 To length - 1
            r.GetBytes(b)
            Dim n As Integer = CInt(BitConverter.ToUInt32(b, 0) Mod CUInt(passwordChars2.Length))
            result += passwordChars2(n)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Rfc2898DeriveBytes (PBKDF2) uses a fixed salt and 1000 iterations, and the key and IV are
    ''' consecutive bytes of the same stream. With RijndaelManaged's default 256-bit key and 128-bit
    ''' block, that is 32 key bytes followed by 16 IV bytes. The same password always yields the
    ''' same pair, which EncryptStringS and DecryptStringS rely on to round-trip.
    ''' </summary>
    Private Shared Sub GenerateKeyFromPasswordS( _
        ByVal password As String, _
        ByVal keySize As Integer, _
        ByRef key As Byte(), _
        ByVal blockSize As Integer, _
        ByRef iv As Byte())
        'パスワードから共有キーと初期化ベクタを作成する
        'saltを決定する
        '（Saltを変更時 要注意） 
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("MeetingVoice転送")
        'Rfc2898DeriveBytesオブジェクトを作成する
        Dim deriveBytes As New _
            System.Security.Cryptography.Rfc2898DeriveBytes(password, salt)
        '反復処理回数を指定する
        deriveBytes.IterationCount = 1000
        '共有キーを作成する
        key = deriveBytes.GetBytes(keySize \ 8)
        '初期化ベクタを作成する
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub


    ''' <summary>
    ''' Encryption uses the RijndaelManaged defaults, CBC with PKCS7 padding, and returns Base64. A
    ''' 5-byte UTF-8 input pads to 16 bytes, which gives 24 Base64 characters. Because the key and
    ''' IV depend only on the password, the same text and password always give the same output.
    ''' </summary>
    Public Shared Function EncryptStringS( _
        ByVal sourceString As String, _
        ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成する
        Dim rijndael As New RijndaelManaged()

        '共有キーと初期化ベクタを生成する
        Dim key As Byte(), iv As Byte()
        GenerateKeyFromPasswordS( _
            password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key

        rijndael.IV = iv

        '文字列をバイト型配列に変換する
        Dim strBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '対称暗号化オブジェクトの作成
        Dim encryptor As ICryptoTransform = rijndael.CreateEncryptor()
        'バイト型配列を暗号化する
        '変換する

        Dim encBytes As Byte() = encryptor.TransformFinalBlock( _
            strBytes, 0, strBytes.Length)
        '後始末
        encryptor.Dispose()
        'バイト型配列を文字列に変換して返す
        Return Convert.ToBase64String(encBytes)
    End Function

    ''' <summary>
    ''' Decryption reverses EncryptStringS. The source must be valid Base64, or FromBase64String
    ''' throws a FormatException, and the password must match the one used to encrypt.
    ''' </summary>
    Public Shared Function DecryptStringS( _
        ByVal sourceString As String, _
        ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成する
        Dim rijndael As New RijndaelManaged()

        '共有キーと初期化ベクタを生成する
        Dim key As Byte(), iv As Byte()
        GenerateKeyFromPasswordS( _
            password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key

        rijndael.IV = iv

        '文字列をバイト型配列に戻す
        Dim strBytes As Byte() = Convert.FromBase64String(sourceString)

        '対照暗号化オブジェクトの作成
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor()
        'バイト型配列を複号化する
        '複号化に失敗すると例外CryptographicExceptionが発生
        Dim decBytes As Byte() = decryptor.TransformFinalBlock( _
            strBytes, 0, strBytes.Length)
        '後始末
        decryptor.Dispose()
        'バイト型配列を文字列に戻して返す
        Return System.Text.Encoding.UTF8.GetString(decBytes)
    End Function

    'キーとベクトルを指定して複号化するメソッド
    Private Function DecryptStringFromBytes(ByVal cipherText() As Byte, _
ByVal key() As Byte, ByVal iv() As Byte) As String
        '"Key"と"IV"を設定
        Dim DecryptStrings As String = ""
        'Rijndael暗号化オブジェクトを生成する
        Using rijAlg As New System.Security.Cryptography.RijndaelManaged()
            ' Here the key and IV come straight from the caller rather than from a password.
            ' FeedbackSize matters only for feedback modes, not for the CBC mode set here.
            rijAlg.Mode = CipherMode.CBC
            rijAlg.Padding = PaddingMode.PKCS7
            rijAlg.FeedbackSize = 128

            rijAlg.Key = key
            rijAlg.IV = iv

            '数値データの複号化
            Dim decryptor As ICryptoTransform = rijAlg.CreateDecryptor(rijAlg.Key, rijAlg.IV)
            Using msDecrypt As New System.IO.MemoryStream(cipherText)
                Using csDecrypt As New CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read)
                    Using swDecrypt As New StreamReader(csDecrypt)

                        '複号化する
                        DecryptStrings = swDecrypt.ReadToEnd()
                        ' Returning inside the Using blocks still disposes the reader, the crypto
                        ' stream, the memory stream and the algorithm.
                        Return DecryptStrings
                    End Using
                End Using
            End Using
        End Using
        Return DecryptStrings
    End Function

    ''' <summary>
    ''' The start state is restored before srstop runs, so the buttons are reset even if srstop
    ''' fails. Errors here are swallowed.
    ''' </summary>
    Private Sub TSBtnSRStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSRStop.Click

        On Error GoTo L0

        TSBtnSRStart.Enabled = True
        TSBtnSRStop.Enabled = False
        TSMenuItemSRStart.Enabled = True
        TSMenuItemSRStop.Enabled = False

        TSBtnReset.Enabled = False

        TSLblRefreshTerm.Enabled = True
        TSNum.Enabled = True

        srstop(0)

        Exit Sub
L0:

    End Sub

    ''' <summary>
    ''' srstop shrinks the form, shows a closing message and quits the driver, then kills any
    ''' leftover chromedriver. For srn = 0 it also sends the pretext to the group. It then stops
    ''' TimerCount, resets the time label and releases the Esc hotkey.
    ''' </summary>
    Public Sub srstop(ByVal srn As Integer)

        On Error GoTo L0

        PanelMain.Height -= ggcpretextheight
        Me.Height -= ggcpretextheight
        GcPreTextBox.Visible = False

        formchromemsgp = New FormChromeMsg
        formchromemsgp.LblMsg.Text = "Chromeを終了中です。そのまましばらくお待ちください。"
        formchromemsgp.Show()
        ' Wait(200) pumps messages so the message form is drawn before Quit blocks.
        Wait(200)

        ' マウスカーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        ' An error from here on jumps to L0, which only closes the message form, so the remaining
        ' steps, including the hotkey release, are skipped.
        webDriver.Quit()

        Dim pcds() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("chromedriver")

        For Each p As System.Diagnostics.Process In pcds
            p.Kill()
        Next

        ' The final pretext is sent only for srn = 0, only when it is non-empty and only when
        ' myHub is connected. The line is encrypted with idpass, so receivers need the same
        ' password for DecryptStringS.
        If srn = 0 Then
            TSBtnSRStart.Enabled = True
            TSBtnSRStop.Enabled = False
            TSBtnReset.Enabled = False
            Timer1.Stop()
            '結果保存
            If GcPreTextBox.Text.Length > 0 Then
                'テキストデータ、発言者を暗号化する
                Dim encstr As String = EncryptStringS("〇（" & uname & "）　" & GcPreTextBox.Text & "  " & vbLf, idpass)
                '送信
                If hubConnection.State = Microsoft.AspNet.SignalR.Client.ConnectionState.Connected Then
                    myHub.Invoke("Send", New Object() {grname, encstr})
                End If

            Else

            End If
        End If

        ' マウスカーソルを戻す
        Cursor.Current = Cursors.Default

        formchromemsgp.Close()
        TimerCount.Stop()
        TSLabelRTime.Text = "00:00:00"

        'Escキーを解除する
        UnregisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId1)

        Exit Sub
L0:
        If formchromemsgp.Visible = True Then
            formchromemsgp.Close()
        End If

    End Sub

    ''' <summary>
    ''' Timer1 polls for chrome processes, and TopMost is cleared on each tick. Once no process
    ''' remains, the start buttons are restored and TimerCount and Timer1 stop.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error GoTo L0

        Me.Focus()

        Me.TopMost = False

        Dim pcds() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("chrome")

        Dim cme As Integer = 0

        For Each p As System.Diagnostics.Process In pcds
            cme = 1
        Next '同じプロセス名が複数ある場合、ループ

        If cme = 0 Then
            TSBtnSRStart.Enabled = True
            TSBtnSRStop.Enabled = False
            TSBtnReset.Enabled = False

            TSLblRefreshTerm.Enabled = True
            TSNum.Enabled = True

            TimerCount.Stop()

            If TSBtnSRStart.Enabled = False Then
                srstop(0)
            End If

            Timer1.Stop()

        End If

        Exit Sub
L0:

    End Sub

    ''' <summary>
    ''' Reset clears the pretext and reloads the Chrome page. A failed reload, such as one with no
    ''' running driver, is ignored.
    ''' </summary>
    Private Sub TSBtnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnReset.Click

        GcPreTextBox.Text = ""

        Try
            webDriver.Navigate().Refresh()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TSBtnRecDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnRecDevice.Click

        On Error GoTo L0

        'コントロールパネルの録音デバイスを表示
        recdevicedisp()

        Exit Sub
L0:

    End Sub

    ''' <summary>
    ''' One handler serves both the toolbar button and the Help menu item, and errors from HowtoMic
    ''' are swallowed.
    ''' </summary>
    Private Sub TSBtnHowtoMic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnHowtoMic.Click, HelpTStripMenuItem.Click

        On Error GoTo L0

        HowtoMic()

        Exit Sub
L0:

    End Sub


#End Region

End Class
