<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEventTerop As System.Windows.Forms.TextBox
    Friend WithEvents pnlTerop As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents txtEvent As System.Windows.Forms.TextBox
    Friend WithEvents txtEventSendMail As System.Windows.Forms.TextBox
    Friend WithEvents tmrSendMail As System.Windows.Forms.Timer
    Friend WithEvents ジョブメニュー設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ランチャーメニュー設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ジョブメニュー表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblEventCount As System.Windows.Forms.Label
    Friend WithEvents txtEventHTTPGET As System.Windows.Forms.TextBox
    Friend WithEvents tmrHTTPGET As System.Windows.Forms.Timer
    Friend WithEvents tmrDisp As System.Windows.Forms.Timer
    Friend WithEvents tmrOneStop As System.Windows.Forms.Timer
    Friend WithEvents スケジュールメニュー設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtEventSchedJob As System.Windows.Forms.TextBox
    Friend WithEvents テロップ用基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents イベント登録ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents イベント一覧ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrPOPUP As System.Windows.Forms.Timer
    Friend WithEvents メール送信音声ジョブ登録ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定内容表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 基本設定ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 基本設定ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LANCOM選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents COM設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LAN設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents メール宛先設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通信基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCompleteFlag As System.Windows.Forms.Label
    Friend WithEvents tmrLaunchDataGet As System.Windows.Forms.Timer
    Friend WithEvents 自動取得設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTP設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAutoDataGetMark As System.Windows.Forms.Label
    Friend WithEvents txtEventFTPStart As System.Windows.Forms.TextBox
    Friend WithEvents tmrFTPStart As System.Windows.Forms.Timer
    Friend WithEvents 子機有無セットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtEventLaunchDataGetJob As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents 基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' VB.NET では、概要ウィンドウ内でこのコード ブロックを折りたたんだり
    ' 展開したりできます。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.設定内容表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ジョブメニュー表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ジョブメニュー設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ランチャーメニュー設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.スケジュールメニュー設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メール送信音声ジョブ登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.テロップ用基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.イベント登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.イベント一覧ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.基本設定ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.基本設定ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LANCOM選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.COM設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LAN設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メール宛先設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.自動取得設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTP設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.pnlTerop = New System.Windows.Forms.Panel()
        Me.txtEventFTPStart = New System.Windows.Forms.TextBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtEvent = New System.Windows.Forms.TextBox()
        Me.txtEventSendMail = New System.Windows.Forms.TextBox()
        Me.txtEventTerop = New System.Windows.Forms.TextBox()
        Me.tmrSendMail = New System.Windows.Forms.Timer(Me.components)
        Me.lblEventCount = New System.Windows.Forms.Label()
        Me.txtEventHTTPGET = New System.Windows.Forms.TextBox()
        Me.tmrHTTPGET = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDisp = New System.Windows.Forms.Timer(Me.components)
        Me.tmrOneStop = New System.Windows.Forms.Timer(Me.components)
        Me.txtEventSchedJob = New System.Windows.Forms.TextBox()
        Me.lblCompleteFlag = New System.Windows.Forms.Label()
        Me.tmrPOPUP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLaunchDataGet = New System.Windows.Forms.Timer(Me.components)
        Me.lblAutoDataGetMark = New System.Windows.Forms.Label()
        Me.txtEventLaunchDataGetJob = New System.Windows.Forms.TextBox()
        Me.tmrFTPStart = New System.Windows.Forms.Timer(Me.components)
        Me.子機有無セットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlTerop.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定内容表示ToolStripMenuItem, Me.ジョブメニュー表示ToolStripMenuItem, Me.基本設定ToolStripMenuItem, Me.基本設定ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 136)
        '
        '設定内容表示ToolStripMenuItem
        '
        Me.設定内容表示ToolStripMenuItem.Name = "設定内容表示ToolStripMenuItem"
        Me.設定内容表示ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.設定内容表示ToolStripMenuItem.Text = "設定内容表示"
        '
        'ジョブメニュー表示ToolStripMenuItem
        '
        Me.ジョブメニュー表示ToolStripMenuItem.Name = "ジョブメニュー表示ToolStripMenuItem"
        Me.ジョブメニュー表示ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ジョブメニュー表示ToolStripMenuItem.Text = "ジョブメニュー"
        '
        '基本設定ToolStripMenuItem
        '
        Me.基本設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ジョブメニュー設定ToolStripMenuItem, Me.ランチャーメニュー設定ToolStripMenuItem, Me.スケジュールメニュー設定ToolStripMenuItem, Me.メール送信音声ジョブ登録ToolStripMenuItem, Me.イベント登録ToolStripMenuItem, Me.イベント一覧ToolStripMenuItem, Me.テロップ用基本設定ToolStripMenuItem})
        Me.基本設定ToolStripMenuItem.Name = "基本設定ToolStripMenuItem"
        Me.基本設定ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.基本設定ToolStripMenuItem.Text = "設定"
        '
        'ジョブメニュー設定ToolStripMenuItem
        '
        Me.ジョブメニュー設定ToolStripMenuItem.Name = "ジョブメニュー設定ToolStripMenuItem"
        Me.ジョブメニュー設定ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ジョブメニュー設定ToolStripMenuItem.Text = "ジョブメニュー登録"
        '
        'ランチャーメニュー設定ToolStripMenuItem
        '
        Me.ランチャーメニュー設定ToolStripMenuItem.Name = "ランチャーメニュー設定ToolStripMenuItem"
        Me.ランチャーメニュー設定ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ランチャーメニュー設定ToolStripMenuItem.Text = "ランチャーメニュー登録"
        '
        'スケジュールメニュー設定ToolStripMenuItem
        '
        Me.スケジュールメニュー設定ToolStripMenuItem.Name = "スケジュールメニュー設定ToolStripMenuItem"
        Me.スケジュールメニュー設定ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.スケジュールメニュー設定ToolStripMenuItem.Text = "スケジュールジョブ登録"
        '
        'メール送信音声ジョブ登録ToolStripMenuItem
        '
        Me.メール送信音声ジョブ登録ToolStripMenuItem.Name = "メール送信音声ジョブ登録ToolStripMenuItem"
        Me.メール送信音声ジョブ登録ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.メール送信音声ジョブ登録ToolStripMenuItem.Text = "メール送信/音声ジョブ登録"
        '
        'イベント登録ToolStripMenuItem
        '
        Me.イベント登録ToolStripMenuItem.Name = "イベント登録ToolStripMenuItem"
        Me.イベント登録ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.イベント登録ToolStripMenuItem.Text = "イベント登録"
        '
        'イベント一覧ToolStripMenuItem
        '
        Me.イベント一覧ToolStripMenuItem.Name = "イベント一覧ToolStripMenuItem"
        Me.イベント一覧ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.イベント一覧ToolStripMenuItem.Text = "イベント一覧"
        '
        'テロップ用基本設定ToolStripMenuItem
        '
        Me.テロップ用基本設定ToolStripMenuItem.Name = "テロップ用基本設定ToolStripMenuItem"
        Me.テロップ用基本設定ToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.テロップ用基本設定ToolStripMenuItem.Text = "テロップ用基本設定"
        '
        '基本設定ToolStripMenuItem2
        '
        Me.基本設定ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.基本設定ToolStripMenuItem3, Me.LANCOM選択ToolStripMenuItem, Me.COM設定ToolStripMenuItem, Me.LAN設定ToolStripMenuItem, Me.メール宛先設定ToolStripMenuItem, Me.自動取得設定ToolStripMenuItem, Me.FTP設定ToolStripMenuItem, Me.通信基本設定ToolStripMenuItem, Me.子機有無セットToolStripMenuItem})
        Me.基本設定ToolStripMenuItem2.Name = "基本設定ToolStripMenuItem2"
        Me.基本設定ToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.基本設定ToolStripMenuItem2.Text = "基本設定"
        '
        '基本設定ToolStripMenuItem3
        '
        Me.基本設定ToolStripMenuItem3.Name = "基本設定ToolStripMenuItem3"
        Me.基本設定ToolStripMenuItem3.Size = New System.Drawing.Size(153, 22)
        Me.基本設定ToolStripMenuItem3.Text = "基本設定"
        '
        'LANCOM選択ToolStripMenuItem
        '
        Me.LANCOM選択ToolStripMenuItem.Name = "LANCOM選択ToolStripMenuItem"
        Me.LANCOM選択ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.LANCOM選択ToolStripMenuItem.Text = "LAN/COM選択"
        '
        'COM設定ToolStripMenuItem
        '
        Me.COM設定ToolStripMenuItem.Name = "COM設定ToolStripMenuItem"
        Me.COM設定ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.COM設定ToolStripMenuItem.Text = "COM設定"
        '
        'LAN設定ToolStripMenuItem
        '
        Me.LAN設定ToolStripMenuItem.Name = "LAN設定ToolStripMenuItem"
        Me.LAN設定ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.LAN設定ToolStripMenuItem.Text = "LAN設定"
        '
        'メール宛先設定ToolStripMenuItem
        '
        Me.メール宛先設定ToolStripMenuItem.Name = "メール宛先設定ToolStripMenuItem"
        Me.メール宛先設定ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.メール宛先設定ToolStripMenuItem.Text = "メール宛先設定"
        '
        '自動取得設定ToolStripMenuItem
        '
        Me.自動取得設定ToolStripMenuItem.Name = "自動取得設定ToolStripMenuItem"
        Me.自動取得設定ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.自動取得設定ToolStripMenuItem.Text = "自動取得設定"
        '
        'FTP設定ToolStripMenuItem
        '
        Me.FTP設定ToolStripMenuItem.Name = "FTP設定ToolStripMenuItem"
        Me.FTP設定ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.FTP設定ToolStripMenuItem.Text = "FTP設定"
        '
        '通信基本設定ToolStripMenuItem
        '
        Me.通信基本設定ToolStripMenuItem.Name = "通信基本設定ToolStripMenuItem"
        Me.通信基本設定ToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.通信基本設定ToolStripMenuItem.Text = "通信基本設定"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "終了"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "お知らせメール"
        Me.NotifyIcon1.Visible = True
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.Green
        Me.lblDate.Location = New System.Drawing.Point(83, 37)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(116, 13)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "YYYY年MM月DD日"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Green
        Me.lblTime.Location = New System.Drawing.Point(69, 53)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(145, 44)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "HH:MM"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlTerop
        '
        Me.pnlTerop.BackColor = System.Drawing.Color.Green
        Me.pnlTerop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTerop.Controls.Add(Me.txtEventFTPStart)
        Me.pnlTerop.Controls.Add(Me.lblMsg)
        Me.pnlTerop.ForeColor = System.Drawing.Color.Gray
        Me.pnlTerop.Location = New System.Drawing.Point(18, 112)
        Me.pnlTerop.Name = "pnlTerop"
        Me.pnlTerop.Size = New System.Drawing.Size(241, 18)
        Me.pnlTerop.TabIndex = 8
        '
        'txtEventFTPStart
        '
        Me.txtEventFTPStart.Location = New System.Drawing.Point(229, 3)
        Me.txtEventFTPStart.Name = "txtEventFTPStart"
        Me.txtEventFTPStart.Size = New System.Drawing.Size(15, 19)
        Me.txtEventFTPStart.TabIndex = 18
        Me.txtEventFTPStart.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(2, 1)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(41, 12)
        Me.lblMsg.TabIndex = 8
        Me.lblMsg.Text = "lblMsg"
        '
        'txtEvent
        '
        Me.txtEvent.Location = New System.Drawing.Point(262, 2)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.Size = New System.Drawing.Size(15, 19)
        Me.txtEvent.TabIndex = 9
        Me.txtEvent.Visible = False
        '
        'txtEventSendMail
        '
        Me.txtEventSendMail.Location = New System.Drawing.Point(262, 20)
        Me.txtEventSendMail.Name = "txtEventSendMail"
        Me.txtEventSendMail.Size = New System.Drawing.Size(15, 19)
        Me.txtEventSendMail.TabIndex = 10
        Me.txtEventSendMail.Visible = False
        '
        'txtEventTerop
        '
        Me.txtEventTerop.Location = New System.Drawing.Point(262, 37)
        Me.txtEventTerop.Name = "txtEventTerop"
        Me.txtEventTerop.Size = New System.Drawing.Size(15, 19)
        Me.txtEventTerop.TabIndex = 11
        Me.txtEventTerop.Visible = False
        '
        'tmrSendMail
        '
        '
        'lblEventCount
        '
        Me.lblEventCount.BackColor = System.Drawing.Color.Transparent
        Me.lblEventCount.ForeColor = System.Drawing.Color.Green
        Me.lblEventCount.Location = New System.Drawing.Point(220, 81)
        Me.lblEventCount.Name = "lblEventCount"
        Me.lblEventCount.Size = New System.Drawing.Size(30, 10)
        Me.lblEventCount.TabIndex = 12
        Me.lblEventCount.Text = "9999"
        Me.lblEventCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEventHTTPGET
        '
        Me.txtEventHTTPGET.Location = New System.Drawing.Point(262, 55)
        Me.txtEventHTTPGET.Name = "txtEventHTTPGET"
        Me.txtEventHTTPGET.Size = New System.Drawing.Size(15, 19)
        Me.txtEventHTTPGET.TabIndex = 13
        Me.txtEventHTTPGET.Visible = False
        '
        'tmrHTTPGET
        '
        '
        'tmrDisp
        '
        '
        'tmrOneStop
        '
        '
        'txtEventSchedJob
        '
        Me.txtEventSchedJob.Location = New System.Drawing.Point(262, 80)
        Me.txtEventSchedJob.Name = "txtEventSchedJob"
        Me.txtEventSchedJob.Size = New System.Drawing.Size(15, 19)
        Me.txtEventSchedJob.TabIndex = 14
        Me.txtEventSchedJob.Visible = False
        '
        'lblCompleteFlag
        '
        Me.lblCompleteFlag.BackColor = System.Drawing.Color.Transparent
        Me.lblCompleteFlag.ForeColor = System.Drawing.Color.Green
        Me.lblCompleteFlag.Location = New System.Drawing.Point(220, 38)
        Me.lblCompleteFlag.Name = "lblCompleteFlag"
        Me.lblCompleteFlag.Size = New System.Drawing.Size(30, 10)
        Me.lblCompleteFlag.TabIndex = 15
        Me.lblCompleteFlag.Text = "9999"
        Me.lblCompleteFlag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrPOPUP
        '
        '
        'tmrLaunchDataGet
        '
        '
        'lblAutoDataGetMark
        '
        Me.lblAutoDataGetMark.BackColor = System.Drawing.Color.Transparent
        Me.lblAutoDataGetMark.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAutoDataGetMark.ForeColor = System.Drawing.Color.Green
        Me.lblAutoDataGetMark.Location = New System.Drawing.Point(39, 59)
        Me.lblAutoDataGetMark.Name = "lblAutoDataGetMark"
        Me.lblAutoDataGetMark.Size = New System.Drawing.Size(24, 34)
        Me.lblAutoDataGetMark.TabIndex = 16
        Me.lblAutoDataGetMark.Text = "9"
        Me.lblAutoDataGetMark.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEventLaunchDataGetJob
        '
        Me.txtEventLaunchDataGetJob.Location = New System.Drawing.Point(262, 108)
        Me.txtEventLaunchDataGetJob.Name = "txtEventLaunchDataGetJob"
        Me.txtEventLaunchDataGetJob.Size = New System.Drawing.Size(15, 19)
        Me.txtEventLaunchDataGetJob.TabIndex = 17
        Me.txtEventLaunchDataGetJob.Visible = False
        '
        'tmrFTPStart
        '
        '
        '子機有無セットToolStripMenuItem
        '
        Me.子機有無セットToolStripMenuItem.Name = "子機有無セットToolStripMenuItem"
        Me.子機有無セットToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.子機有無セットToolStripMenuItem.Text = "子機有無セット"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.Khaki
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(276, 133)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ControlBox = False
        Me.Controls.Add(Me.txtEventLaunchDataGetJob)
        Me.Controls.Add(Me.lblAutoDataGetMark)
        Me.Controls.Add(Me.lblCompleteFlag)
        Me.Controls.Add(Me.txtEventSchedJob)
        Me.Controls.Add(Me.txtEventHTTPGET)
        Me.Controls.Add(Me.lblEventCount)
        Me.Controls.Add(Me.txtEventTerop)
        Me.Controls.Add(Me.txtEventSendMail)
        Me.Controls.Add(Me.txtEvent)
        Me.Controls.Add(Me.pnlTerop)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblTime)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlTerop.ResumeLayout(False)
        Me.pnlTerop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
