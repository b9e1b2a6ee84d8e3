' Holds the main window's editing commands. These are the toolbar and menu handlers, the text
' clean-up commands that rewrite the TextControl content, new/open/save of the document, the
' start, stop and countdown of speech recognition, and a short test recording whose WAV file is
' measured for loudness. Each clean-up command follows the same sequence: the license check
' through vhashp.vsha1, a refusal in trial mode, a refusal on empty text, and a copy of the whole
' document to the clipboard. Answering Yes to the final prompt pastes that copy back. The file
' commands share dfilename, _documentStreamType and gdirty, and they rebuild the window title from
' flogin.trialflg, flogin.limitdate and uname.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports GrapeCity.Win.Editors.Internal
Imports TXTextControl
Imports TXTextControl.Tools
Imports Keys = System.Windows.Forms.Keys

Partial Public Class FormMain
    Inherits Form

    Private Sub removename()


        Dim mstr As String
        Dim m As Match
        Dim r As Regex

        Dim rf As Integer

        ' A result of 0 shows the message, closes the notification and the login form, and ends
        ' the whole process with End. Any other value lets the command continue. The other
        ' commands repeat this check.
        Dim tt As Integer = vhashp.vsha1()
        If (tt = 0) Then
            MsgBox("ライセンスされていません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            closeNotify()
            flogin.exitMe()
            End
        End If

        ' The trial refusal comes before any edit or clipboard copy, so nothing in the document or
        ' on the clipboard changes.
        If flogin.trialflg = True Then
            MsgBox("体験版では実行できません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            Exit Sub
        End If

        ' From here on, any exception jumps to err1, which simply exits with no message and no
        ' restore, so a failure midway can leave the text partly edited.
        On Error GoTo err1

        If Me.TextControl.Text = "" Then
            MsgBox("テキストが入力されていません。", vbOKOnly + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
            Exit Sub
        End If
        ' The whole document goes to the clipboard. This copy is the only backup the Yes answer
        ' below restores, so anything that replaces the clipboard in between changes what comes
        ' back.
        Me.TextControl.SelectAll()
        Me.TextControl.Copy()

        rf = 0
        r = New Regex("〇.+?）　", RegexOptions.IgnoreCase)

        ' Trim only drops outer whitespace. Only the matched strings are used, never their
        ' positions, so trimming shifts nothing that matters.
        Dim matchSource = Trim(Me.TextControl.Text)


        m = r.Match(matchSource)

        Do While m.Success
            mstr = m.Value
            ' Find selects the found text and returns where it starts. Because that text is then
            ' deleted, the following text begins at the same position, which is where the next
            ' search starts.
            rf = Me.TextControl.Find(mstr, rf, FindOptions.NoMessageBox)
            Me.TextControl.Selection.Text = ""

            m = m.NextMatch()
        Loop

        Me.TopMost = True
        ' rf is reused for the answer. Yes clears the control and pastes the copy taken before the
        ' edit, returning the document to its state before the command.
        rf = MsgBox("元に戻しますか？", vbYesNo + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
        Me.TopMost = False
        If rf = vbYes Then
            Me.TextControl.Focus()
            Me.TextControl.Text = ""
            Me.TextControl.Select(0, 0)
            Me.TextControl.Focus()
            Me.TextControl.Paste()
        End If

        ' Leaves the caret at the end of the text with nothing selected, whichever answer was
        ' given.
        Me.TextControl.Select(Me.TextControl.Text.Length, 0)
        Exit Sub
err1:
    End Sub

    ''' <summary>
    ''' Per speaker line "〇（name）　text  ": the pauses inside the text become 「、」 and the text ends
    ''' with 「。」 in place of its trailing spaces. The label stays as it is.
    ''' </summary>
    Private Sub kutoten2()

        Dim rf As Integer

        Dim tt As Integer = vhashp.vsha1()
        If (tt = 0) Then
            MsgBox("ライセンスされていません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            closeNotify()
            flogin.exitMe()
            End
        End If

        If flogin.trialflg = True Then
            MsgBox("体験版では実行できません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            Exit Sub
        End If

        On Error GoTo err1

        If Me.TextControl.Text = "" Then
            MsgBox("テキストが入力されていません。", vbOKOnly + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
            Exit Sub
        End If

        Me.TextControl.SelectAll()
        Me.TextControl.Copy()

        Dim r As New Regex("^(〇.+?）　)(.*)$")
        ' The text is split on LF and joined again with LF, so the number of lines and their order
        ' are kept and only the matched lines are replaced.
        Dim lines() As String = Me.TextControl.Text.Split(CChar(vbLf))
        For i As Integer = 0 To lines.Length - 1
            Dim m As Match = r.Match(lines(i))
            If m.Success Then
                Dim body As String = m.Groups(2).Value.Trim(" "c, "　"c)
                body = Regex.Replace(body, "[ 　]+", "、")
                ' A body that is empty after trimming gets no 。, and a body that already ends with
                ' 。 does not get a second one.
                If body <> "" And Not body.EndsWith("。") Then
                    body = body & "。"
                End If
                lines(i) = m.Groups(1).Value & body
            End If
        Next
        Me.TextControl.Text = String.Join(vbLf, lines)

        Me.TopMost = True
        rf = MsgBox("元に戻しますか？", vbYesNo + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
        Me.TopMost = False
        If rf = vbYes Then
            Me.TextControl.Focus()
            Me.TextControl.Text = ""
            Me.TextControl.Select(0, 0)
            Me.TextControl.Focus()
            Me.TextControl.Paste()
        End If

        Me.TextControl.Select(Me.TextControl.Text.Length, 0)
        Exit Sub
err1:
    End Sub

    ''' <summary>
    ''' Counts down the recognition time. Elapsed time is now minus dt0, and the remainder is ts0
    ''' minus that. For example, with ts0 at one hour and 20 minutes elapsed, the label shows
    ''' "00:40:00". The "hh" format shows only the hours component of the TimeSpan.
    ''' </summary>
    Private Sub TimerCount_Tick(sender As Object, e As EventArgs) Handles TimerCount.Tick


        dt = DateTime.Now
        ts = dt - dt0

        tsR = ts0 - ts


        If (tsR.TotalSeconds >= 0) Then
            TSLabelRTime.Text = tsR.ToString("hh\:mm\:ss")
        Else
            timeflg = True
            Timer1.Stop()
            srstop(0)
            NotifyIcon1.BalloonTipTitle = "Voice Rep Meeting"
            NotifyIcon1.BalloonTipText = "音声認識時間が終了しました。" & vbCrLf & "音声認識を継続する場合は、再度音声認識を開始してください。"
            NotifyIcon1.ShowBalloonTip(2000)

        End If


    End Sub

    ''' <summary>
    ''' Like the other click handlers here, this one keeps flgeditnow True only while the command
    ''' runs. If the license check ends the process, the reset is never reached.
    ''' </summary>
    Private Sub TSBtnKutoten_Click(sender As Object, e As EventArgs) Handles TSBtnKutoten.Click
        flgeditnow = True
        kutoten2()
        flgeditnow = False
    End Sub

    Private Sub TSBtnRemoveName_Click(sender As Object, e As EventArgs) Handles TSBtnRemoveName.Click
        flgeditnow = True
        removename()
        flgeditnow = False

    End Sub

    Private Sub TSBtnRemoveCR_Click(sender As Object, e As EventArgs) Handles TSBtnRemoveCR.Click
        flgeditnow = True
        removecr()
        flgeditnow = False

    End Sub

    Private Sub TSBtnRemoveSpace_Click(sender As Object, e As EventArgs) Handles TSBtnRemoveSpace.Click
        flgeditnow = True
        removespace()
        flgeditnow = False

    End Sub


    ''' <summary>
    ''' Removes all line breaks from the document through Find and selection deletes. It runs three
    ''' passes, one each for LF, CR and CRLF, and each pass loops until Find returns -1.
    ''' </summary>
    Private Sub removecr()

        Dim rf As Integer

        Dim tt As Integer = vhashp.vsha1()
        If (tt = 0) Then
            MsgBox("ライセンスされていません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            closeNotify()
            flogin.exitMe()
            End
        End If

        If flogin.trialflg = True Then
            MsgBox("体験版では実行できません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            Exit Sub
        End If

        On Error GoTo err1

        If Me.TextControl.Text = "" Then
            MsgBox("テキストが入力されていません。", vbOKOnly + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
            Exit Sub
        End If

        Dim s As String
        s = Me.TextControl.Text
        ' The CRLF test is already covered by the LF and CR tests. This early exit comes before
        ' the clipboard copy, so no undo prompt appears when there is nothing to remove.
        If s.IndexOf(vbLf) = -1 And s.IndexOf(vbCr) = -1 And s.IndexOf(vbCrLf) = -1 Then
            Exit Sub
        End If


        Dim Where As String
        Me.TextControl.SelectAll()
        Me.TextControl.Copy()

        rf = 0
        Where = vbLf
        ' Because the LF pass runs first, the CRLF pairs have already lost their LF when the CR
        ' pass runs, so the CRLF pass normally finds nothing. For example, "a\r\nb\nc" becomes
        ' "a\rbc" and then "abc".
        Do While rf <> -1
            rf = Me.TextControl.Find(Where, rf, FindOptions.NoMessageBox)
            Me.TextControl.Selection.Text = ""

        Loop

        rf = 0
        Where = vbCr
        Do While rf <> -1
            rf = Me.TextControl.Find(Where, rf, FindOptions.NoMessageBox)
            Me.TextControl.Selection.Text = ""

        Loop

        rf = 0
        Where = vbCrLf
        Do While rf <> -1
            rf = Me.TextControl.Find(Where, rf, FindOptions.NoMessageBox)
            Me.TextControl.Selection.Text = ""

        Loop

        Me.TopMost = True
        rf = MsgBox("元に戻しますか？", vbYesNo + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
        Me.TopMost = False
        If rf = vbYes Then
            Me.TextControl.Focus()
            Me.TextControl.Text = ""
            Me.TextControl.Select(0, 0)
            Me.TextControl.Focus()
            Me.TextControl.Paste()
        End If

        Me.TextControl.Select(Me.TextControl.Text.Length, 0)
        Exit Sub
err1:
    End Sub

    ''' <summary>
    ''' Removes every half-width and ideographic space. Unlike the Find-based commands, it builds
    ''' the new string with Replace and assigns it to Text in one step. Its error handler is armed
    ''' before the license check.
    ''' </summary>
    Private Sub removespace()
        On Error GoTo err1

        Dim rf As Integer

        Dim tt As Integer = vhashp.vsha1()
        If (tt = 0) Then
            MsgBox("ライセンスされていません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            closeNotify()
            flogin.exitMe()
            End
        End If

        If flogin.trialflg = True Then
            MsgBox("体験版では実行できません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            Exit Sub
        End If

        If Me.TextControl.Text = "" Then
            MsgBox("テキストが入力されていません。", vbOKOnly + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
            Exit Sub
        End If

        Dim s As String
        s = Me.TextControl.Text
        ' When there are no spaces, it returns before the clipboard copy and the undo prompt.
        If s.IndexOf(" ") = -1 And s.IndexOf("　") = -1 Then
            Exit Sub
        End If

        s = s.Replace(" ", "")
        s = s.Replace("　", "")

        ' The clipboard copy is taken while the control still holds the original text. The edited
        ' string s is only assigned afterwards, so Yes restores the text as it was before the
        ' spaces were removed.
        Me.TextControl.SelectAll()
        Me.TextControl.Copy()

        Me.TextControl.Text = s

        rf = 0

        Me.TopMost = True
        rf = MsgBox("元に戻しますか？", vbYesNo + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
        Me.TopMost = False
        If rf = vbYes Then
            Me.TextControl.Focus()
            Me.TextControl.Text = ""
            Me.TextControl.Select(0, 0)
            Me.TextControl.Focus()
            Me.TextControl.Paste()
        End If

        Me.TextControl.Select(Me.TextControl.Text.Length, 0)
        Exit Sub
err1:
    End Sub

    ''' <summary>
    ''' While recognition runs, Start is disabled and Stop and Reset are enabled. The refresh-term
    ''' label and TSNum are locked so they cannot change during a session. Then srstart(0) begins
    ''' recognition.
    ''' </summary>
    Private Sub TSMenuItemSRStart_Click(sender As Object, e As EventArgs) Handles TSMenuItemSRStart.Click, TSBtnSRStart.Click


        On Error GoTo err1
        'ツールバー関連
        Me.TSBtnSRStart.Enabled = False
        Me.TSBtnSRStop.Enabled = True
        'メニュー関連
        Me.TSMenuItemSRStart.Enabled = False
        Me.TSMenuItemSRStop.Enabled = True

        'リセットボタン
        Me.TSBtnReset.Enabled = True

        'リフレッシュ
        Me.TSLblRefreshTerm.Enabled = False
        Me.TSNum.Enabled = False

        srstart(0)

        Exit Sub
err1:

    End Sub


    ''' <summary>
    ''' Mirrors the start handler: it restores the idle state of every button and menu item, then
    ''' calls srstop(0).
    ''' </summary>
    Private Sub TSMenuItemSRStop_Click(sender As Object, e As EventArgs) Handles TSMenuItemSRStop.Click
        On Error GoTo err1
        'ツールバー関連
        Me.TSBtnSRStart.Enabled = True
        Me.TSBtnSRStop.Enabled = False
        'メニュー関連
        Me.TSMenuItemSRStart.Enabled = True
        Me.TSMenuItemSRStop.Enabled = False

        'リセットボタン
        Me.TSBtnReset.Enabled = False

        'リフレッシュ
        Me.TSLblRefreshTerm.Enabled = True
        Me.TSNum.Enabled = True

        srstop(0)
        Exit Sub
err1:

    End Sub


    Private Sub TSMenuItemUndo_Click(sender As Object, e As EventArgs) Handles TSMenuItemUndo.Click
        flgeditnow = True
        editundo()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemRedo_Click(sender As Object, e As EventArgs) Handles TSMenuItemRedo.Click
        flgeditnow = True
        editredo()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemCut_Click(sender As Object, e As EventArgs) Handles TSMenuItemCut.Click
        flgeditnow = True
        editcut()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemCopy_Click(sender As Object, e As EventArgs) Handles TSMenuItemCopy.Click
        flgeditnow = True
        editcopy()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemPaste_Click(sender As Object, e As EventArgs) Handles TSMenuItemPaste.Click
        flgeditnow = True
        editpaste()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemDelete_Click(sender As Object, e As EventArgs) Handles TSMenuItemDelete.Click
        flgeditnow = True
        editdelete()
        flgeditnow = False
    End Sub


    Private Sub TSMenuItemAllSelect_Click(sender As Object, e As EventArgs) Handles TSMenuItemAllSelect.Click
        flgeditnow = True
        editallselect()
        flgeditnow = False
    End Sub


    Private Sub TSMenuItemNew_Click(sender As Object, e As EventArgs) Handles TSMenuItemNew.Click
        flgeditnow = True
        filennew()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemOpen_Click(sender As Object, e As EventArgs) Handles TSMenuItemOpen.Click
        flgeditnow = True
        fileopen()
        flgeditnow = False
    End Sub


    Private Sub TSMenuItemSave_Click(sender As Object, e As EventArgs) Handles TSMenuItemSave.Click
        flgeditnow = True
        filesave()
        flgeditnow = False
    End Sub

    Private Sub TSMenuItemSaveAs_Click(sender As Object, e As EventArgs) Handles TSMenuItemSaveAs.Click
        flgeditnow = True
        filesaveas()
        flgeditnow = False
    End Sub

    ''' <summary>
    ''' Each edit wrapper below passes one call to the TextControl and silently swallows any
    ''' exception it raises.
    ''' </summary>
    Private Sub editundo()
        On Error GoTo err
        Me.TextControl.Undo()
        Exit Sub
err:
    End Sub

    Private Sub editredo()
        On Error GoTo err
        Me.TextControl.Redo()
        Exit Sub
err:
    End Sub

    Private Sub editcut()
        On Error GoTo err
        Me.TextControl.Cut()
        Exit Sub
err:
    End Sub
    Private Sub editcopy()
        On Error GoTo err
        Me.TextControl.Copy()
        Exit Sub
err:
    End Sub
    Private Sub editpaste()
        On Error GoTo err
        Me.TextControl.Paste()
        Exit Sub
err:
    End Sub

    Private Sub editdelete()
        On Error GoTo err
        Me.TextControl.Clear()
        Exit Sub
err:
    End Sub

    Private Sub editallselect()
        On Error GoTo err
        Me.TextControl.SelectAll()
        Exit Sub
err:

    End Sub

    ''' <summary>
    ''' Only a Yes answer does anything. Setting dfilename to "無題" is what makes a later save ask
    ''' for a file name.
    ''' </summary>
    Private Sub filennew()

        Dim ans As Integer

        On Error GoTo err

        ans = MsgBox("新しいファイルを作成します。入力されたテキストはクリアされます。" & vbCrLf & "実行してもよろしいですか？", vbYesNo + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")


        If ans = vbYes Then
            dfilename = "無題"
            Me.TextControl.Text = String.Empty
            ' The text is emptied, then cleared and reset. The Changed handler returns early on
            ' empty text, so gdirty stays False as set below.
            Me.TextControl.Clear()
            Me.TextControl.ResetContents()
            gdirty = False
            If flogin.trialflg = True Then
                ' Title fields: {0} is the document name, {1} is flogin.limitdate and {2} is
                ' uname. Only the trial or product wording differs between the two branches, and
                ' the other title updates in this file use the same pattern.
                Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            Else
                Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            End If


        End If

        Exit Sub

err:
    End Sub

    Private Sub fileopen()

        On Error GoTo err

        Dim currentFilename As String
        Dim currentwindowText As String

        ' The name and title are saved before loading so they can be put back if nothing is
        ' loaded.
        currentFilename = dfilename

        currentwindowText = Me.Text()

        Dim le As LoadSettings
        le = New LoadSettings


        ' The same integer-cast StreamType value is passed to open, save and save-as.
        Dim sField As TXTextControl.StreamType = CType(1617, TXTextControl.StreamType)

        Me.TextControl.Load(sField, le)


        dfilename = le.LoadedFile

        ' An empty LoadedFile means nothing was loaded. The previous name and title are restored,
        ' and the stream type and dirty flag stay as they were.
        If dfilename = "" Then
            dfilename = currentFilename
            Me.Text = currentwindowText
            Exit Sub
        End If

        If flogin.trialflg = True Then
            Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
        Else
            Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
        End If
        ' The format the file was loaded in is kept so a plain save writes it back in the same
        ' format.
        _documentStreamType = le.LoadedStreamType

        gdirty = False
        Exit Sub
err:
        MsgBox("ファイルを開けませんでした。", vbOKOnly + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")
    End Sub

    ''' <summary>
    ''' Saves the document. A document still named "無題" goes through the save dialog. Any other
    ''' document is written straight to dfilename in _documentStreamType.
    ''' </summary>
    Private Sub filesave()

        On Error GoTo err
        Dim tt As Integer = vhashp.vsha1()
        If (tt = 0) Then
            MsgBox("ライセンスされていません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            closeNotify()
            flogin.exitMe()
            End
        End If

        If flogin.trialflg = True Then
            MsgBox("体験版では保存できません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            Exit Sub
        End If

        Dim currentFilename As String
        Dim currentWindowText As String

        currentFilename = dfilename
        currentWindowText = Me.Text

        Dim ss As SaveSettings
        ss = New SaveSettings
        ss.CssSaveMode = CType(16384, TXTextControl.CssSaveMode)

        Dim sField As TXTextControl.StreamType = CType(1617, TXTextControl.StreamType)

        ' "無題" is the marker set by filennew for a document that has never been saved.
        If dfilename = "無題" Then

            TextControl.Save(sField, ss)
            _documentStreamType = ss.SavedStreamType
            dfilename = ss.SavedFile

            ' An empty SavedFile is treated as no file written, so the old name and title are put
            ' back and gdirty stays as it was.
            If dfilename = "" Then
                dfilename = currentFilename
                Me.Text = currentWindowText
                Exit Sub
            End If

            If flogin.trialflg = True Then
                Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            Else
                Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            End If
            gdirty = False

        Else
            ' Writes to the current file in the format recorded by the last load or save.
            TextControl.Save(dfilename, _documentStreamType)
            If flogin.trialflg = True Then
                Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            Else
                Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            End If
            gdirty = False
        End If
        Exit Sub
' If anything fails after On Error, such as writing the direct save, the handler falls back to the
' dialog save and handles an empty SavedFile the same way.
err:

        TextControl.Save(sField, ss)
        _documentStreamType = ss.SavedStreamType
        dfilename = ss.SavedFile

        If dfilename = "" Then
            dfilename = currentFilename
            Me.Text = currentWindowText
            Exit Sub
        End If

        If flogin.trialflg = True Then
            Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
        Else
            Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
        End If
        gdirty = False

    End Sub

    ''' <summary>
    ''' Always saves through the dialog. Unlike filesave, it leaves SaveSettings.CssSaveMode at its
    ''' default.
    ''' </summary>
    Private Sub filesaveas()

        On Error GoTo err

        Dim tt As Integer = vhashp.vsha1()
        If (tt = 0) Then
            MsgBox("ライセンスされていません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            closeNotify()
            flogin.exitMe()
            End
        End If

        If flogin.trialflg = True Then
            MsgBox("体験版では保存できません。", vbOKOnly + vbMsgBoxSetForeground + &H40000, "Voice Rep Meeting")
            Exit Sub
        End If

        Dim currentFilename As String
        Dim currentWindowText As String

        currentFilename = dfilename
        currentWindowText = Me.Text

        Dim ss As SaveSettings
        ss = New SaveSettings

        Dim sField As TXTextControl.StreamType = CType(1617, TXTextControl.StreamType)

        TextControl.Save(sField, ss)

        dfilename = ss.SavedFile
        _documentStreamType = ss.SavedStreamType

        If dfilename = "" Then
            dfilename = currentFilename
            Me.Text = currentWindowText
            Exit Sub
        End If

        If flogin.trialflg = True Then
            Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
        Else
            Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
        End If
        gdirty = False
        Exit Sub

err:

    End Sub

    ''' <summary>
    ''' These four properties only report the state of the text control. EnableToolbarButtons turns
    ''' them into menu states.
    ''' </summary>
    Public ReadOnly Property CanCopy() As Boolean
        Get
            Return _TextControl.CanCopy
        End Get
    End Property

    Public ReadOnly Property CanPaste() As Boolean
        Get
            Return _TextControl.CanPaste
        End Get
    End Property

    Public ReadOnly Property CanUndo() As Boolean
        Get
            Return _TextControl.CanUndo
        End Get
    End Property

    Public ReadOnly Property CanRedo() As Boolean
        Get
            Return _TextControl.CanRedo
        End Get
    End Property

    ''' <summary>
    ''' Cut and Delete follow CanCopy, so they are enabled exactly when Copy is.
    ''' </summary>
    Public Sub EnableToolbarButtons()
        Me.TSMenuItemUndo.Enabled = CanUndo
        Me.TSMenuItemRedo.Enabled = CanRedo
        Me.TSMenuItemCut.Enabled = CanCopy
        Me.TSMenuItemCopy.Enabled = CanCopy
        Me.TSMenuItemPaste.Enabled = CanPaste
        Me.TSMenuItemDelete.Enabled = CanCopy


    End Sub

    ''' <summary>
    ''' Refreshes the menus on every change. gdirty is set only on the first non-empty change after
    ''' a load, save or new; later changes return early, so the title is rebuilt at most once per
    ''' clean period.
    ''' </summary>
    Private Sub TextControl_Changed(sender As Object, e As EventArgs) Handles TextControl.Changed
        On Error GoTo err
        EnableToolbarButtons()


        If Me.TextControl.Text = "" Then
            Me.TSMenuItemAllSelect.Enabled = False
        Else
            Me.TSMenuItemAllSelect.Enabled = True
        End If

        ' Empty text never marks the document dirty. This is what keeps filennew's clearing from
        ' setting gdirty.
        If Me.TextControl.Text.Length = 0 Then
            Exit Sub
        End If

        If Me.gdirty = True Then
            Exit Sub
        Else
            Me.gdirty = True
            If flogin.trialflg = True Then
                Me.Text = String.Format("Voice Rep Meeting [{0}](体験版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            Else
                Me.Text = String.Format("Voice Rep Meeting [{0}](製品版:{1}まで）---norrirex 【ログイン名：{2}】", dfilename, flogin.limitdate, uname)
            End If
        End If

        Exit Sub
err:

    End Sub

    ''' <summary>
    ''' Moving the caret can change what can be cut, copied or undone, so the menus are refreshed
    ''' here as well.
    ''' </summary>
    Private Sub TextControl_InputPositionChanged(sender As Object, e As EventArgs) Handles TextControl.InputPositionChanged
        On Error GoTo err
        EnableToolbarButtons()

        If Me.TextControl.Text = "" Then
            Me.TSMenuItemAllSelect.Enabled = False
        Else
            Me.TSMenuItemAllSelect.Enabled = True
        End If
        Exit Sub
err:
    End Sub

    Private Sub TextControl_GotFocus(sender As Object, e As EventArgs) Handles TextControl.GotFocus
        On Error GoTo err
        EnableToolbarButtons()
        If Me.TextControl.Text = "" Then
            Me.TSMenuItemAllSelect.Enabled = False
        Else
            Me.TSMenuItemAllSelect.Enabled = True
        End If
        Exit Sub
err:

    End Sub

    ''' <summary>
    ''' Any playback handle on recfile is closed and TimerPlay stopped before a new recording
    ''' starts. Then MciRecorder starts, and TimerRec counts its length in reccnt.
    ''' </summary>
    Private Sub TSBtnSoundRec_Click(sender As Object, e As EventArgs) Handles TSBtnSoundRec.Click


        On Error GoTo err1
        If (IO.File.Exists(recfile) AndAlso hwnwav <> IntPtr.Zero) Then

            VWSoundClose(hwnwav)
            TimerPlay.Stop()
            hwnwav = IntPtr.Zero
        End If
        myrec = New MciRecorder
        myrec.Start()
        reccnt = 0
        TimerRec.Start()

        TSBtnSoundRec.Enabled = False
        TSBtnSoundRecStop.Enabled = True
        TSBtnSoundPlay.Enabled = False

        ' The level indicator goes back to its neutral colours until wave_read measures the new
        ' recording.
        TSTBPreLebelColor.BackColor = Color.White
        TSTBPreLebelWord.ForeColor = Color.Black
        TSTBPreLebelWord.Text = "状態の目安"

        Exit Sub
err1:
    End Sub

    ''' <summary>
    ''' A manual stop measures the recording right away with wave_read and re-enables recording and
    ''' playback.
    ''' </summary>
    Private Sub TSBtnSoundRecStop_Click(sender As Object, e As EventArgs) Handles TSBtnSoundRecStop.Click

        On Error GoTo err1
        TimerRec.Stop()
        myrec.Stop()
        wave_read(recfile)
        TSBtnSoundRec.Enabled = True
        TSBtnSoundRecStop.Enabled = False
        TSBtnSoundPlay.Enabled = True
        Exit Sub

err1:
    End Sub


    ''' <summary>
    ''' reccnt rises by one per tick. On the tick where it reaches 11, the recording stops, is
    ''' measured, and the buttons and timer are reset, as if Stop had been pressed.
    ''' </summary>
    Private Sub TimerRec_Tick(sender As Object, e As EventArgs) Handles TimerRec.Tick

        On Error GoTo err1
        reccnt = reccnt + 1
        If (reccnt > 10) Then
            myrec.Stop()
            wave_read(recfile)
            reccnt = 0

            MsgBox("10秒間の入力音声を録音しました。", vbOKOnly + vbMsgBoxSetForeground + MB_TOPMOST, "Voice Rep Meeting")

            TSBtnSoundRec.Enabled = True
            TSBtnSoundRecStop.Enabled = False
            TSBtnSoundPlay.Enabled = True

            TimerRec.Stop()
        End If


        Exit Sub
err1:

    End Sub

    ''' <summary>
    ''' Reads a RIFF WAV file field by field in a fixed order, reads the data chunk as signed 16-bit
    ''' little-endian samples, and turns their RMS into a loudness band shown in the level
    ''' indicator. num is the offset within each buffer, not in the file, and each Read moves the
    ''' stream on by the count given.
    ''' </summary>
    Public Sub wave_read(ByVal filename As String)
        On Error GoTo err1


        Dim buf8(3) As Byte
        Dim buf(3) As Byte

        Dim riffSize(3) As Byte


        Dim buf16(1) As Byte
        Dim buf16_(1) As Byte
        Dim format(3) As Byte


        Dim wavType(3) As Byte

        Dim fmtChunkSize(3) As Byte


        Dim fmtChunkSize2(1) As Byte
        Dim dataChunkSize(3) As Byte

        Dim samplingRate(3) As Byte
        Dim avgBytesPerSec(3) As Byte
        Dim blockSize(1) As Byte
        Dim bitsPerSample(1) As Byte

        Dim fs As IO.FileStream

        Dim i As Integer


        fs = New IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)

        Dim num As Integer = 0
        Dim readBytes As Integer = 0


        'ヘッダ呼びこみ
        readBytes = fs.Read(buf8, num, 4) 'RIFFを読む

        readBytes = fs.Read(riffSize, num, 4) 'RIFFデータサイズを読む


        readBytes = fs.Read(wavType, num, 4) 'Waveのヘッダ名を読む

        readBytes = fs.Read(format, num, 4) 'fmtチャンクのIDを読む

        readBytes = fs.Read(fmtChunkSize, num, 4) 'fmtチャンクのサイズを読む

        readBytes = fs.Read(buf16, num, 2) 'フォーマットを読む
        readBytes = fs.Read(buf16_, num, 2) 'チャンネル数を読む
        readBytes = fs.Read(samplingRate, num, 4) 'サンプリング周波数を読む
        readBytes = fs.Read(avgBytesPerSec, num, 4) 'アベレージバイトパーセコンド
        readBytes = fs.Read(blockSize, num, 2) 'ブロックサイズ
        readBytes = fs.Read(bitsPerSample, num, 2) 'ビットパーサンプル


        ' An fmt chunk size of 18 means two extra bytes follow. They are read only to move past
        ' them, so the next chunk ID lines up.
        If (BitConverter.ToInt32(fmtChunkSize, 0) = 18) Then 'fmtチャンクに拡張部分があるならば 
            fs.Read(fmtChunkSize2, num, 2) 'その拡張部分のサイズが読まれるが……
        End If


        readBytes = fs.Read(buf, num, 4) '次のチャンクのIDを読む

        readBytes = fs.Read(dataChunkSize, num, 4) 'dataヘッダのサイズを読む

        Dim Chunksize As Integer = BitConverter.ToInt32(dataChunkSize, 0)

        ' A "fact" chunk sits between fmt and data. Its 4-byte body is skipped, and the following
        ' data chunk ID and size replace the values just read.
        If System.Text.Encoding.GetEncoding(932).GetString(buf) = "fact" Then
            readBytes = fs.Read(buf, num, 4) 'factチャンクのデータ(4バイト)を読む
            readBytes = fs.Read(buf, num, 4) 'dataチャンクのIDを読む
            readBytes = fs.Read(dataChunkSize, num, 4) 'dataヘッダのサイズを読む
            Chunksize = BitConverter.ToInt32(dataChunkSize, 0)
        End If

        ' The data size in bytes halved gives the sample count. CInt rounds half to even, so 8001
        ' bytes gives 4000 samples. ArrData has one more slot than the loop fills.
        Chunksize = CInt(Chunksize / 2)
        Dim ArrData(Chunksize) As Double

        Dim Byte2(1) As Byte

        Dim wavSumm As Double = 0

        For i = 0 To Chunksize - 1
            readBytes = fs.Read(Byte2, num, 2) 'データ
            ArrData(i) = BitConverter.ToInt16(Byte2, 0)
            wavSumm = wavSumm + (ArrData(i) * ArrData(i))

        Next

        Dim wave_rootmean2 As Double
        ' RMS of the samples: the square root of the mean of their squares over Chunksize values.
        wave_rootmean2 = Math.Sqrt(wavSumm / Chunksize)

        Dim wave_rootmean_db As Double
        wave_rootmean_db = Math.Log10(wave_rootmean2)
        Dim wave_rootmean_dg As Double
        ' Maps log10 of the RMS onto a scale where an RMS of 5000 gives 100. For example, an RMS
        ' of 500 gives log10 500 / log10 5000 * 100 ≈ 73, which falls in the green band below. An
        ' RMS of 1 gives 0.
        wave_rootmean_dg = wave_rootmean_db / Math.Log10(5000) * 100

        ' Bands: above 0 and below 20 is magenta, 20 to below 50 is blue, 50 to below 70 is teal,
        ' 70 to below 110 is green, 110 to below 130 is orange, and above 130 is red. A score of 0
        ' or less, exactly 130, or NaN falls through to the neutral display.
        If (wave_rootmean_dg < 20 And wave_rootmean_dg > 0) Then
            TSTBPreLebelColor.BackColor = Color.Magenta
            TSTBPreLebelWord.ForeColor = Color.Magenta
            TSTBPreLebelWord.Text = "ﾃﾞﾊﾞｲｽ反応なし"

        ElseIf (wave_rootmean_dg < 50 And wave_rootmean_dg >= 20) Then
            TSTBPreLebelColor.BackColor = Color.Blue
            TSTBPreLebelWord.ForeColor = Color.Blue
            TSTBPreLebelWord.Text = "小さ過ぎます"

        ElseIf (wave_rootmean_dg < 70 And wave_rootmean_dg >= 50) Then
            TSTBPreLebelColor.BackColor = Color.Teal
            TSTBPreLebelWord.ForeColor = Color.Teal
            TSTBPreLebelWord.Text = "やや小さい"

        ElseIf (wave_rootmean_dg < 110 And wave_rootmean_dg >= 70) Then
            TSTBPreLebelColor.BackColor = Color.Green
            TSTBPreLebelWord.ForeColor = Color.Green
            TSTBPreLebelWord.Text = "適した音量"

        ElseIf (wave_rootmean_dg < 130 And wave_rootmean_dg >= 110) Then
            TSTBPreLebelColor.BackColor = Color.Orange
            TSTBPreLebelWord.ForeColor = Color.Orange
            TSTBPreLebelWord.Text = "やや大きい"


        ElseIf (wave_rootmean_dg > 130) Then
            TSTBPreLebelColor.BackColor = Color.Red
            TSTBPreLebelWord.ForeColor = Color.Red
            TSTBPreLebelWord.Text = "大き過ぎます"

        Else
            TSTBPreLebelColor.BackColor = Color.White
            TSTBPreLebelWord.ForeColor = Color.Black
            TSTBPreLebelWord.Text = "状態の目安"

        End If


        fs.Close()

        Exit Sub
err1:
    End Sub
End Class
