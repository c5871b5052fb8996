<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrSystem = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTCP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBeLinksRECV = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBeLinksSEND = New System.Windows.Forms.Timer(Me.components)
        Me.tmrOneTime = New System.Windows.Forms.Timer(Me.components)
        Me.txtEventBeLinksSND = New System.Windows.Forms.TextBox()
        Me.txtEventTCP = New System.Windows.Forms.TextBox()
        Me.txtEventBeLinksRCV = New System.Windows.Forms.TextBox()
        Me.txtEventSystem = New System.Windows.Forms.TextBox()
        Me.txtCONNECTSTS = New System.Windows.Forms.TextBox()
        Me.BtnRSClose = New System.Windows.Forms.Button()
        Me.BtnRSOpen = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLblMsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusRight = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnDemandRead = New System.Windows.Forms.Button()
        Me.btnEcoDataRead = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.ListBox1)
        Me.pnlMain.Location = New System.Drawing.Point(3, 29)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(477, 245)
        Me.pnlMain.TabIndex = 0
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.Black
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.ForeColor = System.Drawing.Color.White
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(3, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(467, 232)
        Me.ListBox1.TabIndex = 0
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.Blue
        Me.btnEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.ForeColor = System.Drawing.Color.White
        Me.btnEnd.Location = New System.Drawing.Point(121, 0)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(59, 29)
        Me.btnEnd.TabIndex = 1
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'txtEventBeLinksSND
        '
        Me.txtEventBeLinksSND.Location = New System.Drawing.Point(300, 6)
        Me.txtEventBeLinksSND.Name = "txtEventBeLinksSND"
        Me.txtEventBeLinksSND.Size = New System.Drawing.Size(17, 19)
        Me.txtEventBeLinksSND.TabIndex = 48
        Me.txtEventBeLinksSND.Visible = False
        '
        'txtEventTCP
        '
        Me.txtEventTCP.Location = New System.Drawing.Point(237, 6)
        Me.txtEventTCP.Name = "txtEventTCP"
        Me.txtEventTCP.Size = New System.Drawing.Size(21, 19)
        Me.txtEventTCP.TabIndex = 50
        Me.txtEventTCP.Visible = False
        '
        'txtEventBeLinksRCV
        '
        Me.txtEventBeLinksRCV.Location = New System.Drawing.Point(282, 6)
        Me.txtEventBeLinksRCV.Name = "txtEventBeLinksRCV"
        Me.txtEventBeLinksRCV.Size = New System.Drawing.Size(17, 19)
        Me.txtEventBeLinksRCV.TabIndex = 47
        Me.txtEventBeLinksRCV.Visible = False
        '
        'txtEventSystem
        '
        Me.txtEventSystem.Location = New System.Drawing.Point(264, 6)
        Me.txtEventSystem.Name = "txtEventSystem"
        Me.txtEventSystem.Size = New System.Drawing.Size(17, 19)
        Me.txtEventSystem.TabIndex = 46
        Me.txtEventSystem.Visible = False
        '
        'txtCONNECTSTS
        '
        Me.txtCONNECTSTS.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCONNECTSTS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCONNECTSTS.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCONNECTSTS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCONNECTSTS.Location = New System.Drawing.Point(417, 6)
        Me.txtCONNECTSTS.Name = "txtCONNECTSTS"
        Me.txtCONNECTSTS.ReadOnly = True
        Me.txtCONNECTSTS.Size = New System.Drawing.Size(61, 20)
        Me.txtCONNECTSTS.TabIndex = 51
        Me.txtCONNECTSTS.Text = "未接続"
        Me.txtCONNECTSTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnRSClose
        '
        Me.BtnRSClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRSClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRSClose.ForeColor = System.Drawing.Color.Yellow
        Me.BtnRSClose.Location = New System.Drawing.Point(62, 0)
        Me.BtnRSClose.Name = "BtnRSClose"
        Me.BtnRSClose.Size = New System.Drawing.Size(59, 29)
        Me.BtnRSClose.TabIndex = 53
        Me.BtnRSClose.Text = "切断"
        Me.BtnRSClose.UseVisualStyleBackColor = False
        '
        'BtnRSOpen
        '
        Me.BtnRSOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnRSOpen.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRSOpen.ForeColor = System.Drawing.Color.Yellow
        Me.BtnRSOpen.Location = New System.Drawing.Point(2, 0)
        Me.BtnRSOpen.Name = "BtnRSOpen"
        Me.BtnRSOpen.Size = New System.Drawing.Size(60, 29)
        Me.BtnRSOpen.TabIndex = 52
        Me.BtnRSOpen.Text = "接続"
        Me.BtnRSOpen.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLblMsg, Me.ToolStripStatusRight})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 307)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(483, 22)
        Me.StatusStrip1.TabIndex = 54
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLblMsg
        '
        Me.ToolStripStatusLblMsg.AutoSize = False
        Me.ToolStripStatusLblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripStatusLblMsg.Name = "ToolStripStatusLblMsg"
        Me.ToolStripStatusLblMsg.Size = New System.Drawing.Size(300, 17)
        Me.ToolStripStatusLblMsg.Text = "ToolStripStatusLblMsg"
        Me.ToolStripStatusLblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusRight
        '
        Me.ToolStripStatusRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripStatusRight.Name = "ToolStripStatusRight"
        Me.ToolStripStatusRight.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusRight.Text = "ToolStripStatusLabel1"
        '
        'btnDemandRead
        '
        Me.btnDemandRead.BackColor = System.Drawing.Color.Maroon
        Me.btnDemandRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDemandRead.ForeColor = System.Drawing.Color.White
        Me.btnDemandRead.Location = New System.Drawing.Point(2, 275)
        Me.btnDemandRead.Name = "btnDemandRead"
        Me.btnDemandRead.Size = New System.Drawing.Size(141, 29)
        Me.btnDemandRead.TabIndex = 55
        Me.btnDemandRead.Text = "デマンド取得"
        Me.btnDemandRead.UseVisualStyleBackColor = False
        '
        'btnEcoDataRead
        '
        Me.btnEcoDataRead.BackColor = System.Drawing.Color.Green
        Me.btnEcoDataRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEcoDataRead.ForeColor = System.Drawing.Color.White
        Me.btnEcoDataRead.Location = New System.Drawing.Point(331, 275)
        Me.btnEcoDataRead.Name = "btnEcoDataRead"
        Me.btnEcoDataRead.Size = New System.Drawing.Size(151, 29)
        Me.btnEcoDataRead.TabIndex = 56
        Me.btnEcoDataRead.Text = "エコデータ取得"
        Me.btnEcoDataRead.UseVisualStyleBackColor = False
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(483, 329)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnEcoDataRead)
        Me.Controls.Add(Me.btnDemandRead)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.BtnRSClose)
        Me.Controls.Add(Me.BtnRSOpen)
        Me.Controls.Add(Me.txtCONNECTSTS)
        Me.Controls.Add(Me.txtEventBeLinksSND)
        Me.Controls.Add(Me.txtEventTCP)
        Me.Controls.Add(Me.txtEventBeLinksRCV)
        Me.Controls.Add(Me.txtEventSystem)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmMain"
        Me.Text = "EcoSurveiDataRead"
        Me.pnlMain.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents tmrSystem As System.Windows.Forms.Timer
    Friend WithEvents tmrTCP As System.Windows.Forms.Timer
    Friend WithEvents tmrBlink As System.Windows.Forms.Timer
    Friend WithEvents tmrBeLinksRECV As System.Windows.Forms.Timer
    Friend WithEvents tmrBeLinksSEND As System.Windows.Forms.Timer
    Friend WithEvents tmrOneTime As System.Windows.Forms.Timer
    Friend WithEvents txtEventBeLinksSND As System.Windows.Forms.TextBox
    Friend WithEvents txtEventTCP As System.Windows.Forms.TextBox
    Friend WithEvents txtEventBeLinksRCV As System.Windows.Forms.TextBox
    Friend WithEvents txtEventSystem As System.Windows.Forms.TextBox
    Friend WithEvents txtCONNECTSTS As System.Windows.Forms.TextBox
    Friend WithEvents BtnRSClose As System.Windows.Forms.Button
    Friend WithEvents BtnRSOpen As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLblMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusRight As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnDemandRead As System.Windows.Forms.Button
    Friend WithEvents btnEcoDataRead As System.Windows.Forms.Button

End Class
