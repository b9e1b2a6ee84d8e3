' Main window of a meeting client that turns speech into shared text. FormMain_Load sets up the
' form's state, adds code-built toolbar controls, registers global hotkeys and connects to the
' "vHub" SignalR hub, whose handlers fill the members list and append group lines to TextControl.
' AddMessage and AddMessageInterTrim take recognized text from a second hub, decrypt it with the
' page key pair and forward final lines to the group, re-encrypted with idpass. Closing, logging
' off and restarting are all routed through flogin's Close. The form also plays the recorded file
' through VWSound, and WndProc turns WM_HOTKEY ids into menu actions.
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports Microsoft.AspNet.SignalR.Client
Imports System.Runtime.InteropServices
Imports GrapeCity.Win.Editors
Imports TXTextControl
Imports System.IO
Imports System.Threading
Imports System.Diagnostics.CodeAnalysis
Imports Microsoft.Win32
Imports Keys = System.Windows.Forms.Keys
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Form は、Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose sits in Finally, so the base form is torn down even when disposing the
        ' component container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Polls the playback position so that soundstop runs once the whole recording has played.
    ''' </summary>
    Friend WithEvents TimerPlay As System.Windows.Forms.Timer
    Friend WithEvents SCutKeyListTStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripText As ToolStrip
    Friend WithEvents TSBtnKutoten As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents TSBtnRemoveName As ToolStripButton
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents TSBtnRemoveCR As ToolStripButton
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents TSBtnRemoveSpace As ToolStripButton

    Private vhashp As VT_LIB.VHash
    Private Const MB_TOPMOST As Integer = &H40000
    Private splashscreenp As SplashScreen
    ''' <summary>
    ''' Created in FormMain_Load. Other forms can reach it because it is Public.
    ''' </summary>
    Public hubConnection As Microsoft.AspNet.SignalR.Client.HubConnection
    Public myHub As IHubProxy
    Private srvurlfull As String
    Private _dispather As System.Windows.Threading.Dispatcher
    Public grname As String
    Public uname As String
    Public idpass As String
    Private hubstartflg As Boolean
    Public flogin As FormLogin
    Public fmlicenseput As FormLicensePut
    Private usercntAllowTrial As Integer
    Private usercntAllow As Integer
    Private tsAllowTrial As TimeSpan
    Private tsAllow As TimeSpan
    ''' <summary>
    ''' Overwritten by each "GroupCount" call from the main hub.
    ''' </summary>
    Private usercntNow As Integer
    Public nomalcolorfore As Color
    Public nomalcolorback As Color
    Public importantcolorfore As Color
    Public importantcolorback As Color
    Public urgentcolorfore As Color
    Public urgentcolorback As Color
    Public nomalfontname As String
    Public nomalfontsize As String
    Public importantfontname As String
    Public importantfontsize As String
    Public urgentfontname As String
    Public urgentfontsize As String
    Public nomalwinwidth As Integer
    Public nomalwinheight As Integer
    Public importantwinwidth As Integer
    Public importantwinheight As Integer
    Public urgentwinwidth As Integer
    Public urgentwinheight As Integer
    Public flgfromregistry As Boolean
    Private formchromemsgp As FormChromeMsg
    Private formlistmember As FormListMember
    Private p1 As Process
    Private hash As String
    Private randomval As Random
    Private usernamep As String
    Private ivdatap As String
    Private passwordChars1 As String
    Private passwordChars2 As String
    Private service As ChromeDriverService
    Private webDriver As IWebDriver
    Private hubConnectionS As Microsoft.AspNet.SignalR.Client.HubConnection
    Private myHubS As IHubProxy
    Private _dispatherS As System.Windows.Threading.Dispatcher
    Private _dispatherS2 As System.Windows.Threading.Dispatcher
    Private gpaneltextheight As Integer
    Private ggcpretextheight As Integer
    Private TSNum As ToolStripControlHost
    Private TSCheckBMember As ToolStripControlHost
    ''' <summary>
    ''' Built in code rather than by the designer, so its CheckedChanged handler is attached with
    ''' AddHandler in FormMain_Load.
    ''' </summary>
    Public ctrlChBMember As CheckBox
    Private TSCheckBRec As ToolStripControlHost
    Private TSCheckBText As ToolStripControlHost
    Private ftime As String
    Private fnflg As Boolean
    Private oldmeheight As Integer
    Private dt0 As DateTime
    Private dt As DateTime
    Private ts0 As TimeSpan
    Private ts As TimeSpan
    Private tsR As TimeSpan
    Private timeflg As Boolean
    Public dfilename As String
    Public gdirty As Boolean
    Private _documentStreamType As StreamType
    Public gfontname As String
    Public gfontsize As Integer
    Public gfonttype As FontStyle
    Public gmargintop As Integer
    Public gmarginbottom As Integer
    Public gmarginleft As Integer
    Public gmarginright As Integer
    Public gpagekind As Integer
    Public gpagelandscape As Boolean
    Public gdocufontcolor As Integer
    Public gdocufontbackcolor As Integer
    Public gdocudocucolor As Integer
    Public gheadertext As String
    Public gheadermargin As Integer
    Public gheaderAlign As Integer
    Public gfootertext As String
    Public gfootermargin As Integer
    Public gfooterAlign As Integer
    Public gfooterstyle As Integer
    Public gtextframever As Integer
    Public gtextframehori As Integer
    Public gtextframeborderwidth As Integer
    Public gtextframebackcolor As Integer
    Public gtablerow As Integer
    Public gtablecolumn As Integer
    Public gtableborderline As Integer
    Public gtablelinecolor As Integer
    Public gtablebackcolor As Integer
    Public gColorNumAfter As Integer
    Public recfile As String
    ''' <summary>
    ''' Handle returned by VWSoundOpen while playback runs. soundstop sets it back to IntPtr.Zero
    ''' after closing it.
    ''' </summary>
    Public hwnwav As IntPtr
    ''' <summary>
    ''' Filled ByRef by VWSoundGetFileInfo. Its length is the end point TimerPlay_Tick compares
    ''' against.
    ''' </summary>
    Public wfileinfo As VWFILEINFO
    Private waveinfo As VWFILEINFO
    Private myrec As MciRecorder
    Private reccnt As Integer
    Private Const WM_HOTKEY As Integer = &H312
    Private Const WM_USER As Integer = &H400
    ''' <summary>
    ''' Ids 1 to 7 are assigned in FormMain_Load, and WndProc matches them against the WParam of
    ''' WM_HOTKEY.
    ''' </summary>
    Public WM_MyHotkeyId1 As Integer
    Public WM_MyHotkeyId2 As Integer
    Public WM_MyHotkeyId3 As Integer
    Public WM_MyHotkeyId4 As Integer
    Public WM_MyHotkeyId5 As Integer
    Public WM_MyHotkeyId6 As Integer
    Public WM_MyHotkeyId7 As Integer
    ''' <summary>
    ''' Each modifier pairs with the virtual key of the same number. Id 1 is Esc with no modifier;
    ''' ids 2 to 7 are Alt with K, J, U, M, Z and End.
    ''' </summary>
    Private Const MyHotkeyModifier1 As ModifierFlags = ModifierFlags.None
    Private Const MyHotkeyModifier2 As ModifierFlags = ModifierFlags.ALT
    Private Const MyHotkeyModifier3 As ModifierFlags = ModifierFlags.ALT
    Private Const MyHotkeyModifier4 As ModifierFlags = ModifierFlags.ALT
    Private Const MyHotkeyModifier5 As ModifierFlags = ModifierFlags.ALT
    Private Const MyHotkeyModifier6 As ModifierFlags = ModifierFlags.ALT
    Private Const MyHotkeyModifier7 As ModifierFlags = ModifierFlags.ALT
    Private Const MyHotkeyVirtualKey1 As Keys = Keys.Escape
    Private Const MyHotkeyVirtualKey2 As Keys = Keys.K
    Private Const MyHotkeyVirtualKey3 As Keys = Keys.J
    Private Const MyHotkeyVirtualKey4 As Keys = Keys.U
    Private Const MyHotkeyVirtualKey5 As Keys = Keys.M
    Private Const MyHotkeyVirtualKey6 As Keys = Keys.Z
    Private Const MyHotkeyVirtualKey7 As Keys = Keys.End
    Private flgscutclose As Boolean
    Private flgtaskclick As Boolean
    ''' <summary>
    ''' Holds the String() last delivered by the hub's "AllUsersName"; userscnt is its length.
    ''' </summary>
    Public users As Object
    Public reusers As Object
    Public userscnt As Integer
    Public flgeditnow As Boolean
    Private viewer As MyClipboardViewer
    Public errlog As String
    Private sjisEnc As System.Text.Encoding
    ''' <summary>
    ''' Set together with flgcheckme by the "CheckMe" handler, so flgcheckme being True means a
    ''' reply has arrived.
    ''' </summary>
    Public chusr As Boolean
    Private flgshown As Boolean
    Public flgcheckme As Boolean
    Public flgcheckusr As Boolean
    ''' <summary>
    ''' Title of every message box.
    ''' </summary>
    Private Const msgtitle As String = "Voice Rep Meeting"
    ''' <summary>
    ''' Second 16-character page key, made by GeneratePassword2 and passed to the page as ip.
    ''' </summary>
    Private wivpp As String

    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer
    Private Declare Function DestroyCaret Lib "user32" () As Long

    ''' <summary>
    ''' CharSet.Unicode marshals the file name as a UTF-16 string. The Declare entries below pass no
    ''' strings, so their character set has no effect.
    ''' </summary>
    <DllImport("VWSound.dll", EntryPoint:="VWSoundOpen", CharSet:=CharSet.Unicode)>
    Private Shared Function VWSoundOpen(ByVal filename As String, ByVal nstart As Long, ByVal nend As Long, ByVal hwnd As IntPtr) As IntPtr
    End Function

    <DllImport("VWSound.dll", EntryPoint:="VWSoundLoad", CharSet:=CharSet.Unicode)>
    Private Shared Function VWSoundLoad(ByVal filename As String, ByVal starttime As Long, ByVal endtime As Long) As IntPtr
    End Function

    <DllImport("VWSound.dll", EntryPoint:="VWSoundClipFile", CharSet:=CharSet.Unicode)>
    Private Shared Function VWSoundClipFile(ByVal handle As IntPtr, ByVal starttime As Long, ByVal endtime As Long, ByVal filename As String) As IntPtr
    End Function

    <DllImport("VWSound.dll", EntryPoint:="VWSoundSaveFile", CharSet:=CharSet.Unicode)>
    Private Shared Function VWSoundSaveFile(ByVal handle As IntPtr, ByVal filename As String) As IntPtr
    End Function

    Private Declare Function VWSoundPlay Lib "VWSound.dll" (ByVal handle As IntPtr) As Integer
    Private Declare Function VWSoundStop Lib "VWSound.dll" (ByVal handle As IntPtr) As Integer
    Private Declare Function VWSoundPause Lib "VWSound.dll" (ByVal handle As IntPtr) As Integer
    Private Declare Function VWSoundSeek Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal time As Long) As Integer
    Private Declare Function VWSoundClose Lib "VWSound.dll" (ByVal handle As IntPtr) As Integer
    Private Declare Function VWSoundGetTimeCounter Lib "VWSound.dll" (ByVal handle As IntPtr) As Long
    Private Declare Function VWSoundGetLevel Lib "VWSound.dll" (ByVal handle As IntPtr) As Integer
    Private Declare Function VWSoundSetVolume Lib "VWSound.dll" (ByVal volume As Integer) As Long
    Private Declare Function VWSoundGetVolume Lib "VWSound.dll" () As Integer
    Private Declare Function VWSoundSetSpeed Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal speed As Double, ByVal bpitch As Boolean) As Integer
    Private Declare Function VWSoundClip Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal starttime As Long, ByVal endtime As Long) As Integer
    Private Declare Function VWSoundCut Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal starttime As Long, ByVal endtime As Long) As Integer
    Private Declare Function VWSoundCopy Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal starttime As Long, ByVal endtime As Long) As Integer
    Private Declare Function VWSoundOpenMemory Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal starttime As Long, ByVal endtime As Long, ByVal hwnd As IntPtr) As Integer
    Private Declare Function VWSoundGetFileInfo Lib "VWSound.dll" (ByVal handle As IntPtr, ByRef fileinfo As VWFILEINFO) As Integer
    Private Declare Function VWSoundPaste Lib "VWSound.dll" (ByVal handle As IntPtr, ByVal starttime As Long) As Integer
    Private Declare Function RegisterHotKey Lib "user32" (ByVal hwnd As Integer, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Private Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As Integer, ByVal id As Integer) As Integer
    Private Declare Function waveInGetNumDevs Lib "winmm.dll" () As Integer

    ''' <summary>
    ''' Sets the values the form's code reads, collapses the pre-text box, adds the toolbar's hosted
    ''' controls, registers the hotkeys and connects to the meeting hub.
    ''' </summary>
    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        vhashp = New VT_LIB.VHash
        randomval = New Random
        ' 62 characters: A to Z, a to z and 0 to 9.
        passwordChars1 = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        passwordChars2 = passwordChars1
        dfilename = "無題"
        ' The recording file shared with MciRecorder; TSBtnSoundPlay opens this path.
        recfile = MciRecorder.RecFile
        ' Copied once here, so grname must already be set when the form loads. Every window in the
        ' same group ends up with the same key for EncryptStringS and DecryptStringS.
        idpass = grname
        usercntAllowTrial = 3
        usercntAllow = 10
        tsAllowTrial = TimeSpan.FromHours(1)
        tsAllow = TimeSpan.FromHours(1)
        WM_MyHotkeyId1 = 1
        WM_MyHotkeyId2 = 2
        WM_MyHotkeyId3 = 3
        WM_MyHotkeyId4 = 4
        WM_MyHotkeyId5 = 5
        WM_MyHotkeyId6 = 6
        WM_MyHotkeyId7 = 7
        ' Its cpflg decides in AddMessage whether recognized text is copied to the clipboard.
        viewer = New MyClipboardViewer
        ' Created once and reused: the member checkbox only shows or hides it. fmmain gives it a
        ' way back to this form.
        formlistmember = New FormListMember
        formlistmember.fmmain = Me

        'プレテキストは音声認識中だけ表示する
        ggcpretextheight = GcPreTextBox.Height
        GcPreTextBox.Visible = False
        ' The panel and the form shrink by the same amount, so no gap is left. For example, a
        ' 60-pixel box makes both 60 pixels shorter.
        PanelMain.Height -= ggcpretextheight
        Me.Height -= ggcpretextheight

        'リフレッシュ間隔とメンバー表示
        TSNum = New ToolStripControlHost(New NumericUpDown With {.Minimum = 1, .Value = 10})
        ' IndexOf plus one places it right after the label. If the label is at index 3, the
        ' control goes in at 4.
        ToolStripMic.Items.Insert(ToolStripMic.Items.IndexOf(TSLblRefreshTerm) + 1, TSNum)
        ' With AutoSize off, the 50-pixel width set on both the host and the hosted control stays
        ' fixed.
        TSNum.AutoSize = False
        TSNum.Width = 50
        TSNum.Control.Width = 50
        ctrlChBMember = New CheckBox With {.Text = "メンバー"}
        AddHandler ctrlChBMember.CheckedChanged, AddressOf ctrlChBMember_CheckedChanged
        TSCheckBMember = New ToolStripControlHost(ctrlChBMember) With {.AutoSize = False, .Size = New Size(90, 30)}
        ' Inserting at the separator's own index puts the checkbox just before the separator,
        ' which moves one place to the right.
        ToolStripMic.Items.Insert(ToolStripMic.Items.IndexOf(ToolStripSeparator6), TSCheckBMember)

        'ホットキーを登録する（Escは音声認識中だけ）
        Try
            ' RegisterHotKey reports failure through its return value rather than an exception. A
            ' combination that is already taken therefore leaves only that hotkey inactive and
            ' does not reach the Catch.
            RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId2, MyHotkeyModifier2, MyHotkeyVirtualKey2)
            RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId3, MyHotkeyModifier3, MyHotkeyVirtualKey3)
            RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId4, MyHotkeyModifier4, MyHotkeyVirtualKey4)
            RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId5, MyHotkeyModifier5, MyHotkeyVirtualKey5)
            RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId6, MyHotkeyModifier6, MyHotkeyVirtualKey6)
            RegisterHotKey(Me.Handle.ToInt32, WM_MyHotkeyId7, MyHotkeyModifier7, MyHotkeyVirtualKey7)
        Catch ex As Exception
        End Try

        NotifyIcon1.Visible = True
        ' The title shows the expiry date ({0}) and the login name ({1}), with a different label
        ' for trial and full licences.
        If flogin.trialflg = True Then
            Me.Text = String.Format(msgtitle & " (体験版:{0}まで）---norrirex 【ログイン名：{1}】", flogin.limitdate, uname)
        Else
            Me.Text = String.Format(msgtitle & " (製品版:{0}まで）---norrirex 【ログイン名：{1}】", flogin.limitdate, uname)
        End If

        '会議サーバーに接続する
        srvurlfull = My.Settings.ServerUrl
        ' Hub proxies and their handlers have to exist before Start, so every On call comes before
        ' hubConnection.Start.
        hubConnection = New HubConnection(srvurlfull)
        myHub = hubConnection.CreateHubProxy("vHub")
        myHub.On(Of Integer)("GroupCount", Sub(n) usercntNow = n)
        myHub.On(Of Boolean)("CheckMe",
            Sub(b)
                chusr = b
                flgcheckme = True
            End Sub)
        ' Both callbacks run on a SignalR thread, which is why SetUsers and ReceiveGroupMessage
        ' hand their work to the UI thread.
        myHub.On(Of String())("AllUsersName", AddressOf SetUsers)
        myHub.On(Of String, String)("Receive", AddressOf ReceiveGroupMessage)
        Try
            ' Wait blocks the UI thread until the connection is up. A failure arrives wrapped in
            ' an AggregateException, which the Catch below handles.
            hubConnection.Start().Wait()
            ' Waiting here makes sure the user is registered with the group before the names are
            ' requested.
            myHub.Invoke("ReUserSet", New Object() {uname, grname}).Wait()
            ' This call is not waited on. The name list comes back through the "AllUsersName"
            ' handler and SetUsers.
            myHub.Invoke("AllUsersName", New Object() {grname})
        Catch ex As Exception
            ' Adding MB_TOPMOST to the style keeps the message box above other windows.
            MsgBox("正しくネット接続されていない可能性があります。" & vbCrLf &
                   "ネット接続を確認してください。", vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
        End Try
    End Sub

    Private Sub ctrlChBMember_CheckedChanged(sender As Object, e As EventArgs)
        If ctrlChBMember.Checked Then
            formlistmember.Show()
        Else
            formlistmember.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Main hub "AllUsersName": the group's names refill the members list.
    ''' </summary>
    Private Sub SetUsers(ByVal names As String())
        ' BeginInvoke queues the update on the UI thread without blocking the hub thread.
        Me.BeginInvoke(
            Sub()
                Try
                    users = names
                    ' If names is Nothing, this line throws; the Catch then logs the error and the
                    ' list is left as it was.
                    userscnt = names.Length
                    formlistmember.ListBMember.Items.Clear()
                    ' An empty array runs the loop zero times, so the list ends up cleared.
                    For i As Integer = 0 To userscnt - 1
                        formlistmember.ListBMember.Items.Add(users(i))
                    Next
                Catch ex As Exception
                    Console.Error.WriteLine(msgtitle & ": " & ex.ToString)
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Main hub "Receive": a member's line, encrypted with idpass, goes to the end of the document.
    ''' </summary>
    Private Sub ReceiveGroupMessage(ByVal group As String, ByVal message As String)
        Me.BeginInvoke(
            Sub()
                Try
                    ' A zero-length selection at the text's length places the insertion point
                    ' after the last character. With 120 characters, Select(120, 0) appends the
                    ' line.
                    TextControl.Select(TextControl.Text.Length, 0)
                    TextControl.Selection.Text = DecryptStringS(message, idpass)
                Catch ex As Exception
                    Console.Error.WriteLine(msgtitle & ": " & ex.ToString)
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Removes the tray icon before the program ends, as FormLogin's closing does.
    ''' </summary>
    Public Sub closeNotify()
        ' The Nothing check makes a second call do nothing, since the first call sets the field to
        ' Nothing.
        If NotifyIcon1 IsNot Nothing Then
            NotifyIcon1.Visible = False
            NotifyIcon1.Dispose()
            NotifyIcon1 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' True when the connection ID of this window is the one the login form has just checked.
    ''' </summary>
    Private Function IDCheck() As Boolean
        ' An empty or Nothing grname gives False before any comparison with the login form's text.
        Return Not String.IsNullOrEmpty(grname) AndAlso grname = flogin.TextBCNID.Text
    End Function

    ''' <summary>
    ''' Restarts through FormLogin's restart path: its FormClosing leaves the hub and restarts.
    ''' </summary>
    Private Sub StartFunc2()
        flogin.resta = 1
        flogin.Close()
    End Sub

    Private Sub StartFunc3()
        ' End stops the current process right after Restart has queued the new instance.
        Application.Restart()
        End
    End Sub

    ''' <summary>
    ''' The page hub's messages are Base64 text encrypted with the keys srstart put in the page URL:
    ''' ip (wivpp) is the key and iv (ivdatap) the initialization vector.
    ''' </summary>
    Private Function DecryptPageMessage(ByVal message As String) As String
        ' The key and IV are UTF-8 bytes of the page keys, so a 16-character ASCII key gives 16
        ' bytes. Text that is not valid Base64 throws FormatException, which the callers catch.
        Return DecryptStringFromBytes(Convert.FromBase64String(message), System.Text.Encoding.UTF8.GetBytes(wivpp), System.Text.Encoding.UTF8.GetBytes(ivdatap))
    End Function

    ''' <summary>
    ''' Page hub "ReceiveInterTrim": the interim result replaces the text of the pre-text box.
    ''' </summary>
    Private Sub AddMessageInterTrim(ByVal name As String, ByVal message As String)
        Try
            ' Decryption runs on the hub thread; only the assignment to the box is sent to the UI
            ' thread.
            Dim text As String = DecryptPageMessage(message)
            Me.BeginInvoke(Sub() GcPreTextBox.Text = text)
        Catch ex As Exception
            Console.Error.WriteLine(msgtitle & ": " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Page hub "Receive": a final result goes to the meeting as srstop sends it, the pre-text box is
    ''' emptied, and the text is put on the clipboard unless viewer.cpflg is 1 (trial).
    ''' </summary>
    Private Sub AddMessage(ByVal name As String, ByVal message As String)
        Try
            Dim text As String = DecryptPageMessage(message)
            Me.BeginInvoke(
                Sub()
                    Try
                        Dim encstr As String = EncryptStringS("〇（" & uname & "）　" & text & "  " & vbLf, idpass)
                        ' Not waited on, so the UI thread does not block on the send.
                        myHub.Invoke("Send", New Object() {grname, encstr})
                        GcPreTextBox.Text = ""
                        ' Clipboard calls need the STA UI thread, which is why they sit inside
                        ' BeginInvoke.
                        If viewer.cpflg = 0 Then
                            Clipboard.SetText(text)
                        End If
                    Catch ex As Exception
                        Console.Error.WriteLine(msgtitle & ": " & ex.ToString)
                    End Try
                End Sub)
        Catch ex As Exception
            Console.Error.WriteLine(msgtitle & ": " & ex.ToString)
        End Try
    End Sub

    'タスクトレイのメニュー
    Private Sub OpenTSMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTSMenuItem.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
        ' Disabled while the window is visible. Hiding it through hotkey 6 enables it again.
        OpenTSMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Ends the program through FormLogin's closing: its confirmation, leaving the hub, cleanup.
    ''' </summary>
    Private Sub CloseTSMenuItem_Click(sender As Object, e As EventArgs) Handles CloseTSMenuItem.Click
        flogin.Close()
    End Sub

    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close, such as the title bar's X button, is cancelled and sent through
        ' flogin. Every other close reason proceeds normally.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            flogin.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the saved login and restarts through FormLogin's restart path, so the login window
    ''' opens empty.
    ''' </summary>
    Private Sub LogOffTSMenuItem_Click(sender As Object, e As EventArgs) Handles LogOffTSMenuItem.Click
        ' Under HKEY_CURRENT_USER. CreateSubKey opens the key, or creates it if it does not exist
        ' yet.
        Const path As String = "Software\SolreZo\VoiceRepMeeting\InitData"
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser
        regkey = regkey.CreateSubKey(path)
        ' The stored user name and connection ID are overwritten with empty strings.
        regkey.SetValue("username", "")
        regkey.SetValue("connectionid", "")
        regkey.Close()
        flogin.resta = 1
        flogin.Close()
    End Sub

    Private Sub VersionTSMenuItem_Click(sender As Object, e As EventArgs) Handles VersionTSMenuItem.Click
        MsgBox(msgtitle & vbCrLf & "バージョン " & My.Application.Info.Version.ToString, vbOKOnly + MB_TOPMOST + vbMsgBoxSetForeground, msgtitle)
    End Sub

    Private Sub LicensePutTSMenuItem_Click(sender As Object, e As EventArgs) Handles LicensePutTSMenuItem.Click
        ' Modal, so the main window waits until the licence form closes.
        fmlicenseput.ShowDialog()
    End Sub

    Private Sub SCutKeyListTStripMenuItem_Click(sender As Object, e As EventArgs) Handles SCutKeyListTStripMenuItem.Click
        '体験版の一覧には Ctrl+V（認識結果の貼り付け）がない
        If flogin.trialflg = True Then
            Dim fmscut As New FormShortCutTrial
            fmscut.Show()
        Else
            Dim fmscut As New FormShortCut
            fmscut.Show()
        End If
    End Sub

    '録音した音声の再生
    Private Sub TSBtnSoundPlay_Click(sender As Object, e As EventArgs) Handles TSBtnSoundPlay.Click
        ' Any error jumps to err1 and leaves quietly, and the buttons keep their previous state.
        On Error GoTo err1
        hwnwav = VWSoundOpen(recfile, 0, 0, Me.Handle)
        ' Reads the file's information before playback starts, because TimerPlay_Tick needs its
        ' length.
        VWSoundGetFileInfo(hwnwav, wfileinfo)
        VWSoundPlay(hwnwav)
        TimerPlay.Start()

        TSBtnSoundPlay.Enabled = False
        TSBtnSoundStop.Enabled = True
        Exit Sub
err1:
    End Sub

    Private Sub TSBtnSoundStop_Click(sender As Object, e As EventArgs) Handles TSBtnSoundStop.Click
        soundstop()
    End Sub

    ' The time counter reaching the recording's length is the end of playback.
    Private Sub TimerPlay_Tick(sender As Object, e As EventArgs) Handles TimerPlay.Tick
        On Error GoTo err1
        ' Each tick compares the player's counter with the file length; the first tick at or past
        ' the end stops playback.
        If VWSoundGetTimeCounter(hwnwav) >= wfileinfo.length Then
            soundstop()
        End If
        Exit Sub
err1:
        ' On an error the timer is stopped, so the error does not repeat on every tick.
        TimerPlay.Stop()
    End Sub

    Private Sub soundstop()
        ' The timer and buttons are reset before On Error, so the window returns to its idle state
        ' even if the VWSound calls below fail.
        TimerPlay.Stop()
        TSBtnSoundPlay.Enabled = True
        TSBtnSoundStop.Enabled = False
        On Error GoTo err1
        VWSoundStop(hwnwav)
        VWSoundClose(hwnwav)
        hwnwav = IntPtr.Zero
        Exit Sub
err1:
    End Sub

    ''' <summary>
    ''' WM_HOTKEY carries the id of the hotkey in WParam: the ids follow FormShortCut's list.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Messages other than WM_HOTKEY go to the base handler. Hotkey messages are handled here
        ' and not passed on.
        If m.Msg <> WM_HOTKEY Then
            MyBase.WndProc(m)
            Exit Sub
        End If
        ' WParam holds the id given to RegisterHotKey. For example, Alt+J arrives as 3 and stops
        ' recognition.
        Select Case m.WParam.ToInt32
            Case WM_MyHotkeyId1
                'クリップボードをクリア
                Clipboard.Clear()
            Case WM_MyHotkeyId2
                ' Checking Enabled keeps the hotkey from acting when the menu command itself is
                ' unavailable.
                If TSMenuItemSRStart.Enabled Then TSMenuItemSRStart_Click(Me, EventArgs.Empty)
            Case WM_MyHotkeyId3
                If TSMenuItemSRStop.Enabled Then TSMenuItemSRStop_Click(Me, EventArgs.Empty)
            Case WM_MyHotkeyId4
                '最前面に移動
                Me.TopMost = True
                Me.TopMost = False
                Me.Activate()
            Case WM_MyHotkeyId5
                OpenTSMenuItem_Click(Me, EventArgs.Empty)
            Case WM_MyHotkeyId6
                '通知領域に格納
                Me.Hide()
                OpenTSMenuItem.Enabled = True
            Case WM_MyHotkeyId7
                ' Alt+End ends the program through the same path as the tray menu's close command.
                CloseTSMenuItem_Click(Me, EventArgs.Empty)
        End Select
    End Sub
End Class
