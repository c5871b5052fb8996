<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaseInf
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaseInf))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmbScreenType = New System.Windows.Forms.ComboBox()
        Me.txtSample = New System.Windows.Forms.TextBox()
        Me.cmbSMTPPort = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbxFROMMAILADR01 = New System.Windows.Forms.TextBox()
        Me.btnSetSetting = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbxSMTPPASS = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbxSMTPUSER = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbxSMTPHOST = New System.Windows.Forms.TextBox()
        Me.tbxTOMAILADR03 = New System.Windows.Forms.TextBox()
        Me.tbxTOMAILADR02 = New System.Windows.Forms.TextBox()
        Me.tbxTOMAILADR01 = New System.Windows.Forms.TextBox()
        Me.cbSet02 = New System.Windows.Forms.ComboBox()
        Me.cbSet01 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout
        Me.SuspendLayout
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.cmbScreenType)
        Me.pnlMain.Controls.Add(Me.txtSample)
        Me.pnlMain.Controls.Add(Me.cmbSMTPPort)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.Label18)
        Me.pnlMain.Controls.Add(Me.tbxFROMMAILADR01)
        Me.pnlMain.Controls.Add(Me.btnSetSetting)
        Me.pnlMain.Controls.Add(Me.Label17)
        Me.pnlMain.Controls.Add(Me.tbxSMTPPASS)
        Me.pnlMain.Controls.Add(Me.Label16)
        Me.pnlMain.Controls.Add(Me.tbxSMTPUSER)
        Me.pnlMain.Controls.Add(Me.Label15)
        Me.pnlMain.Controls.Add(Me.Label14)
        Me.pnlMain.Controls.Add(Me.tbxSMTPHOST)
        Me.pnlMain.Controls.Add(Me.tbxTOMAILADR03)
        Me.pnlMain.Controls.Add(Me.tbxTOMAILADR02)
        Me.pnlMain.Controls.Add(Me.tbxTOMAILADR01)
        Me.pnlMain.Controls.Add(Me.cbSet02)
        Me.pnlMain.Controls.Add(Me.cbSet01)
        Me.pnlMain.Controls.Add(Me.Label12)
        Me.pnlMain.Controls.Add(Me.Label11)
        Me.pnlMain.Controls.Add(Me.Label9)
        Me.pnlMain.Controls.Add(Me.Label8)
        Me.pnlMain.Controls.Add(Me.Label7)
        Me.pnlMain.Location = New System.Drawing.Point(6, 3)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(469, 521)
        Me.pnlMain.TabIndex = 31
        '
        'cmbScreenType
        '
        Me.cmbScreenType.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmbScreenType.FormattingEnabled = true
        Me.cmbScreenType.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbScreenType.Location = New System.Drawing.Point(316, 20)
        Me.cmbScreenType.Name = "cmbScreenType"
        Me.cmbScreenType.Size = New System.Drawing.Size(139, 27)
        Me.cmbScreenType.TabIndex = 1
        Me.cmbScreenType.Text = "する"
        '
        'txtSample
        '
        Me.txtSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSample.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.txtSample.Location = New System.Drawing.Point(9, 353)
        Me.txtSample.Multiline = true
        Me.txtSample.Name = "txtSample"
        Me.txtSample.ReadOnly = true
        Me.txtSample.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSample.Size = New System.Drawing.Size(444, 159)
        Me.txtSample.TabIndex = 37
        '
        'cmbSMTPPort
        '
        Me.cmbSMTPPort.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmbSMTPPort.FormattingEnabled = true
        Me.cmbSMTPPort.Location = New System.Drawing.Point(156, 149)
        Me.cmbSMTPPort.Name = "cmbSMTPPort"
        Me.cmbSMTPPort.Size = New System.Drawing.Size(170, 27)
        Me.cmbSMTPPort.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.btnCancel.Location = New System.Drawing.Point(16, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(136, 38)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = false
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label18.Location = New System.Drawing.Point(39, 282)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(111, 16)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "メールアドレス"
        '
        'tbxFROMMAILADR01
        '
        Me.tbxFROMMAILADR01.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxFROMMAILADR01.Location = New System.Drawing.Point(156, 277)
        Me.tbxFROMMAILADR01.Name = "tbxFROMMAILADR01"
        Me.tbxFROMMAILADR01.Size = New System.Drawing.Size(297, 26)
        Me.tbxFROMMAILADR01.TabIndex = 10
        Me.tbxFROMMAILADR01.Text = "MMM"
        '
        'btnSetSetting
        '
        Me.btnSetSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnSetSetting.Font = New System.Drawing.Font("ＭＳ ゴシック", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.btnSetSetting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.btnSetSetting.Location = New System.Drawing.Point(315, 308)
        Me.btnSetSetting.Name = "btnSetSetting"
        Me.btnSetSetting.Size = New System.Drawing.Size(136, 38)
        Me.btnSetSetting.TabIndex = 12
        Me.btnSetSetting.Text = "保存"
        Me.btnSetSetting.UseVisualStyleBackColor = false
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label17.Location = New System.Drawing.Point(55, 250)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 16)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "パスワード"
        '
        'tbxSMTPPASS
        '
        Me.tbxSMTPPASS.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxSMTPPASS.Location = New System.Drawing.Point(156, 245)
        Me.tbxSMTPPASS.Name = "tbxSMTPPASS"
        Me.tbxSMTPPASS.Size = New System.Drawing.Size(297, 26)
        Me.tbxSMTPPASS.TabIndex = 9
        Me.tbxSMTPPASS.Text = "MMM"
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label16.Location = New System.Drawing.Point(55, 218)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 16)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "ユーザ名"
        '
        'tbxSMTPUSER
        '
        Me.tbxSMTPUSER.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxSMTPUSER.Location = New System.Drawing.Point(156, 213)
        Me.tbxSMTPUSER.Name = "tbxSMTPUSER"
        Me.tbxSMTPUSER.Size = New System.Drawing.Size(297, 26)
        Me.tbxSMTPUSER.TabIndex = 8
        Me.tbxSMTPUSER.Text = "MMM"
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label15.Location = New System.Drawing.Point(55, 154)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "SMTPポート"
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label14.Location = New System.Drawing.Point(55, 186)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 16)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "SMTPホスト"
        '
        'tbxSMTPHOST
        '
        Me.tbxSMTPHOST.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxSMTPHOST.Location = New System.Drawing.Point(156, 181)
        Me.tbxSMTPHOST.Name = "tbxSMTPHOST"
        Me.tbxSMTPHOST.Size = New System.Drawing.Size(297, 26)
        Me.tbxSMTPHOST.TabIndex = 7
        Me.tbxSMTPHOST.Text = "MMM"
        '
        'tbxTOMAILADR03
        '
        Me.tbxTOMAILADR03.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxTOMAILADR03.Location = New System.Drawing.Point(343, 118)
        Me.tbxTOMAILADR03.Name = "tbxTOMAILADR03"
        Me.tbxTOMAILADR03.Size = New System.Drawing.Size(49, 26)
        Me.tbxTOMAILADR03.TabIndex = 5
        Me.tbxTOMAILADR03.Text = "MMM"
        Me.tbxTOMAILADR03.Visible = false
        '
        'tbxTOMAILADR02
        '
        Me.tbxTOMAILADR02.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxTOMAILADR02.Location = New System.Drawing.Point(294, 118)
        Me.tbxTOMAILADR02.Name = "tbxTOMAILADR02"
        Me.tbxTOMAILADR02.Size = New System.Drawing.Size(48, 26)
        Me.tbxTOMAILADR02.TabIndex = 4
        Me.tbxTOMAILADR02.Text = "MMM"
        Me.tbxTOMAILADR02.Visible = false
        '
        'tbxTOMAILADR01
        '
        Me.tbxTOMAILADR01.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbxTOMAILADR01.Location = New System.Drawing.Point(156, 98)
        Me.tbxTOMAILADR01.Name = "tbxTOMAILADR01"
        Me.tbxTOMAILADR01.Size = New System.Drawing.Size(297, 26)
        Me.tbxTOMAILADR01.TabIndex = 3
        Me.tbxTOMAILADR01.Text = "MMM"
        '
        'cbSet02
        '
        Me.cbSet02.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cbSet02.FormattingEnabled = true
        Me.cbSet02.Items.AddRange(New Object() {"する", "しない"})
        Me.cbSet02.Location = New System.Drawing.Point(218, 49)
        Me.cbSet02.Name = "cbSet02"
        Me.cbSet02.Size = New System.Drawing.Size(97, 27)
        Me.cbSet02.TabIndex = 2
        Me.cbSet02.Text = "しない"
        '
        'cbSet01
        '
        Me.cbSet01.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cbSet01.FormattingEnabled = true
        Me.cbSet01.Items.AddRange(New Object() {"する", "しない"})
        Me.cbSet01.Location = New System.Drawing.Point(218, 20)
        Me.cbSet01.Name = "cbSet01"
        Me.cbSet01.Size = New System.Drawing.Size(97, 27)
        Me.cbSet01.TabIndex = 0
        Me.cbSet01.Text = "する"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label12.Location = New System.Drawing.Point(33, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(117, 16)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "４．送信元情報"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label11.Location = New System.Drawing.Point(33, 79)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(264, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "３．送信先メールアドレス(ﾃﾞﾌｫｰﾙﾄ)"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label9.Location = New System.Drawing.Point(33, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(138, 16)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "２．OS起動で起動"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label8.Location = New System.Drawing.Point(33, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 16)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "１．画面の表示"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 16)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "基本設定"
        '
        'frmBaseInf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 525)
        Me.ControlBox = false
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "frmBaseInf"
        Me.Text = "基本情報設定"
        Me.pnlMain.ResumeLayout(false)
        Me.pnlMain.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbxFROMMAILADR01 As System.Windows.Forms.TextBox
    Friend WithEvents btnSetSetting As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbxSMTPPASS As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbxSMTPUSER As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbxSMTPHOST As System.Windows.Forms.TextBox
    Friend WithEvents tbxTOMAILADR03 As System.Windows.Forms.TextBox
    Friend WithEvents tbxTOMAILADR02 As System.Windows.Forms.TextBox
    Friend WithEvents tbxTOMAILADR01 As System.Windows.Forms.TextBox
    Friend WithEvents cbSet02 As System.Windows.Forms.ComboBox
    Friend WithEvents cbSet01 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbSMTPPort As System.Windows.Forms.ComboBox
    Friend WithEvents txtSample As System.Windows.Forms.TextBox
    Friend WithEvents cmbScreenType As System.Windows.Forms.ComboBox
End Class
