Imports System.IO

Public Class EditorTests

    ''' <summary>
    ''' Walks the Edit menu over one document, checking the items' enabled states and the text after
    ''' each command; undo and redo follow TextControl's own text history, one entry per change, and
    ''' any new change empties the redo side.
    ''' </summary>
    <Fact>
    Public Sub EditMenuWorksOnTheDocument()
        Ui.RunMain("CID-EDIT", Sub(fmmain)
            fmmain.TextControl.Text = "abc def"
            Assert.True(fmmain.TSMenuItemAllSelect.Enabled)
            Assert.False(fmmain.TSMenuItemCut.Enabled Or fmmain.TSMenuItemCopy.Enabled Or fmmain.TSMenuItemDelete.Enabled)
            ' The states are read right after Select, which in TextControl raises
            ' InputPositionChanged itself.
            fmmain.TextControl.Select(0, 1)
            Assert.True(fmmain.TSMenuItemCut.Enabled And fmmain.TSMenuItemCopy.Enabled And fmmain.TSMenuItemDelete.Enabled)
            fmmain.TSMenuItemDelete.PerformClick()
            Assert.Equal("bc def", fmmain.TextControl.Text)
            Assert.True(fmmain.TSMenuItemUndo.Enabled)
            ' Undo puts back "abc def", the text before the deletion, and keeps "bc def" for Redo
            ' to restore.
            fmmain.TSMenuItemUndo.PerformClick()
            Assert.Equal("abc def", fmmain.TextControl.Text)
            fmmain.TSMenuItemRedo.PerformClick()
            Assert.Equal("bc def", fmmain.TextControl.Text)

            fmmain.TextControl.Select(0, 2)
            fmmain.TSMenuItemCut.PerformClick()
            Assert.Equal(" def", fmmain.TextControl.Text)
            Assert.True(fmmain.TSMenuItemPaste.Enabled)
            ' Position 4 is the end of " def", so the cut "bc" is appended there.
            fmmain.TextControl.Select(4, 0)
            fmmain.TSMenuItemPaste.PerformClick()
            Assert.Equal(" defbc", fmmain.TextControl.Text)
            fmmain.TSMenuItemAllSelect.PerformClick()
            fmmain.TSMenuItemCopy.PerformClick()
            Assert.Equal(" defbc", Clipboard.GetText())

            ' Each Selection.Text insert is a separate change, so one Undo removes only "two" and
            ' its line feed.
            fmmain.TextControl.Text = ""
            fmmain.TextControl.Selection.Text = "one" & vbLf
            fmmain.TextControl.Selection.Text = "two" & vbLf
            fmmain.TSMenuItemUndo.PerformClick()
            Assert.Equal("one" & vbLf, fmmain.TextControl.Text)
            fmmain.TSMenuItemRedo.PerformClick()
            Assert.Equal("one" & vbLf & "two" & vbLf, fmmain.TextControl.Text)
            ' The selected "one" is replaced by the clipboard's " defbc" from the copy above, and
            ' a single Undo brings it back.
            fmmain.TextControl.Select(0, 3)
            fmmain.TSMenuItemPaste.PerformClick()
            Assert.Equal(" defbc" & vbLf & "two" & vbLf, fmmain.TextControl.Text)
            fmmain.TSMenuItemUndo.PerformClick()
            Assert.Equal("one" & vbLf & "two" & vbLf, fmmain.TextControl.Text)
        End Sub)
    End Sub

    ''' <summary>
    ''' Opens, edits, saves and saves as through file dialogs that the Answerer fills in, then
    ''' starts a new file and tries both saves in trial mode.
    ''' </summary>
    <Fact>
    Public Sub FileMenuNewOpenSaveAndSaveAs()
        Ui.RunMain("CID-FILE", Sub(fmmain)
            Dim dir As String = Path.Combine(Path.GetTempPath(), "vrm-file-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(dir)
            Dim opened As String = Path.Combine(dir, "meeting.txt")
            File.WriteAllText(opened, "〇（alice）　hello")
            Using box As New Answerer(DialogResult.Yes)
                box.FileName = opened
                fmmain.TSMenuItemOpen.PerformClick()
                Assert.Equal("〇（alice）　hello", fmmain.TextControl.Text)
                Assert.Contains("[" & opened & "]", fmmain.Text)
                Assert.False(fmmain.gdirty)

                ' Any edit after loading is expected to mark the document dirty, and saving clears
                ' the mark again.
                fmmain.TextControl.Text &= " world"
                Assert.True(fmmain.gdirty)
                fmmain.TSMenuItemSave.PerformClick()
                Assert.Equal("〇（alice）　hello world", File.ReadAllText(opened))
                Assert.False(fmmain.gdirty)

                ' TextControl picks rich text for an .rtf name when the mask allows it, so the
                ' file begins with the RTF header.
                Dim saved As String = Path.Combine(dir, "copy.rtf")
                box.FileName = saved
                fmmain.TSMenuItemSaveAs.PerformClick()
                Assert.StartsWith("{\rtf", File.ReadAllText(saved))
                Assert.Contains("[" & saved & "]", fmmain.Text)

                fmmain.TSMenuItemNew.PerformClick()
                Assert.Equal("新しいファイルを作成します。入力されたテキストはクリアされます。" & vbCrLf & "実行してもよろしいですか？", box.Messages.Last())
                Assert.Equal("", fmmain.TextControl.Text)
                Assert.False(fmmain.CanUndo)
                Assert.Contains("[無題]", fmmain.Text)

                fmmain.flogin.trialflg = True
                fmmain.TextControl.Text = "trial"
                fmmain.TSMenuItemSave.PerformClick()
                fmmain.TSMenuItemSaveAs.PerformClick()
                ' Skip(1) drops the New confirmation, so these three boxes are all there were:
                ' opening and saving raised none.
                Assert.Equal({"体験版では保存できません。", "体験版では保存できません。"}, box.Messages.Skip(1))
            End Using
            Directory.Delete(dir, True)
        End Sub)
    End Sub

End Class
