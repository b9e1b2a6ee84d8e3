Imports System.Reflection

Public Class TrayTests

    ''' <summary>
    ''' Passes message &amp;H312, with the given id in WParam, straight to FormMain's WndProc by
    ''' reflection.
    ''' </summary>
    Private Shared Sub Hotkey(fmmain As FormMain, id As Integer)
        Dim m As Message = Message.Create(fmmain.Handle, &H312, New IntPtr(id), IntPtr.Zero)
        GetType(FormMain).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fmmain, {m})
    End Sub

    ''' <summary>
    ''' The shortcut lists stay open outside the Answerer, so they are found in OpenForms and
    ''' disposed by hand, while the licence window is closed and recorded by the Answerer.
    ''' </summary>
    <Fact>
    Public Sub TrayMenuItemsOpenTheirWindows()
        Ui.RunMain("CID-TRAY", Sub(fmmain)
            Using box As New Answerer
                fmmain.Hide()
                ' OpenMain leaves this item disabled; clicking it shows the window and disables
                ' the item again.
                fmmain.OpenTSMenuItem.Enabled = True
                fmmain.OpenTSMenuItem.PerformClick()
                Assert.True(fmmain.Visible)
                Assert.False(fmmain.OpenTSMenuItem.Enabled)

                fmmain.VersionTSMenuItem.PerformClick()
                Assert.Contains("バージョン " & VoiceRepMeeting.My.Application.Info.Version.ToString, box.Messages.Single())

                fmmain.SCutKeyListTStripMenuItem.PerformClick()
                ' With trialflg set, the same item opens the trial list instead.
                fmmain.flogin.trialflg = True
                fmmain.SCutKeyListTStripMenuItem.PerformClick()
                Dim shortcuts As Form() = Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is FormShortCut OrElse TypeOf f Is FormShortCutTrial).ToArray()
                Assert.Equal({GetType(FormShortCut), GetType(FormShortCutTrial)}, shortcuts.Select(Function(f) f.GetType()))
                For Each f As Form In shortcuts
                    f.Dispose()
                Next

                fmmain.LicensePutTSMenuItem.PerformClick()
                Assert.Same(fmmain.fmlicenseput, box.Forms.Single())
            End Using
        End Sub)
    End Sub

    ''' <summary>
    ''' Id 6 hides the window and enables the tray's Open item, 5 shows the window again, and 1
    ''' empties the clipboard.
    ''' </summary>
    <Fact>
    Public Sub HotkeysHideShowAndClearTheClipboard()
        Ui.RunMain("CID-KEYS", Sub(fmmain)
            Hotkey(fmmain, 6)
            Assert.False(fmmain.Visible)
            Assert.True(fmmain.OpenTSMenuItem.Enabled)
            Hotkey(fmmain, 5)
            Assert.True(fmmain.Visible)
            Clipboard.SetText("result")
            Hotkey(fmmain, 1)
            Assert.False(Clipboard.ContainsText())
        End Sub)
    End Sub

End Class
