<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLogin
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLogin))
        Me.TextBCNID = New System.Windows.Forms.TextBox()
        Me.TextBUserName = New System.Windows.Forms.TextBox()
        Me.LblCnID = New System.Windows.Forms.Label()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.BtnLogin = New System.Windows.Forms.Button()
        Me.ColorDlg = New System.Windows.Forms.ColorDialog()
        Me.WebBrowserCheck = New System.Windows.Forms.WebBrowser()
        Me.LblCopyPaste = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'TextBCNID
        '
        Me.TextBCNID.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBCNID.Location = New System.Drawing.Point(92, 55)
        Me.TextBCNID.Name = "TextBCNID"
        Me.TextBCNID.Size = New System.Drawing.Size(330, 19)
        Me.TextBCNID.TabIndex = 6
        '
        'TextBUserName
        '
        Me.TextBUserName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBUserName.Location = New System.Drawing.Point(92, 25)
        Me.TextBUserName.Name = "TextBUserName"
        Me.TextBUserName.Size = New System.Drawing.Size(117, 19)
        Me.TextBUserName.TabIndex = 5
        '
        'LblCnID
        '
        Me.LblCnID.AutoSize = True
        Me.LblCnID.Location = New System.Drawing.Point(40, 58)
        Me.LblCnID.Name = "LblCnID"
        Me.LblCnID.Size = New System.Drawing.Size(46, 12)
        Me.LblCnID.TabIndex = 3
        Me.LblCnID.Text = "接続ID："
        '
        'LblUserName
        '
        Me.LblUserName.AutoSize = True
        Me.LblUserName.Location = New System.Drawing.Point(23, 28)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(63, 12)
        Me.LblUserName.TabIndex = 4
        Me.LblUserName.Text = "ユーザー名："
        '
        'BtnLogin
        '
        Me.BtnLogin.Location = New System.Drawing.Point(192, 107)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(75, 30)
        Me.BtnLogin.TabIndex = 7
        Me.BtnLogin.Text = "ログイン"
        Me.BtnLogin.UseVisualStyleBackColor = True
        '
        'WebBrowserCheck
        '
        Me.WebBrowserCheck.Location = New System.Drawing.Point(25, 107)
        Me.WebBrowserCheck.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserCheck.Name = "WebBrowserCheck"
        Me.WebBrowserCheck.ScriptErrorsSuppressed = True
        Me.WebBrowserCheck.Size = New System.Drawing.Size(40, 26)
        Me.WebBrowserCheck.TabIndex = 1050
        Me.WebBrowserCheck.Visible = False
        '
        'LblCopyPaste
        '
        Me.LblCopyPaste.AutoSize = True
        Me.LblCopyPaste.ForeColor = System.Drawing.Color.Red
        Me.LblCopyPaste.Location = New System.Drawing.Point(93, 81)
        Me.LblCopyPaste.Name = "LblCopyPaste"
        Me.LblCopyPaste.Size = New System.Drawing.Size(296, 12)
        Me.LblCopyPaste.TabIndex = 1051
        Me.LblCopyPaste.Text = "※代表者から受け取った接続IDをコピー&&ペーストしてください。"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(347, 28)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(75, 12)
        Me.LinkLabel1.TabIndex = 1052
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "ユーザー名とは"
        '
        'FormLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 151)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.LblCopyPaste)
        Me.Controls.Add(Me.WebBrowserCheck)
        Me.Controls.Add(Me.BtnLogin)
        Me.Controls.Add(Me.TextBCNID)
        Me.Controls.Add(Me.TextBUserName)
        Me.Controls.Add(Me.LblCnID)
        Me.Controls.Add(Me.LblUserName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Voice Rep Meeting ---サンプル社"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBCNID As System.Windows.Forms.TextBox
    Friend WithEvents TextBUserName As System.Windows.Forms.TextBox
    Friend WithEvents LblCnID As System.Windows.Forms.Label
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents BtnLogin As System.Windows.Forms.Button
    Friend WithEvents ColorDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents WebBrowserCheck As System.Windows.Forms.WebBrowser
    Friend WithEvents LblCopyPaste As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

End Class
