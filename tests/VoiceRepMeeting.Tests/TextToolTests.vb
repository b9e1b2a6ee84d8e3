''' <summary>
''' Each test loads the two-line Minutes through Apply, clicks one tool button and reads the text
''' back. Answering No to the undo question, asked once per tool, keeps each edit: punctuation set
''' in place of the spaces, or the names, line feeds or spaces removed. Answering Yes restores the
''' text. An empty text and a trial run are refused with their own messages, and the trial run
''' leaves Minutes untouched.
''' </summary>
Public Class TextToolTests

    Private Const Minutes As String = "〇（alice）　こんにちは 今日は  " & vbLf & "〇（bob）　はい。  " & vbLf

    Private Shared Function Apply(fmmain As FormMain, button As ToolStripButton) As String
        fmmain.TextControl.Text = Minutes
        button.PerformClick()
        Return fmmain.TextControl.Text
    End Function

    <Fact>
    Public Sub EachToolEditsTheMinutes()
        Ui.RunMain("CID-TOOLS", Sub(fmmain)
            Using box As New Answerer(DialogResult.No)
                Assert.Equal("〇（alice）　こんにちは、今日は。" & vbLf & "〇（bob）　はい。" & vbLf, Apply(fmmain, fmmain.TSBtnKutoten))
                Assert.Equal("こんにちは 今日は  " & vbLf & "はい。  " & vbLf, Apply(fmmain, fmmain.TSBtnRemoveName))
                Assert.Equal("〇（alice）　こんにちは 今日は  〇（bob）　はい。  ", Apply(fmmain, fmmain.TSBtnRemoveCR))
                Assert.Equal("〇（alice）こんにちは今日は" & vbLf & "〇（bob）はい。" & vbLf, Apply(fmmain, fmmain.TSBtnRemoveSpace))
                Assert.Equal(Enumerable.Repeat("元に戻しますか？", 4), box.Messages)
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub ToolsRefuseATrialAndAnEmptyTextAndUndoOnYes()
        Ui.RunMain("CID-UNDO", Sub(fmmain)
            Using box As New Answerer(DialogResult.Yes)
                Assert.Equal(Minutes, Apply(fmmain, fmmain.TSBtnRemoveName))
                fmmain.TextControl.Text = ""
                fmmain.TSBtnRemoveCR.PerformClick()
                fmmain.flogin.trialflg = True
                Assert.Equal(Minutes, Apply(fmmain, fmmain.TSBtnKutoten))
                Assert.Equal({"元に戻しますか？", "テキストが入力されていません。", "体験版では実行できません。"}, box.Messages)
            End Using
        End Sub)
    End Sub

End Class
