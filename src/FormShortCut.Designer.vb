<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormShortCut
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormShortCut))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Labelid1 = New System.Windows.Forms.Label()
        Me.Labelid1Memo = New System.Windows.Forms.Label()
        Me.Labelid2 = New System.Windows.Forms.Label()
        Me.Labelid3 = New System.Windows.Forms.Label()
        Me.Labelid4 = New System.Windows.Forms.Label()
        Me.Labelid5 = New System.Windows.Forms.Label()
        Me.Labelid6 = New System.Windows.Forms.Label()
        Me.Labelid7 = New System.Windows.Forms.Label()
        Me.Labelid2Memo = New System.Windows.Forms.Label()
        Me.Labelid3Memo = New System.Windows.Forms.Label()
        Me.Labelid4Memo = New System.Windows.Forms.Label()
        Me.Labelid5Memo = New System.Windows.Forms.Label()
        Me.Labelid6Memo = New System.Windows.Forms.Label()
        Me.Labelid7Memo = New System.Windows.Forms.Label()
        Me.Labelid0Memo = New System.Windows.Forms.Label()
        Me.Labelid0 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid0, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid0Memo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid1Memo, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid6, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid7, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid2Memo, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid3Memo, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid4Memo, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid5Memo, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid6Memo, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Labelid7Memo, 1, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(424, 320)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Labelid1
        '
        Me.Labelid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid1.AutoSize = True
        Me.Labelid1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid1.Location = New System.Drawing.Point(5, 48)
        Me.Labelid1.Name = "Labelid1"
        Me.Labelid1.Size = New System.Drawing.Size(98, 23)
        Me.Labelid1.TabIndex = 0
        Me.Labelid1.Text = "Esc"
        Me.Labelid1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid1Memo
        '
        Me.Labelid1Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid1Memo.AutoSize = True
        Me.Labelid1Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid1Memo.Location = New System.Drawing.Point(111, 48)
        Me.Labelid1Memo.Name = "Labelid1Memo"
        Me.Labelid1Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid1Memo.TabIndex = 1
        Me.Labelid1Memo.Text = "クリップボードをクリア"
        Me.Labelid1Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid2
        '
        Me.Labelid2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid2.AutoSize = True
        Me.Labelid2.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid2.Location = New System.Drawing.Point(5, 87)
        Me.Labelid2.Name = "Labelid2"
        Me.Labelid2.Size = New System.Drawing.Size(98, 23)
        Me.Labelid2.TabIndex = 0
        Me.Labelid2.Text = "Alt + K"
        Me.Labelid2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid3
        '
        Me.Labelid3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid3.AutoSize = True
        Me.Labelid3.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid3.Location = New System.Drawing.Point(5, 126)
        Me.Labelid3.Name = "Labelid3"
        Me.Labelid3.Size = New System.Drawing.Size(98, 23)
        Me.Labelid3.TabIndex = 0
        Me.Labelid3.Text = "Alt + J"
        Me.Labelid3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid4
        '
        Me.Labelid4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid4.AutoSize = True
        Me.Labelid4.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid4.Location = New System.Drawing.Point(5, 165)
        Me.Labelid4.Name = "Labelid4"
        Me.Labelid4.Size = New System.Drawing.Size(98, 23)
        Me.Labelid4.TabIndex = 0
        Me.Labelid4.Text = "Alt + U"
        Me.Labelid4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid5
        '
        Me.Labelid5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid5.AutoSize = True
        Me.Labelid5.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid5.Location = New System.Drawing.Point(5, 204)
        Me.Labelid5.Name = "Labelid5"
        Me.Labelid5.Size = New System.Drawing.Size(98, 23)
        Me.Labelid5.TabIndex = 0
        Me.Labelid5.Text = "Alt + M"
        Me.Labelid5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid6
        '
        Me.Labelid6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid6.AutoSize = True
        Me.Labelid6.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid6.Location = New System.Drawing.Point(5, 243)
        Me.Labelid6.Name = "Labelid6"
        Me.Labelid6.Size = New System.Drawing.Size(98, 23)
        Me.Labelid6.TabIndex = 0
        Me.Labelid6.Text = "Alt + Z"
        Me.Labelid6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid7
        '
        Me.Labelid7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid7.AutoSize = True
        Me.Labelid7.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid7.Location = New System.Drawing.Point(5, 285)
        Me.Labelid7.Name = "Labelid7"
        Me.Labelid7.Size = New System.Drawing.Size(98, 23)
        Me.Labelid7.TabIndex = 0
        Me.Labelid7.Text = "Alt + End"
        Me.Labelid7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid2Memo
        '
        Me.Labelid2Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid2Memo.AutoSize = True
        Me.Labelid2Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid2Memo.Location = New System.Drawing.Point(111, 87)
        Me.Labelid2Memo.Name = "Labelid2Memo"
        Me.Labelid2Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid2Memo.TabIndex = 1
        Me.Labelid2Memo.Text = "音声認識を開始"
        Me.Labelid2Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid3Memo
        '
        Me.Labelid3Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid3Memo.AutoSize = True
        Me.Labelid3Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid3Memo.Location = New System.Drawing.Point(111, 126)
        Me.Labelid3Memo.Name = "Labelid3Memo"
        Me.Labelid3Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid3Memo.TabIndex = 1
        Me.Labelid3Memo.Text = "音声認識を停止"
        Me.Labelid3Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid4Memo
        '
        Me.Labelid4Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid4Memo.AutoSize = True
        Me.Labelid4Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid4Memo.Location = New System.Drawing.Point(111, 165)
        Me.Labelid4Memo.Name = "Labelid4Memo"
        Me.Labelid4Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid4Memo.TabIndex = 1
        Me.Labelid4Memo.Text = "Voice Rep Meetingを最前面に移動"
        Me.Labelid4Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid5Memo
        '
        Me.Labelid5Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid5Memo.AutoSize = True
        Me.Labelid5Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid5Memo.Location = New System.Drawing.Point(111, 204)
        Me.Labelid5Memo.Name = "Labelid5Memo"
        Me.Labelid5Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid5Memo.TabIndex = 1
        Me.Labelid5Memo.Text = "通知領域からVoice Rep Meetingを表示"
        Me.Labelid5Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid6Memo
        '
        Me.Labelid6Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid6Memo.AutoSize = True
        Me.Labelid6Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid6Memo.Location = New System.Drawing.Point(111, 243)
        Me.Labelid6Memo.Name = "Labelid6Memo"
        Me.Labelid6Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid6Memo.TabIndex = 1
        Me.Labelid6Memo.Text = "通知領域に格納"
        Me.Labelid6Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid7Memo
        '
        Me.Labelid7Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid7Memo.AutoSize = True
        Me.Labelid7Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid7Memo.Location = New System.Drawing.Point(111, 285)
        Me.Labelid7Memo.Name = "Labelid7Memo"
        Me.Labelid7Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid7Memo.TabIndex = 1
        Me.Labelid7Memo.Text = "Voice Rep Meetingを終了"
        Me.Labelid7Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid0Memo
        '
        Me.Labelid0Memo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid0Memo.AutoSize = True
        Me.Labelid0Memo.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid0Memo.Location = New System.Drawing.Point(111, 9)
        Me.Labelid0Memo.Name = "Labelid0Memo"
        Me.Labelid0Memo.Size = New System.Drawing.Size(308, 23)
        Me.Labelid0Memo.TabIndex = 1
        Me.Labelid0Memo.Text = "他のソフトに認識結果を貼り付け"
        Me.Labelid0Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Labelid0
        '
        Me.Labelid0.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Labelid0.AutoSize = True
        Me.Labelid0.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelid0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Labelid0.Location = New System.Drawing.Point(5, 9)
        Me.Labelid0.Name = "Labelid0"
        Me.Labelid0.Size = New System.Drawing.Size(98, 23)
        Me.Labelid0.TabIndex = 0
        Me.Labelid0.Text = "Ctrl + V"
        Me.Labelid0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormShortCut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 320)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormShortCut"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ショートカットキー  ---サンプル工房"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Labelid1 As System.Windows.Forms.Label
    Friend WithEvents Labelid1Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid2 As System.Windows.Forms.Label
    Friend WithEvents Labelid3 As System.Windows.Forms.Label
    Friend WithEvents Labelid4 As System.Windows.Forms.Label
    Friend WithEvents Labelid5 As System.Windows.Forms.Label
    Friend WithEvents Labelid6 As System.Windows.Forms.Label
    Friend WithEvents Labelid7 As System.Windows.Forms.Label
    Friend WithEvents Labelid2Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid3Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid4Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid5Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid6Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid7Memo As System.Windows.Forms.Label
    Friend WithEvents Labelid0 As System.Windows.Forms.Label
    Friend WithEvents Labelid0Memo As System.Windows.Forms.Label
End Class
