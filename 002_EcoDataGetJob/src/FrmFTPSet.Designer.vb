<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFTPSet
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
Me.components = New System.ComponentModel.Container()
Me.btnCancel = New System.Windows.Forms.Button()
Me.btnOK = New System.Windows.Forms.Button()
Me.pnlMain = New System.Windows.Forms.Panel()
Me.cmbFTPType = New System.Windows.Forms.ComboBox()
Me.txtPassword = New System.Windows.Forms.TextBox()
Me.lbl03 = New System.Windows.Forms.Label()
Me.lbl02 = New System.Windows.Forms.Label()
Me.lbl01 = New System.Windows.Forms.Label()
Me.txtUserID = New System.Windows.Forms.TextBox()
Me.txtHostName = New System.Windows.Forms.TextBox()
Me.pnlOption = New System.Windows.Forms.Panel()
Me.lbl33 = New System.Windows.Forms.Label()
Me.lbl32 = New System.Windows.Forms.Label()
Me.txtTESTDD = New System.Windows.Forms.TextBox()
Me.txtTESTMM = New System.Windows.Forms.TextBox()
Me.txtTESTCHNO = New System.Windows.Forms.TextBox()
Me.txtTESTYYYY = New System.Windows.Forms.TextBox()
Me.lbl34 = New System.Windows.Forms.Label()
Me.lbl31 = New System.Windows.Forms.Label()
Me.btnTESTUpload = New System.Windows.Forms.Button()
Me.chkUseWinSCP = New System.Windows.Forms.CheckBox()
Me.tmrCHECKFTP = New System.Windows.Forms.Timer(Me.components)
Me.txtHour = New System.Windows.Forms.TextBox()
Me.txtMinute = New System.Windows.Forms.TextBox()
Me.lbl41 = New System.Windows.Forms.Label()
Me.lbl42 = New System.Windows.Forms.Label()
Me.Label1 = New System.Windows.Forms.Label()
Me.chkTimeAutoExe = New System.Windows.Forms.CheckBox()
Me.pnlMain.SuspendLayout()
Me.pnlOption.SuspendLayout()
Me.SuspendLayout()
'
'btnCancel
'
Me.btnCancel.BackColor = System.Drawing.Color.Navy
Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.btnCancel.ForeColor = System.Drawing.Color.White
Me.btnCancel.Location = New System.Drawing.Point(2, 373)
Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
Me.btnCancel.Name = "btnCancel"
Me.btnCancel.Size = New System.Drawing.Size(100, 39)
Me.btnCancel.TabIndex = 9
Me.btnCancel.Text = "戻る"
Me.btnCancel.UseVisualStyleBackColor = False
'
'btnOK
'
Me.btnOK.BackColor = System.Drawing.Color.Red
Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.btnOK.ForeColor = System.Drawing.Color.White
Me.btnOK.Location = New System.Drawing.Point(328, 373)
Me.btnOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
Me.btnOK.Name = "btnOK"
Me.btnOK.Size = New System.Drawing.Size(104, 39)
Me.btnOK.TabIndex = 8
Me.btnOK.Text = "登録"
Me.btnOK.UseVisualStyleBackColor = False
'
'pnlMain
'
Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.pnlMain.Controls.Add(Me.chkTimeAutoExe)
Me.pnlMain.Controls.Add(Me.Label1)
Me.pnlMain.Controls.Add(Me.lbl42)
Me.pnlMain.Controls.Add(Me.lbl41)
Me.pnlMain.Controls.Add(Me.txtMinute)
Me.pnlMain.Controls.Add(Me.txtHour)
Me.pnlMain.Controls.Add(Me.chkUseWinSCP)
Me.pnlMain.Controls.Add(Me.cmbFTPType)
Me.pnlMain.Controls.Add(Me.txtPassword)
Me.pnlMain.Controls.Add(Me.lbl03)
Me.pnlMain.Controls.Add(Me.lbl02)
Me.pnlMain.Controls.Add(Me.lbl01)
Me.pnlMain.Controls.Add(Me.txtUserID)
Me.pnlMain.Controls.Add(Me.txtHostName)
Me.pnlMain.Location = New System.Drawing.Point(3, 2)
Me.pnlMain.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
Me.pnlMain.Name = "pnlMain"
Me.pnlMain.Size = New System.Drawing.Size(427, 369)
Me.pnlMain.TabIndex = 0
'
'cmbFTPType
'
Me.cmbFTPType.FormattingEnabled = True
Me.cmbFTPType.Location = New System.Drawing.Point(112, 8)
Me.cmbFTPType.Name = "cmbFTPType"
Me.cmbFTPType.Size = New System.Drawing.Size(223, 35)
Me.cmbFTPType.TabIndex = 0
'
'txtPassword
'
Me.txtPassword.Location = New System.Drawing.Point(165, 170)
Me.txtPassword.Name = "txtPassword"
Me.txtPassword.Size = New System.Drawing.Size(240, 34)
Me.txtPassword.TabIndex = 3
'
'lbl03
'
Me.lbl03.AutoSize = True
Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl03.Location = New System.Drawing.Point(6, 175)
Me.lbl03.Name = "lbl03"
Me.lbl03.Size = New System.Drawing.Size(152, 27)
Me.lbl03.TabIndex = 4
Me.lbl03.Text = "パスワード"
'
'lbl02
'
Me.lbl02.AutoSize = True
Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl02.Location = New System.Drawing.Point(6, 125)
Me.lbl02.Name = "lbl02"
Me.lbl02.Size = New System.Drawing.Size(124, 27)
Me.lbl02.TabIndex = 3
Me.lbl02.Text = "ユーザー"
'
'lbl01
'
Me.lbl01.AutoSize = True
Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl01.Location = New System.Drawing.Point(6, 75)
Me.lbl01.Name = "lbl01"
Me.lbl01.Size = New System.Drawing.Size(124, 27)
Me.lbl01.TabIndex = 2
Me.lbl01.Text = "ホスト名"
'
'txtUserID
'
Me.txtUserID.Location = New System.Drawing.Point(165, 120)
Me.txtUserID.Name = "txtUserID"
Me.txtUserID.Size = New System.Drawing.Size(240, 34)
Me.txtUserID.TabIndex = 2
'
'txtHostName
'
Me.txtHostName.Location = New System.Drawing.Point(165, 70)
Me.txtHostName.Name = "txtHostName"
Me.txtHostName.Size = New System.Drawing.Size(240, 34)
Me.txtHostName.TabIndex = 1
'
'pnlOption
'
Me.pnlOption.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
Me.pnlOption.Controls.Add(Me.lbl33)
Me.pnlOption.Controls.Add(Me.lbl32)
Me.pnlOption.Controls.Add(Me.txtTESTDD)
Me.pnlOption.Controls.Add(Me.txtTESTMM)
Me.pnlOption.Controls.Add(Me.txtTESTCHNO)
Me.pnlOption.Controls.Add(Me.txtTESTYYYY)
Me.pnlOption.Controls.Add(Me.lbl34)
Me.pnlOption.Controls.Add(Me.lbl31)
Me.pnlOption.Location = New System.Drawing.Point(3, 423)
Me.pnlOption.Name = "pnlOption"
Me.pnlOption.Size = New System.Drawing.Size(425, 74)
Me.pnlOption.TabIndex = 6
'
'lbl33
'
Me.lbl33.AutoSize = True
Me.lbl33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl33.Location = New System.Drawing.Point(259, 30)
Me.lbl33.Name = "lbl33"
Me.lbl33.Size = New System.Drawing.Size(40, 27)
Me.lbl33.TabIndex = 14
Me.lbl33.Text = "日"
'
'lbl32
'
Me.lbl32.AutoSize = True
Me.lbl32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl32.Location = New System.Drawing.Point(173, 30)
Me.lbl32.Name = "lbl32"
Me.lbl32.Size = New System.Drawing.Size(40, 27)
Me.lbl32.TabIndex = 13
Me.lbl32.Text = "月"
'
'txtTESTDD
'
Me.txtTESTDD.Location = New System.Drawing.Point(213, 25)
Me.txtTESTDD.Name = "txtTESTDD"
Me.txtTESTDD.Size = New System.Drawing.Size(43, 34)
Me.txtTESTDD.TabIndex = 8
Me.txtTESTDD.Text = "99"
Me.txtTESTDD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'txtTESTMM
'
Me.txtTESTMM.Location = New System.Drawing.Point(129, 25)
Me.txtTESTMM.Name = "txtTESTMM"
Me.txtTESTMM.Size = New System.Drawing.Size(43, 34)
Me.txtTESTMM.TabIndex = 7
Me.txtTESTMM.Text = "99"
Me.txtTESTMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'txtTESTCHNO
'
Me.txtTESTCHNO.Location = New System.Drawing.Point(361, 25)
Me.txtTESTCHNO.Name = "txtTESTCHNO"
Me.txtTESTCHNO.Size = New System.Drawing.Size(47, 34)
Me.txtTESTCHNO.TabIndex = 9
Me.txtTESTCHNO.Text = "99"
Me.txtTESTCHNO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'txtTESTYYYY
'
Me.txtTESTYYYY.Location = New System.Drawing.Point(14, 25)
Me.txtTESTYYYY.Name = "txtTESTYYYY"
Me.txtTESTYYYY.Size = New System.Drawing.Size(71, 34)
Me.txtTESTYYYY.TabIndex = 6
Me.txtTESTYYYY.Text = "2018"
Me.txtTESTYYYY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'lbl34
'
Me.lbl34.AutoSize = True
Me.lbl34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl34.Location = New System.Drawing.Point(319, 30)
Me.lbl34.Name = "lbl34"
Me.lbl34.Size = New System.Drawing.Size(40, 27)
Me.lbl34.TabIndex = 7
Me.lbl34.Text = "CH"
'
'lbl31
'
Me.lbl31.AutoSize = True
Me.lbl31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl31.Location = New System.Drawing.Point(87, 30)
Me.lbl31.Name = "lbl31"
Me.lbl31.Size = New System.Drawing.Size(40, 27)
Me.lbl31.TabIndex = 6
Me.lbl31.Text = "年"
'
'btnTESTUpload
'
Me.btnTESTUpload.BackColor = System.Drawing.Color.Black
Me.btnTESTUpload.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.btnTESTUpload.ForeColor = System.Drawing.Color.White
Me.btnTESTUpload.Location = New System.Drawing.Point(141, 373)
Me.btnTESTUpload.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
Me.btnTESTUpload.Name = "btnTESTUpload"
Me.btnTESTUpload.Size = New System.Drawing.Size(150, 39)
Me.btnTESTUpload.TabIndex = 10
Me.btnTESTUpload.Text = "UPLOADﾃｽﾄ"
Me.btnTESTUpload.UseVisualStyleBackColor = False
'
'chkUseWinSCP
'
Me.chkUseWinSCP.AutoSize = True
Me.chkUseWinSCP.ForeColor = System.Drawing.Color.White
Me.chkUseWinSCP.Location = New System.Drawing.Point(165, 320)
Me.chkUseWinSCP.Name = "chkUseWinSCP"
Me.chkUseWinSCP.Size = New System.Drawing.Size(171, 31)
Me.chkUseWinSCP.TabIndex = 7
Me.chkUseWinSCP.Text = "WinSCP使用"
Me.chkUseWinSCP.UseVisualStyleBackColor = True
'
'txtHour
'
Me.txtHour.Location = New System.Drawing.Point(165, 265)
Me.txtHour.Name = "txtHour"
Me.txtHour.Size = New System.Drawing.Size(45, 34)
Me.txtHour.TabIndex = 5
Me.txtHour.Text = "99"
Me.txtHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'txtMinute
'
Me.txtMinute.Location = New System.Drawing.Point(255, 265)
Me.txtMinute.Name = "txtMinute"
Me.txtMinute.Size = New System.Drawing.Size(45, 34)
Me.txtMinute.TabIndex = 6
Me.txtMinute.Text = "99"
Me.txtMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'lbl41
'
Me.lbl41.AutoSize = True
Me.lbl41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl41.Location = New System.Drawing.Point(214, 270)
Me.lbl41.Name = "lbl41"
Me.lbl41.Size = New System.Drawing.Size(40, 27)
Me.lbl41.TabIndex = 15
Me.lbl41.Text = "時"
'
'lbl42
'
Me.lbl42.AutoSize = True
Me.lbl42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.lbl42.Location = New System.Drawing.Point(302, 270)
Me.lbl42.Name = "lbl42"
Me.lbl42.Size = New System.Drawing.Size(40, 27)
Me.lbl42.TabIndex = 16
Me.lbl42.Text = "分"
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Label1.Location = New System.Drawing.Point(6, 230)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(180, 27)
Me.Label1.TabIndex = 17
Me.Label1.Text = "自動実施時分"
'
'chkTimeAutoExe
'
Me.chkTimeAutoExe.AutoSize = True
Me.chkTimeAutoExe.ForeColor = System.Drawing.Color.White
Me.chkTimeAutoExe.Location = New System.Drawing.Point(193, 230)
Me.chkTimeAutoExe.Name = "chkTimeAutoExe"
Me.chkTimeAutoExe.Size = New System.Drawing.Size(87, 31)
Me.chkTimeAutoExe.TabIndex = 4
Me.chkTimeAutoExe.Text = "自動"
Me.chkTimeAutoExe.UseVisualStyleBackColor = True
'
'FrmFTPSet
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 27.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.Gray
Me.ClientSize = New System.Drawing.Size(432, 415)
Me.ControlBox = False
Me.Controls.Add(Me.pnlOption)
Me.Controls.Add(Me.btnCancel)
Me.Controls.Add(Me.btnOK)
Me.Controls.Add(Me.pnlMain)
Me.Controls.Add(Me.btnTESTUpload)
Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.Margin = New System.Windows.Forms.Padding(7)
Me.Name = "FrmFTPSet"
Me.Text = "FTP設定"
Me.pnlMain.ResumeLayout(false)
Me.pnlMain.PerformLayout
Me.pnlOption.ResumeLayout(false)
Me.pnlOption.PerformLayout
Me.ResumeLayout(false)

