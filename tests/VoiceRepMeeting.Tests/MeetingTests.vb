Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text

Public Class MeetingTests

    ' Encrypts as the recognition page does, with the keys srstart gives it (ip is the key, iv the vector).
    Private Shared Function PagePayload(text As String, ip As String, iv As String) As String
        ' Both strings are 16 UTF-8 bytes, which gives AES a 128-bit key and vector in the class's
        ' default CBC mode with PKCS7 padding; the result is sent as Base64.
        Using aes As New RijndaelManaged With {.Key = Encoding.UTF8.GetBytes(ip), .IV = Encoding.UTF8.GetBytes(iv)}
            Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
            Return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
        End Using
    End Function

    ''' <summary>
    ''' Sets wivpp and ivdatap to the same key and vector the payload is encrypted with, then calls
    ''' the named private handler with "page" and that payload.
    ''' </summary>
    Private Shared Sub PageSends(fmmain As FormMain, handler As String, text As String)
        SetField(fmmain, "wivpp", "0123456789abcdef")
        SetField(fmmain, "ivdatap", "ABCDEFGHIJ012345")
        GetType(FormMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(fmmain, {"page", PagePayload(text, "0123456789abcdef", "ABCDEFGHIJ012345")})
    End Sub

    ''' <summary>
    ''' An interim result fills GcPreTextBox until F2 empties it; a final result is appended to the
    ''' minutes as the user's line, empties the interim box and is copied to the clipboard.
    ''' </summary>
    <Fact>
    Public Sub RecognisedTextGoesToTheMeetingAndTheClipboard()
        Ui.RunMain("CID-REC", Sub(fmmain)
            PageSends(fmmain, "AddMessageInterTrim", "こんにち")
            Assert.True(Pump(Function() fmmain.GcPreTextBox.Text = "こんにち"))
            ' OnKeyDown raises KeyDown, the event a GcShortcut binding listens to; F2 is expected
            ' to clear the box.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fmmain.GcPreTextBox, {New KeyEventArgs(Keys.F2)})
            Assert.Equal("", fmmain.GcPreTextBox.Text)

            PageSends(fmmain, "AddMessage", "こんにちは 皆さん")
            ' A line takes the form 〇（user）, a full-width space, the text, two spaces and a line
            ' feed.
            Assert.True(Pump(Function() fmmain.TextControl.Text.EndsWith("〇（alice）　こんにちは 皆さん  " & vbLf)))
            Assert.Equal("", fmmain.GcPreTextBox.Text)
            Assert.Equal("こんにちは 皆さん", Clipboard.GetText())

            ' With the viewer's cpflg at 1, the clipboard must keep "before" while the text still
            ' reaches the minutes.
            DirectCast(Field(fmmain, "viewer"), MyClipboardViewer).cpflg = 1
            Clipboard.SetText("before")
            PageSends(fmmain, "AddMessage", "体験版")
            Assert.True(Pump(Function() fmmain.TextControl.Text.EndsWith("〇（alice）　体験版  " & vbLf)))
            Assert.Equal("before", Clipboard.GetText())
        End Sub)
    End Sub

    ''' <summary>
    ''' Two windows of the group CID-TWO join the hub; each must list both members, and a line sent
    ''' by one must appear in both sets of minutes.
    ''' </summary>
    <Fact>
    Public Sub TwoMembersShareTheListAndTheMinutes()
        Ui.Run(Sub()
                   Dim alice As FormMain = Ui.OpenMain("alice", "CID-TWO")
                   Dim bob As FormMain = Ui.OpenMain("bob", "CID-TWO")
                   Try
                       ' The names are sorted before comparing, because the members may be listed
                       ' in any order.
                       Dim members = Function(f As FormMain) DirectCast(Field(f, "formlistmember"), FormListMember).ListBMember.Items.Cast(Of String).OrderBy(Function(n) n).ToArray()
                       Assert.True(Pump(Function() members(alice).SequenceEqual({"alice", "bob"}) AndAlso members(bob).SequenceEqual({"alice", "bob"})))

                       Dim line As String = "〇（alice）　議題は二つです  " & vbLf
                       ' The line is encrypted with alice's idpass and sent to her group through
                       ' the hub's Send.
                       alice.myHub.Invoke("Send", New Object() {alice.grname, FormMain.EncryptStringS(line, alice.idpass)})
                       Assert.True(Pump(Function() alice.TextControl.Text.EndsWith(line) AndAlso bob.TextControl.Text.EndsWith(line)))
                   Finally
                       Ui.CloseMain(alice)
                       Ui.CloseMain(bob)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' A second FormMain that is never shown gives the designer's sizes; the shown one must hide
    ''' the interim box and be shorter, panel and window, by exactly its height.
    ''' </summary>
    <Fact>
    Public Sub MainWindowStartsCollapsedWithItsToolbarControls()
        Ui.RunMain("CID-START", Sub(fmmain)
            Using designed As New FormMain
                Dim height As Integer = designed.GcPreTextBox.Height
                Assert.False(fmmain.GcPreTextBox.Visible)
                Assert.Equal(designed.PanelMain.Height - height, fmmain.PanelMain.Height)
                Assert.Equal(designed.Height - height, fmmain.Height)
            End Using
            ' The width ranges check that the toolbar host and its NumericUpDown got a usable
            ' size.
            Dim tsnum As ToolStripControlHost = Field(fmmain, "TSNum")
            Assert.Equal(10D, DirectCast(tsnum.Control, NumericUpDown).Value)
            Assert.InRange(tsnum.Width, 40, 1000)
            Assert.InRange(tsnum.Control.Width, 40, 1000)

            Dim formlistmember As FormListMember = Field(fmmain, "formlistmember")
            fmmain.ctrlChBMember.Checked = True
            Assert.True(formlistmember.Visible)
            fmmain.ctrlChBMember.Checked = False
            Assert.False(formlistmember.Visible)
            fmmain.ctrlChBMember.Checked = True
            ' Closing the member list window unchecks the box and only hides the window, which
            ' stays undisposed.
            formlistmember.Close()
            Assert.False(fmmain.ctrlChBMember.Checked)
            Assert.False(formlistmember.Visible)
            Assert.False(formlistmember.IsDisposed)
        End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowOpensWithAMessageWhenTheHubIsUnreachable()
        Ui.Run(Sub()
                   Dim url As String = VoiceRepMeeting.My.Settings.ServerUrl
                   ' Port 1 on localhost is unreachable; the hub that Run started keeps its own
                   ' address, and the setting is put back in Finally for the later tests.
                   VoiceRepMeeting.My.Settings("ServerUrl") = "http://localhost:1/"
                   Try
                       Using box As New Answerer
                           Dim fmmain As FormMain = Ui.OpenMain("alice", "CID-DOWN")
                           Assert.True(fmmain.Visible)
                           Assert.Equal("正しくネット接続されていない可能性があります。" & vbCrLf & "ネット接続を確認してください。", box.Messages.Single())
                           Ui.CloseMain(fmmain)
                       End Using
                   Finally
                       VoiceRepMeeting.My.Settings("ServerUrl") = url
                   End Try
               End Sub)
    End Sub

End Class
