''' <summary>
''' Drives FormLogin and FormLicensePut on the forms' thread through Ui.Run, with an Answerer that
''' records message box texts and closes any other modal form. The user name link is followed by
''' invoking LinkLabel1's protected OnLinkClicked with its first link, and that must open
''' FormUserName modally. The login form is never shown, so its button is clicked through Ui.Click;
''' each click gives one message, and the user name is checked before the connection ID. Message
''' &amp;H11 passed straight to WndProc must set systemShutdown. The licence form shows the login's
''' connection ID and answers a five-letter key with (1) and 28 letters with (3).
''' </summary>
Public Class LoginTests

    <Fact>
    Public Sub UserNameLinkOpensTheExplanation()
        Ui.Run(Sub()
                   Using login As New FormLogin, box As New Answerer
                       login.LinkLabel1.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                           .Invoke(login.LinkLabel1, {New LinkLabelLinkClickedEventArgs(login.LinkLabel1.Links(0))})
                       Dim fmuname As FormUserName = box.Forms.OfType(Of FormUserName).Single()
                       Assert.StartsWith("ユーザー名は、発言者名を特定するためのものです。", fmuname.Label1.Text)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub LoginWithAnEmptyFieldGivesItsMessage()
        Ui.Run(Sub()
                   Using login As New FormLogin, box As New Answerer
                       Ui.Click(login.BtnLogin)
                       login.TextBUserName.Text = "alice"
                       Ui.Click(login.BtnLogin)
                       Assert.Equal({"ユーザー名が入力されていません", "接続IDが入力されていません"}, box.Messages)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub WindowsShutdownWithOnlyTheLoginWindowIsLetThrough()
        Ui.Run(Sub()
                   Using login As New FormLogin
                       Dim m As Message = Message.Create(login.Handle, &H11, IntPtr.Zero, IntPtr.Zero)
                       GetType(FormLogin).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(login, {m})
                       Assert.True(login.systemShutdown)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub LicenceKeyFormRefusesWrongKeys()
        Ui.Run(Sub()
                   Using login As New FormLogin, fmlicenseput As New FormLicensePut, box As New Answerer
                       login.TextBCNID.Text = "CID-KEY"
                       fmlicenseput.flogin = login
                       fmlicenseput.Show()
                       Assert.Equal("CID-KEY", fmlicenseput.LblConID.Text)
                       fmlicenseput.TxBLicense.Text = "short"
                       fmlicenseput.BtnRegist.PerformClick()
                       fmlicenseput.TxBLicense.Text = New String("A"c, 28)
                       fmlicenseput.BtnRegist.PerformClick()
                       Assert.Equal({"ライセンスキーが正しくありません。(1)", "ライセンスキーが正しくありません。(3)"}, box.Messages)
                   End Using
               End Sub)
    End Sub

End Class