End Sub
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents pnlMain As System.Windows.Forms.Panel
	Friend WithEvents lbl02 As System.Windows.Forms.Label
	Friend WithEvents lbl01 As System.Windows.Forms.Label
	Friend WithEvents txtUserID As System.Windows.Forms.TextBox
	Friend WithEvents txtHostName As System.Windows.Forms.TextBox
	Friend WithEvents lbl03 As System.Windows.Forms.Label
	Friend WithEvents cmbFTPType As System.Windows.Forms.ComboBox
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents pnlOption As System.Windows.Forms.Panel
	Friend WithEvents txtTESTCHNO As System.Windows.Forms.TextBox
	Friend WithEvents txtTESTYYYY As System.Windows.Forms.TextBox
	Friend WithEvents lbl34 As System.Windows.Forms.Label
	Friend WithEvents lbl31 As System.Windows.Forms.Label
	Friend WithEvents btnTESTUpload As System.Windows.Forms.Button
	Friend WithEvents lbl33 As System.Windows.Forms.Label
	Friend WithEvents lbl32 As System.Windows.Forms.Label
	Friend WithEvents txtTESTDD As System.Windows.Forms.TextBox
	Friend WithEvents txtTESTMM As System.Windows.Forms.TextBox
	Friend WithEvents chkUseWinSCP As System.Windows.Forms.CheckBox
	Friend WithEvents tmrCHECKFTP As System.Windows.Forms.Timer
	Friend WithEvents chkTimeAutoExe As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lbl42 As System.Windows.Forms.Label
	Friend WithEvents lbl41 As System.Windows.Forms.Label
	Friend WithEvents txtMinute As System.Windows.Forms.TextBox
	Friend WithEvents txtHour As System.Windows.Forms.TextBox
End Class
