<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMenu))
        Me.btnMenuJob10 = New System.Windows.Forms.Button()
        Me.btnMenuJob09 = New System.Windows.Forms.Button()
        Me.btnMenuJob08 = New System.Windows.Forms.Button()
        Me.btnMenuJob07 = New System.Windows.Forms.Button()
        Me.btnMenuJob06 = New System.Windows.Forms.Button()
        Me.btnMenuJob05 = New System.Windows.Forms.Button()
        Me.btnMenuJob04 = New System.Windows.Forms.Button()
        Me.btnMenuJob03 = New System.Windows.Forms.Button()
        Me.btnMenuJob02 = New System.Windows.Forms.Button()
        Me.btnMenuJob01 = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.btnShutdown = New System.Windows.Forms.Button()
        Me.btnReboot = New System.Windows.Forms.Button()
        Me.chkRemote = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnWakeUp = New System.Windows.Forms.Button()
        Me.txtMACAdr = New System.Windows.Forms.TextBox()
        Me.lblTitle12 = New System.Windows.Forms.Label()
        Me.btnRemoteShutDown = New System.Windows.Forms.Button()
        Me.txtHostName = New System.Windows.Forms.TextBox()
        Me.lblTitle11 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnMenuJob10
        '
        Me.btnMenuJob10.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob10.Location = New System.Drawing.Point(282, 258)
        Me.btnMenuJob10.Name = "btnMenuJob10"
        Me.btnMenuJob10.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob10.TabIndex = 21
        Me.btnMenuJob10.Text = "０１２３４５６７８９０１２"
        Me.btnMenuJob10.UseVisualStyleBackColor = False
        '
        'btnMenuJob09
        '
        Me.btnMenuJob09.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob09.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob09.Location = New System.Drawing.Point(9, 258)
        Me.btnMenuJob09.Name = "btnMenuJob09"
        Me.btnMenuJob09.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob09.TabIndex = 20
        Me.btnMenuJob09.Text = "btnMenuJob09"
        Me.btnMenuJob09.UseVisualStyleBackColor = False
        '
        'btnMenuJob08
        '
        Me.btnMenuJob08.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob08.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob08.Location = New System.Drawing.Point(282, 196)
        Me.btnMenuJob08.Name = "btnMenuJob08"
        Me.btnMenuJob08.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob08.TabIndex = 19
        Me.btnMenuJob08.Text = "btnMenuJob08"
        Me.btnMenuJob08.UseVisualStyleBackColor = False
        '
        'btnMenuJob07
        '
        Me.btnMenuJob07.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob07.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob07.Location = New System.Drawing.Point(9, 196)
        Me.btnMenuJob07.Name = "btnMenuJob07"
        Me.btnMenuJob07.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob07.TabIndex = 18
        Me.btnMenuJob07.Text = "btnMenuJob07"
        Me.btnMenuJob07.UseVisualStyleBackColor = False
        '
        'btnMenuJob06
        '
        Me.btnMenuJob06.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob06.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob06.Location = New System.Drawing.Point(282, 134)
        Me.btnMenuJob06.Name = "btnMenuJob06"
        Me.btnMenuJob06.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob06.TabIndex = 17
        Me.btnMenuJob06.Text = "btnMenuJob06"
        Me.btnMenuJob06.UseVisualStyleBackColor = False
        '
        'btnMenuJob05
        '
        Me.btnMenuJob05.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob05.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob05.Location = New System.Drawing.Point(9, 134)
        Me.btnMenuJob05.Name = "btnMenuJob05"
        Me.btnMenuJob05.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob05.TabIndex = 16
        Me.btnMenuJob05.Text = "btnMenuJob05"
        Me.btnMenuJob05.UseVisualStyleBackColor = False
        '
        'btnMenuJob04
        '
        Me.btnMenuJob04.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob04.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob04.Location = New System.Drawing.Point(282, 72)
        Me.btnMenuJob04.Name = "btnMenuJob04"
        Me.btnMenuJob04.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob04.TabIndex = 15
        Me.btnMenuJob04.Text = "btnMenuJob04"
        Me.btnMenuJob04.UseVisualStyleBackColor = False
        '
        'btnMenuJob03
        '
        Me.btnMenuJob03.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob03.Location = New System.Drawing.Point(9, 72)
        Me.btnMenuJob03.Name = "btnMenuJob03"
        Me.btnMenuJob03.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob03.TabIndex = 14
        Me.btnMenuJob03.Text = "btnMenuJob03"
        Me.btnMenuJob03.UseVisualStyleBackColor = False
        '
        'btnMenuJob02
        '
        Me.btnMenuJob02.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob02.Location = New System.Drawing.Point(282, 11)
        Me.btnMenuJob02.Name = "btnMenuJob02"
        Me.btnMenuJob02.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob02.TabIndex = 13
        Me.btnMenuJob02.Text = "btnMenuJob02"
        Me.btnMenuJob02.UseVisualStyleBackColor = False
        '
        'btnMenuJob01
        '
        Me.btnMenuJob01.BackColor = System.Drawing.Color.Olive
        Me.btnMenuJob01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenuJob01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMenuJob01.Location = New System.Drawing.Point(9, 11)
        Me.btnMenuJob01.Name = "btnMenuJob01"
        Me.btnMenuJob01.Size = New System.Drawing.Size(263, 56)
        Me.btnMenuJob01.TabIndex = 12
        Me.btnMenuJob01.Text = "btnMenuJob01"
        Me.btnMenuJob01.UseVisualStyleBackColor = False
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.Color.Navy
        Me.btnReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReturn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnReturn.Location = New System.Drawing.Point(413, 321)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(133, 42)
        Me.btnReturn.TabIndex = 22
        Me.btnReturn.Text = "戻る"
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'btnShutdown
        '
        Me.btnShutdown.BackColor = System.Drawing.Color.DarkRed
        Me.btnShutdown.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnShutdown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnShutdown.Location = New System.Drawing.Point(12, 337)
        Me.btnShutdown.Name = "btnShutdown"
        Me.btnShutdown.Size = New System.Drawing.Size(93, 26)
        Me.btnShutdown.TabIndex = 23
        Me.btnShutdown.Text = "SHUTDOWN"
        Me.btnShutdown.UseVisualStyleBackColor = False
        '
        'btnReboot
        '
        Me.btnReboot.BackColor = System.Drawing.Color.Red
        Me.btnReboot.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReboot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnReboot.Location = New System.Drawing.Point(111, 337)
        Me.btnReboot.Name = "btnReboot"
        Me.btnReboot.Size = New System.Drawing.Size(93, 26)
        Me.btnReboot.TabIndex = 24
        Me.btnReboot.Text = "REBOOT"
        Me.btnReboot.UseVisualStyleBackColor = False
        '
        'chkRemote
        '
        Me.chkRemote.BackColor = System.Drawing.Color.Transparent
        Me.chkRemote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRemote.ForeColor = System.Drawing.Color.Silver
        Me.chkRemote.Location = New System.Drawing.Point(247, 340)
        Me.chkRemote.Name = "chkRemote"
        Me.chkRemote.Size = New System.Drawing.Size(91, 21)
        Me.chkRemote.TabIndex = 25
        Me.chkRemote.Text = "リモートモード"
        Me.chkRemote.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnWakeUp)
        Me.Panel1.Controls.Add(Me.txtMACAdr)
        Me.Panel1.Controls.Add(Me.lblTitle12)
        Me.Panel1.Controls.Add(Me.btnRemoteShutDown)
        Me.Panel1.Controls.Add(Me.txtHostName)
        Me.Panel1.Controls.Add(Me.lblTitle11)
        Me.Panel1.Location = New System.Drawing.Point(12, 374)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(533, 54)
        Me.Panel1.TabIndex = 26
        '
        'btnWakeUp
        '
        Me.btnWakeUp.BackColor = System.Drawing.Color.Lime
        Me.btnWakeUp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnWakeUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnWakeUp.Location = New System.Drawing.Point(351, 26)
        Me.btnWakeUp.Name = "btnWakeUp"
        Me.btnWakeUp.Size = New System.Drawing.Size(93, 24)
        Me.btnWakeUp.TabIndex = 27
        Me.btnWakeUp.Text = "WakeUp"
        Me.btnWakeUp.UseVisualStyleBackColor = False
        '
        'txtMACAdr
        '
        Me.txtMACAdr.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMACAdr.Location = New System.Drawing.Point(190, 27)
        Me.txtMACAdr.Name = "txtMACAdr"
        Me.txtMACAdr.Size = New System.Drawing.Size(159, 22)
        Me.txtMACAdr.TabIndex = 26
        Me.txtMACAdr.Text = "00-00-5E-00-53-01"
        '
        'lblTitle12
        '
        Me.lblTitle12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle12.Location = New System.Drawing.Point(76, 30)
        Me.lblTitle12.Name = "lblTitle12"
        Me.lblTitle12.Size = New System.Drawing.Size(107, 14)
        Me.lblTitle12.TabIndex = 25
        Me.lblTitle12.Text = "MACアドレス"
        '
        'btnRemoteShutDown
        '
        Me.btnRemoteShutDown.BackColor = System.Drawing.Color.Orange
        Me.btnRemoteShutDown.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRemoteShutDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRemoteShutDown.Location = New System.Drawing.Point(351, 2)
        Me.btnRemoteShutDown.Name = "btnRemoteShutDown"
        Me.btnRemoteShutDown.Size = New System.Drawing.Size(93, 24)
        Me.btnRemoteShutDown.TabIndex = 24
        Me.btnRemoteShutDown.Text = "SHUTDOWN"
        Me.btnRemoteShutDown.UseVisualStyleBackColor = False
        '
        'txtHostName
        '
        Me.txtHostName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHostName.Location = New System.Drawing.Point(190, 3)
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(159, 22)
        Me.txtHostName.TabIndex = 1
        Me.txtHostName.Text = "192.168.1.170"
        '
        'lblTitle11
        '
        Me.lblTitle11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle11.Location = New System.Drawing.Point(76, 5)
        Me.lblTitle11.Name = "lblTitle11"
        Me.lblTitle11.Size = New System.Drawing.Size(101, 17)
        Me.lblTitle11.TabIndex = 0
        Me.lblTitle11.Text = "ﾎｽﾄﾈｰﾑ/IP"
        '
        'FrmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(554, 374)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkRemote)
        Me.Controls.Add(Me.btnReboot)
        Me.Controls.Add(Me.btnShutdown)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.btnMenuJob10)
        Me.Controls.Add(Me.btnMenuJob09)
        Me.Controls.Add(Me.btnMenuJob08)
        Me.Controls.Add(Me.btnMenuJob07)
        Me.Controls.Add(Me.btnMenuJob06)
        Me.Controls.Add(Me.btnMenuJob05)
        Me.Controls.Add(Me.btnMenuJob04)
        Me.Controls.Add(Me.btnMenuJob03)
        Me.Controls.Add(Me.btnMenuJob02)
        Me.Controls.Add(Me.btnMenuJob01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmMenu"
        Me.Text = "メニュー"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMenuJob10 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob09 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob08 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob07 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob06 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob05 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob04 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob03 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob02 As System.Windows.Forms.Button
    Friend WithEvents btnMenuJob01 As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents btnShutdown As System.Windows.Forms.Button
    Friend WithEvents btnReboot As System.Windows.Forms.Button
    Friend WithEvents chkRemote As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle11 As System.Windows.Forms.Label
    Friend WithEvents btnRemoteShutDown As System.Windows.Forms.Button
    Friend WithEvents txtMACAdr As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle12 As System.Windows.Forms.Label
    Friend WithEvents btnWakeUp As System.Windows.Forms.Button
End Class
