Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenTSMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemSRStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemSRStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOffTSMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SCutKeyListTStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionTSMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LicensePutTSMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseTSMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMic = New System.Windows.Forms.ToolStrip()
        Me.TSLblSR = New System.Windows.Forms.ToolStripLabel()
        Me.TSBtnSRStart = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnSRStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSLabelRTimeT = New System.Windows.Forms.ToolStripLabel()
        Me.TSLabelRTime = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSLblRefreshTerm = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnRecDevice = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnHowtoMic = New System.Windows.Forms.ToolStripButton()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GcPreTextBox = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.PanelText = New System.Windows.Forms.Panel()
        Me.StatusBar1 = New TXTextControl.StatusBar()
        Me.TextControl = New TXTextControl.TextControl()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMenuItemUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMenuItemCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMenuItemAllSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.RulerBar1 = New TXTextControl.RulerBar()
        Me.RulerBar2 = New TXTextControl.RulerBar()
        Me.ToolStripText = New System.Windows.Forms.ToolStrip()
        Me.TSBtnKutoten = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnRemoveName = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnRemoveCR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnRemoveSpace = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripRecCheck = New System.Windows.Forms.ToolStrip()
        Me.TSLblInputLevel = New System.Windows.Forms.ToolStripLabel()
        Me.TSBtnSoundRec = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnSoundRecStop = New System.Windows.Forms.ToolStripButton()
        Me.TSTBPreLebelColor = New System.Windows.Forms.ToolStripTextBox()
        Me.TSTBPreLebelWord = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnSoundPlay = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnSoundStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.TimerCount = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRec = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPlay = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStripMic.SuspendLayout()
        CType(Me.GcPreTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelText.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ToolStripText.SuspendLayout()
        Me.ToolStripRecCheck.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Voice Rep Meeting"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenTSMenuItem, Me.TSMenuItemSRStart, Me.TSMenuItemSRStop, Me.LogOffTSMenuItem, Me.ToolStripSeparator2, Me.SCutKeyListTStripMenuItem, Me.HelpTStripMenuItem, Me.VersionTSMenuItem, Me.ToolStripSeparator1, Me.LicensePutTSMenuItem, Me.ToolStripSeparator3, Me.CloseTSMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(192, 220)
        '
        'OpenTSMenuItem
        '
        Me.OpenTSMenuItem.Image = CType(resources.GetObject("OpenTSMenuItem.Image"), System.Drawing.Image)
        Me.OpenTSMenuItem.Name = "OpenTSMenuItem"
        Me.OpenTSMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.OpenTSMenuItem.Text = "Voice Rep Meeting"
        '
        'TSMenuItemSRStart
        '
        Me.TSMenuItemSRStart.Image = CType(resources.GetObject("TSMenuItemSRStart.Image"), System.Drawing.Image)
        Me.TSMenuItemSRStart.Name = "TSMenuItemSRStart"
        Me.TSMenuItemSRStart.Size = New System.Drawing.Size(191, 22)
        Me.TSMenuItemSRStart.Text = "音声認識開始"
        '
        'TSMenuItemSRStop
        '
        Me.TSMenuItemSRStop.Image = CType(resources.GetObject("TSMenuItemSRStop.Image"), System.Drawing.Image)
        Me.TSMenuItemSRStop.Name = "TSMenuItemSRStop"
        Me.TSMenuItemSRStop.Size = New System.Drawing.Size(191, 22)
        Me.TSMenuItemSRStop.Text = "音声認識停止"
        '
        'LogOffTSMenuItem
        '
        Me.LogOffTSMenuItem.Image = CType(resources.GetObject("LogOffTSMenuItem.Image"), System.Drawing.Image)
        Me.LogOffTSMenuItem.Name = "LogOffTSMenuItem"
        Me.LogOffTSMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LogOffTSMenuItem.Text = "ログオフ"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(188, 6)
        '
        'SCutKeyListTStripMenuItem
        '
        Me.SCutKeyListTStripMenuItem.Image = CType(resources.GetObject("SCutKeyListTStripMenuItem.Image"), System.Drawing.Image)
        Me.SCutKeyListTStripMenuItem.Name = "SCutKeyListTStripMenuItem"
        Me.SCutKeyListTStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SCutKeyListTStripMenuItem.Text = "ショートカットキーを参照..."
        '
        'HelpTStripMenuItem
        '
        Me.HelpTStripMenuItem.Image = CType(resources.GetObject("HelpTStripMenuItem.Image"), System.Drawing.Image)
        Me.HelpTStripMenuItem.Name = "HelpTStripMenuItem"
        Me.HelpTStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.HelpTStripMenuItem.Text = "取扱説明書..."
        '
        'VersionTSMenuItem
        '
        Me.VersionTSMenuItem.Image = CType(resources.GetObject("VersionTSMenuItem.Image"), System.Drawing.Image)
        Me.VersionTSMenuItem.Name = "VersionTSMenuItem"
        Me.VersionTSMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.VersionTSMenuItem.Text = "バージョン情報..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'LicensePutTSMenuItem
        '
        Me.LicensePutTSMenuItem.Image = CType(resources.GetObject("LicensePutTSMenuItem.Image"), System.Drawing.Image)
        Me.LicensePutTSMenuItem.Name = "LicensePutTSMenuItem"
        Me.LicensePutTSMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LicensePutTSMenuItem.Text = "ライセンスキーの登録..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(188, 6)
        '
        'CloseTSMenuItem
        '
        Me.CloseTSMenuItem.Image = CType(resources.GetObject("CloseTSMenuItem.Image"), System.Drawing.Image)
        Me.CloseTSMenuItem.Name = "CloseTSMenuItem"
        Me.CloseTSMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CloseTSMenuItem.Text = "終了"
        '
        'ToolStripMic
        '
        Me.ToolStripMic.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMic.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripMic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLblSR, Me.TSBtnSRStart, Me.TSBtnSRStop, Me.ToolStripSeparator7, Me.TSLabelRTimeT, Me.TSLabelRTime, Me.ToolStripSeparator16, Me.TSLblRefreshTerm, Me.ToolStripSeparator17, Me.TSBtnReset, Me.ToolStripSeparator37, Me.TSBtnRecDevice, Me.ToolStripSeparator5, Me.ToolStripSeparator6, Me.TSBtnHowtoMic})
        Me.ToolStripMic.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMic.Name = "ToolStripMic"
        Me.ToolStripMic.Size = New System.Drawing.Size(1023, 39)
        Me.ToolStripMic.TabIndex = 35
        Me.ToolStripMic.Text = "ToolStrip3"
        '
        'TSLblSR
        '
        Me.TSLblSR.Name = "TSLblSR"
        Me.TSLblSR.Size = New System.Drawing.Size(58, 36)
        Me.TSLblSR.Text = "音声認識:"
        '
        'TSBtnSRStart
        '
        Me.TSBtnSRStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TSBtnSRStart.Image = CType(resources.GetObject("TSBtnSRStart.Image"), System.Drawing.Image)
        Me.TSBtnSRStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSRStart.Name = "TSBtnSRStart"
        Me.TSBtnSRStart.Size = New System.Drawing.Size(67, 36)
        Me.TSBtnSRStart.Text = "開始"
        '
        'TSBtnSRStop
        '
        Me.TSBtnSRStop.Image = CType(resources.GetObject("TSBtnSRStop.Image"), System.Drawing.Image)
        Me.TSBtnSRStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSRStop.Name = "TSBtnSRStop"
        Me.TSBtnSRStop.Size = New System.Drawing.Size(67, 36)
        Me.TSBtnSRStop.Text = "停止"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'TSLabelRTimeT
        '
        Me.TSLabelRTimeT.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSLabelRTimeT.ForeColor = System.Drawing.Color.DarkCyan
        Me.TSLabelRTimeT.Name = "TSLabelRTimeT"
        Me.TSLabelRTimeT.Size = New System.Drawing.Size(55, 36)
        Me.TSLabelRTimeT.Text = "残時間："
        Me.TSLabelRTimeT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TSLabelRTime
        '
        Me.TSLabelRTime.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSLabelRTime.Name = "TSLabelRTime"
        Me.TSLabelRTime.Size = New System.Drawing.Size(76, 36)
        Me.TSLabelRTime.Text = "00:00:00"
        Me.TSLabelRTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 39)
        '
        'TSLblRefreshTerm
        '
        Me.TSLblRefreshTerm.Name = "TSLblRefreshTerm"
        Me.TSLblRefreshTerm.Size = New System.Drawing.Size(118, 36)
        Me.TSLblRefreshTerm.Text = "リフレッシュ間隔［秒］"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnReset
        '
        Me.TSBtnReset.Image = CType(resources.GetObject("TSBtnReset.Image"), System.Drawing.Image)
        Me.TSBtnReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnReset.Name = "TSBtnReset"
        Me.TSBtnReset.Size = New System.Drawing.Size(77, 36)
        Me.TSBtnReset.Text = "リセット"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnRecDevice
        '
        Me.TSBtnRecDevice.Image = CType(resources.GetObject("TSBtnRecDevice.Image"), System.Drawing.Image)
        Me.TSBtnRecDevice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnRecDevice.Name = "TSBtnRecDevice"
        Me.TSBtnRecDevice.Size = New System.Drawing.Size(104, 36)
        Me.TSBtnRecDevice.Text = "録音デバイス"
        Me.TSBtnRecDevice.ToolTipText = "録音デバイス"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnHowtoMic
        '
        Me.TSBtnHowtoMic.Image = CType(resources.GetObject("TSBtnHowtoMic.Image"), System.Drawing.Image)
        Me.TSBtnHowtoMic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnHowtoMic.Name = "TSBtnHowtoMic"
        Me.TSBtnHowtoMic.Size = New System.Drawing.Size(77, 36)
        Me.TSBtnHowtoMic.Text = "使い方"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(879, 70)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(49, 25)
        Me.WebBrowser1.TabIndex = 36
        Me.WebBrowser1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'GcPreTextBox
        '
        Me.GcPreTextBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.GcPreTextBox.Font = CType(New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), System.Drawing.Font)
        Me.GcPreTextBox.Location = New System.Drawing.Point(0, 0)
        Me.GcPreTextBox.Multiline = True
        Me.GcPreTextBox.Name = "GcPreTextBox"
        Me.GcPreTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcShortcut1.SetShortcuts(Me.GcPreTextBox, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.GcPreTextBox}, New String() {"ShortcutClear"}))
        Me.GcPreTextBox.Size = New System.Drawing.Size(1023, 54)
        Me.GcPreTextBox.TabIndex = 1052
        '
        'PanelText
        '
        Me.PanelText.Controls.Add(Me.WebBrowser1)
        Me.PanelText.Controls.Add(Me.StatusBar1)
        Me.PanelText.Controls.Add(Me.TextControl)
        Me.PanelText.Controls.Add(Me.RulerBar2)
        Me.PanelText.Controls.Add(Me.RulerBar1)
        Me.PanelText.Controls.Add(Me.ToolStripText)
        Me.PanelText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelText.Location = New System.Drawing.Point(0, 127)
        Me.PanelText.Name = "PanelText"
        Me.PanelText.Size = New System.Drawing.Size(1023, 534)
        Me.PanelText.TabIndex = 1051
        '
        'StatusBar1
        '
        Me.StatusBar1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBar1.ColumnText = "列 "
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar1.LineText = "行 "
        Me.StatusBar1.Location = New System.Drawing.Point(25, 512)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.PageText = "ページ "
        Me.StatusBar1.SectionText = "セクション "
        Me.StatusBar1.ShowSection = False
        Me.StatusBar1.ShowSectionCounter = False
        Me.StatusBar1.Size = New System.Drawing.Size(998, 22)
        Me.StatusBar1.TabIndex = 3
        '
        'TextControl
        '
        Me.TextControl.BorderStyle = TXTextControl.BorderStyle.FixedSingle
        Me.TextControl.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextControl.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextControl.Location = New System.Drawing.Point(25, 64)
        Me.TextControl.Name = "TextControl"
        Me.TextControl.RulerBar = Me.RulerBar1
        Me.TextControl.Size = New System.Drawing.Size(998, 470)
        Me.TextControl.StatusBar = Me.StatusBar1
        Me.TextControl.TabIndex = 4
        Me.TextControl.TabStop = False
        Me.TextControl.VerticalRulerBar = Me.RulerBar2
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMenuItemUndo, Me.TSMenuItemRedo, Me.ToolStripSeparator4, Me.TSMenuItemCut, Me.TSMenuItemCopy, Me.TSMenuItemPaste, Me.TSMenuItemDelete, Me.ToolStripSeparator9, Me.TSMenuItemAllSelect, Me.ToolStripSeparator8, Me.TSMenuItemNew, Me.TSMenuItemOpen, Me.TSMenuItemSave, Me.TSMenuItemSaveAs})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(196, 264)
        '
        'TSMenuItemUndo
        '
        Me.TSMenuItemUndo.Name = "TSMenuItemUndo"
        Me.TSMenuItemUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.TSMenuItemUndo.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemUndo.Text = "元に戻す"
        '
        'TSMenuItemRedo
        '
        Me.TSMenuItemRedo.Name = "TSMenuItemRedo"
        Me.TSMenuItemRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.TSMenuItemRedo.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemRedo.Text = "やり直し"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(192, 6)
        '
        'TSMenuItemCut
        '
        Me.TSMenuItemCut.Name = "TSMenuItemCut"
        Me.TSMenuItemCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.TSMenuItemCut.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemCut.Text = "切り取り"
        '
        'TSMenuItemCopy
        '
        Me.TSMenuItemCopy.Name = "TSMenuItemCopy"
        Me.TSMenuItemCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.TSMenuItemCopy.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemCopy.Text = "コピー"
        '
        'TSMenuItemPaste
        '
        Me.TSMenuItemPaste.Name = "TSMenuItemPaste"
        Me.TSMenuItemPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.TSMenuItemPaste.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemPaste.Text = "貼り付け"
        '
        'TSMenuItemDelete
        '
        Me.TSMenuItemDelete.Image = CType(resources.GetObject("TSMenuItemDelete.Image"), System.Drawing.Image)
        Me.TSMenuItemDelete.Name = "TSMenuItemDelete"
        Me.TSMenuItemDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.TSMenuItemDelete.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemDelete.Text = "削除"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(192, 6)
        '
        'TSMenuItemAllSelect
        '
        Me.TSMenuItemAllSelect.Image = CType(resources.GetObject("TSMenuItemAllSelect.Image"), System.Drawing.Image)
        Me.TSMenuItemAllSelect.Name = "TSMenuItemAllSelect"
        Me.TSMenuItemAllSelect.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.TSMenuItemAllSelect.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemAllSelect.Text = "すべて選択"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(192, 6)
        '
        'TSMenuItemNew
        '
        Me.TSMenuItemNew.Name = "TSMenuItemNew"
        Me.TSMenuItemNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.TSMenuItemNew.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemNew.Text = "新規作成"
        '
        'TSMenuItemOpen
        '
        Me.TSMenuItemOpen.Name = "TSMenuItemOpen"
        Me.TSMenuItemOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.TSMenuItemOpen.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemOpen.Text = "開く..."
        '
        'TSMenuItemSave
        '
        Me.TSMenuItemSave.Image = CType(resources.GetObject("TSMenuItemSave.Image"), System.Drawing.Image)
        Me.TSMenuItemSave.Name = "TSMenuItemSave"
        Me.TSMenuItemSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.TSMenuItemSave.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemSave.Text = "上書き保存"
        '
        'TSMenuItemSaveAs
        '
        Me.TSMenuItemSaveAs.Image = CType(resources.GetObject("TSMenuItemSaveAs.Image"), System.Drawing.Image)
        Me.TSMenuItemSaveAs.Name = "TSMenuItemSaveAs"
        Me.TSMenuItemSaveAs.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.TSMenuItemSaveAs.Size = New System.Drawing.Size(195, 22)
        Me.TSMenuItemSaveAs.Text = "名前を付けて保存..."
        '
        'RulerBar1
        '
        Me.RulerBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RulerBar1.Location = New System.Drawing.Point(0, 39)
        Me.RulerBar1.Name = "RulerBar1"
        Me.RulerBar1.Size = New System.Drawing.Size(1023, 25)
        Me.RulerBar1.TabIndex = 8
        Me.RulerBar1.Text = "RulerBar1"
        '
        'RulerBar2
        '
        Me.RulerBar2.Alignment = TXTextControl.RulerBarAlignment.Left
        Me.RulerBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RulerBar2.Location = New System.Drawing.Point(0, 64)
        Me.RulerBar2.Name = "RulerBar2"
        Me.RulerBar2.Size = New System.Drawing.Size(25, 470)
        Me.RulerBar2.TabIndex = 9
        Me.RulerBar2.Text = "RulerBar2"
        '
        'ToolStripText
        '
        Me.ToolStripText.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripText.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnKutoten, Me.ToolStripSeparator10, Me.TSBtnRemoveName, Me.ToolStripSeparator11, Me.TSBtnRemoveCR, Me.ToolStripSeparator12, Me.TSBtnRemoveSpace})
        Me.ToolStripText.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripText.Name = "ToolStripText"
        Me.ToolStripText.Size = New System.Drawing.Size(1023, 39)
        Me.ToolStripText.TabIndex = 37
        Me.ToolStripText.Text = "ToolStrip1"
        '
        'TSBtnKutoten
        '
        Me.TSBtnKutoten.Image = CType(resources.GetObject("TSBtnKutoten.Image"), System.Drawing.Image)
        Me.TSBtnKutoten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnKutoten.Name = "TSBtnKutoten"
        Me.TSBtnKutoten.Size = New System.Drawing.Size(187, 36)
        Me.TSBtnKutoten.Text = "句読点付与（発言者単位）"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnRemoveName
        '
        Me.TSBtnRemoveName.Image = CType(resources.GetObject("TSBtnRemoveName.Image"), System.Drawing.Image)
        Me.TSBtnRemoveName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnRemoveName.Name = "TSBtnRemoveName"
        Me.TSBtnRemoveName.Size = New System.Drawing.Size(124, 36)
        Me.TSBtnRemoveName.Text = "発言者名を除去"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnRemoveCR
        '
        Me.TSBtnRemoveCR.Image = CType(resources.GetObject("TSBtnRemoveCR.Image"), System.Drawing.Image)
        Me.TSBtnRemoveCR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnRemoveCR.Name = "TSBtnRemoveCR"
        Me.TSBtnRemoveCR.Size = New System.Drawing.Size(100, 36)
        Me.TSBtnRemoveCR.Text = "改行を除去"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnRemoveSpace
        '
        Me.TSBtnRemoveSpace.Image = CType(resources.GetObject("TSBtnRemoveSpace.Image"), System.Drawing.Image)
        Me.TSBtnRemoveSpace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnRemoveSpace.Name = "TSBtnRemoveSpace"
        Me.TSBtnRemoveSpace.Size = New System.Drawing.Size(112, 36)
        Me.TSBtnRemoveSpace.Text = "スペースを除去"
        '
        'ToolStripRecCheck
        '
        Me.ToolStripRecCheck.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStripRecCheck.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripRecCheck.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripRecCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLblInputLevel, Me.TSBtnSoundRec, Me.TSBtnSoundRecStop, Me.TSTBPreLebelColor, Me.TSTBPreLebelWord, Me.ToolStripSeparator40, Me.TSBtnSoundPlay, Me.TSBtnSoundStop, Me.ToolStripSeparator34})
        Me.ToolStripRecCheck.Location = New System.Drawing.Point(0, 57)
        Me.ToolStripRecCheck.Name = "ToolStripRecCheck"
        Me.ToolStripRecCheck.Size = New System.Drawing.Size(1023, 31)
        Me.ToolStripRecCheck.TabIndex = 1048
        '
        'TSLblInputLevel
        '
        Me.TSLblInputLevel.BackColor = System.Drawing.SystemColors.Control
        Me.TSLblInputLevel.Name = "TSLblInputLevel"
        Me.TSLblInputLevel.Size = New System.Drawing.Size(178, 28)
        Me.TSLblInputLevel.Text = "入力音声のレベル（最大10秒）："
        '
        'TSBtnSoundRec
        '
        Me.TSBtnSoundRec.Image = CType(resources.GetObject("TSBtnSoundRec.Image"), System.Drawing.Image)
        Me.TSBtnSoundRec.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSoundRec.Name = "TSBtnSoundRec"
        Me.TSBtnSoundRec.Size = New System.Drawing.Size(83, 28)
        Me.TSBtnSoundRec.Text = "録音開始"
        '
        'TSBtnSoundRecStop
        '
        Me.TSBtnSoundRecStop.Enabled = False
        Me.TSBtnSoundRecStop.Image = CType(resources.GetObject("TSBtnSoundRecStop.Image"), System.Drawing.Image)
        Me.TSBtnSoundRecStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSoundRecStop.Name = "TSBtnSoundRecStop"
        Me.TSBtnSoundRecStop.Size = New System.Drawing.Size(83, 28)
        Me.TSBtnSoundRecStop.Text = "録音停止"
        '
        'TSTBPreLebelColor
        '
        Me.TSTBPreLebelColor.AutoSize = False
        Me.TSTBPreLebelColor.BackColor = System.Drawing.Color.White
        Me.TSTBPreLebelColor.Name = "TSTBPreLebelColor"
        Me.TSTBPreLebelColor.ReadOnly = True
        Me.TSTBPreLebelColor.Size = New System.Drawing.Size(20, 25)
        '
        'TSTBPreLebelWord
        '
        Me.TSTBPreLebelWord.AutoSize = False
        Me.TSTBPreLebelWord.ForeColor = System.Drawing.Color.Black
        Me.TSTBPreLebelWord.Name = "TSTBPreLebelWord"
        Me.TSTBPreLebelWord.Size = New System.Drawing.Size(80, 28)
        Me.TSTBPreLebelWord.Text = "状態の目安"
        Me.TSTBPreLebelWord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(6, 31)
        '
        'TSBtnSoundPlay
        '
        Me.TSBtnSoundPlay.Image = CType(resources.GetObject("TSBtnSoundPlay.Image"), System.Drawing.Image)
        Me.TSBtnSoundPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSoundPlay.Name = "TSBtnSoundPlay"
        Me.TSBtnSoundPlay.Size = New System.Drawing.Size(59, 28)
        Me.TSBtnSoundPlay.Text = "再生"
        '
        'TSBtnSoundStop
        '
        Me.TSBtnSoundStop.Enabled = False
        Me.TSBtnSoundStop.Image = CType(resources.GetObject("TSBtnSoundStop.Image"), System.Drawing.Image)
        Me.TSBtnSoundStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSoundStop.Name = "TSBtnSoundStop"
        Me.TSBtnSoundStop.Size = New System.Drawing.Size(59, 28)
        Me.TSBtnSoundStop.Text = "停止"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(6, 31)
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.GcPreTextBox)
        Me.PanelMain.Controls.Add(Me.ToolStripRecCheck)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 39)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1023, 88)
        Me.PanelMain.TabIndex = 1053
        '
        'TimerCount
        '
        Me.TimerCount.Interval = 500
        '
        'TimerRec
        '
        Me.TimerRec.Interval = 1000
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1023, 661)
        Me.Controls.Add(Me.PanelText)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.ToolStripMic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(980, 39)
        Me.Name = "FormMain"
        Me.Text = "Voice Rep Meeting ---サンプル工房"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStripMic.ResumeLayout(False)
        Me.ToolStripMic.PerformLayout()
        CType(Me.GcPreTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelText.ResumeLayout(False)
        Me.PanelText.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ToolStripText.ResumeLayout(False)
        Me.ToolStripText.PerformLayout()
        Me.ToolStripRecCheck.ResumeLayout(False)
        Me.ToolStripRecCheck.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
