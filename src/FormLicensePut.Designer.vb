<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicensePut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLicensePut))
        Me.LblConIDTitle = New System.Windows.Forms.Label()
        Me.LblConID = New System.Windows.Forms.Label()
        Me.Lbl_License = New System.Windows.Forms.Label()
        Me.LblMemo1 = New System.Windows.Forms.Label()
        Me.TxBLicense = New System.Windows.Forms.TextBox()
        Me.LblMailAdress1 = New System.Windows.Forms.Label()
        Me.TextBMailAdress1 = New System.Windows.Forms.TextBox()
        Me.LblMailAdress2 = New System.Windows.Forms.Label()
        Me.LblMemo3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnRegist = New System.Windows.Forms.Button()
        Me.TextBMailAdress2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WebBrowserPut = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'LblConIDTitle
        '
        Me.LblConIDTitle.AutoSize = True
        Me.LblConIDTitle.Location = New System.Drawing.Point(20, 14)
        Me.LblConIDTitle.Name = "LblConIDTitle"
        Me.LblConIDTitle.Size = New System.Drawing.Size(46, 12)
        Me.LblConIDTitle.TabIndex = 0
        Me.LblConIDTitle.Text = "接続ID："
        Me.LblConIDTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblConID
        '
        Me.LblConID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblConID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblConID.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblConID.Location = New System.Drawing.Point(69, 9)
        Me.LblConID.Name = "LblConID"
        Me.LblConID.Size = New System.Drawing.Size(364, 21)
        Me.LblConID.TabIndex = 0
        Me.LblConID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_License
        '
        Me.Lbl_License.AutoSize = True
        Me.Lbl_License.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_License.Location = New System.Drawing.Point(18, 74)
        Me.Lbl_License.Name = "Lbl_License"
        Me.Lbl_License.Size = New System.Drawing.Size(294, 13)
        Me.Lbl_License.TabIndex = 2
        Me.Lbl_License.Text = "ライセンスキーを入力（コピー&&ペースト）してください。"
        '
        'LblMemo1
        '
        Me.LblMemo1.AutoSize = True
        Me.LblMemo1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMemo1.ForeColor = System.Drawing.Color.Red
        Me.LblMemo1.Location = New System.Drawing.Point(20, 37)
        Me.LblMemo1.Name = "LblMemo1"
        Me.LblMemo1.Size = New System.Drawing.Size(247, 13)
        Me.LblMemo1.TabIndex = 12
        Me.LblMemo1.Text = "※接続IDに対して、ライセンスを付与します。"
        '
        'TxBLicense
        '
        Me.TxBLicense.BackColor = System.Drawing.Color.White
        Me.TxBLicense.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxBLicense.ForeColor = System.Drawing.Color.Black
        Me.TxBLicense.Location = New System.Drawing.Point(21, 90)
        Me.TxBLicense.Name = "TxBLicense"
        Me.TxBLicense.Size = New System.Drawing.Size(327, 23)
        Me.TxBLicense.TabIndex = 13
        '
        'LblMailAdress1
        '
        Me.LblMailAdress1.AutoSize = True
        Me.LblMailAdress1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMailAdress1.Location = New System.Drawing.Point(19, 149)
        Me.LblMailAdress1.Name = "LblMailAdress1"
        Me.LblMailAdress1.Size = New System.Drawing.Size(354, 13)
        Me.LblMailAdress1.TabIndex = 14
        Me.LblMailAdress1.Text = "接続IDを取得された代表者のメールアドレスを入力してください。"
        '
        'TextBMailAdress1
        '
        Me.TextBMailAdress1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBMailAdress1.Location = New System.Drawing.Point(21, 165)
        Me.TextBMailAdress1.Name = "TextBMailAdress1"
        Me.TextBMailAdress1.Size = New System.Drawing.Size(327, 23)
        Me.TextBMailAdress1.TabIndex = 15
        '
        'LblMailAdress2
        '
        Me.LblMailAdress2.AutoSize = True
        Me.LblMailAdress2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMailAdress2.Location = New System.Drawing.Point(18, 203)
        Me.LblMailAdress2.Name = "LblMailAdress2"
        Me.LblMailAdress2.Size = New System.Drawing.Size(207, 13)
        Me.LblMailAdress2.TabIndex = 16
        Me.LblMailAdress2.Text = "メールアドレスを再入力してください。"
        '
        'LblMemo3
        '
        Me.LblMemo3.AutoSize = True
        Me.LblMemo3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMemo3.ForeColor = System.Drawing.Color.Red
        Me.LblMemo3.Location = New System.Drawing.Point(18, 250)
        Me.LblMemo3.Name = "LblMemo3"
        Me.LblMemo3.Size = New System.Drawing.Size(414, 13)
        Me.LblMemo3.TabIndex = 17
        Me.LblMemo3.Text = "※登録前に、今一度、メールアドレスに間違いがないか、確認してください。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(19, 335)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "※登録ボタンは、１回だけクリックしてください。"
        '
        'BtnRegist
        '
        Me.BtnRegist.BackColor = System.Drawing.Color.LemonChiffon
        Me.BtnRegist.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnRegist.Font = New System.Drawing.Font("メイリオ", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRegist.Location = New System.Drawing.Point(192, 287)
        Me.BtnRegist.Name = "BtnRegist"
        Me.BtnRegist.Size = New System.Drawing.Size(85, 38)
        Me.BtnRegist.TabIndex = 19
        Me.BtnRegist.Text = "登録"
        Me.BtnRegist.UseVisualStyleBackColor = False
        '
        'TextBMailAdress2
        '
        Me.TextBMailAdress2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBMailAdress2.Location = New System.Drawing.Point(21, 219)
        Me.TextBMailAdress2.Name = "TextBMailAdress2"
        Me.TextBMailAdress2.Size = New System.Drawing.Size(327, 23)
        Me.TextBMailAdress2.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(18, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(398, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "※代表者の登録のみで、利用者全員にライセンスが自動付与されます。"
        '
        'WebBrowserPut
        '
        Me.WebBrowserPut.Location = New System.Drawing.Point(399, 87)
        Me.WebBrowserPut.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserPut.Name = "WebBrowserPut"
        Me.WebBrowserPut.ScriptErrorsSuppressed = True
        Me.WebBrowserPut.Size = New System.Drawing.Size(57, 26)
        Me.WebBrowserPut.TabIndex = 21
        Me.WebBrowserPut.Visible = False
        '
        'FormLicensePut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 357)
        Me.Controls.Add(Me.WebBrowserPut)
        Me.Controls.Add(Me.TextBMailAdress2)
        Me.Controls.Add(Me.BtnRegist)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblMemo3)
        Me.Controls.Add(Me.LblMailAdress2)
        Me.Controls.Add(Me.TextBMailAdress1)
        Me.Controls.Add(Me.LblMailAdress1)
        Me.Controls.Add(Me.TxBLicense)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblMemo1)
        Me.Controls.Add(Me.Lbl_License)
        Me.Controls.Add(Me.LblConID)
        Me.Controls.Add(Me.LblConIDTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLicensePut"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Voice Rep Meeting ---norrirex"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblConIDTitle As System.Windows.Forms.Label
    Friend WithEvents LblConID As System.Windows.Forms.Label
    Friend WithEvents Lbl_License As System.Windows.Forms.Label
    Friend WithEvents LblMemo1 As System.Windows.Forms.Label
    Friend WithEvents TxBLicense As System.Windows.Forms.TextBox
    Friend WithEvents LblMailAdress1 As System.Windows.Forms.Label
    Friend WithEvents TextBMailAdress1 As System.Windows.Forms.TextBox
    Friend WithEvents LblMailAdress2 As System.Windows.Forms.Label
    Friend WithEvents LblMemo3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnRegist As System.Windows.Forms.Button
    Friend WithEvents TextBMailAdress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WebBrowserPut As System.Windows.Forms.WebBrowser
End Class
