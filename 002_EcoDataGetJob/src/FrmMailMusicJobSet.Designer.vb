<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMailMusicJobSet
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMailMusicJobSet))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.btnTryMusic = New System.Windows.Forms.Button()
        Me.btnRef = New System.Windows.Forms.Button()
        Me.lblTitle03 = New System.Windows.Forms.Label()
        Me.txtWavFile = New System.Windows.Forms.TextBox()
        Me.cmbNo = New System.Windows.Forms.ComboBox()
        Me.btnDetail = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblTitle01 = New System.Windows.Forms.Label()
        Me.lblTitle02 = New System.Windows.Forms.Label()
        Me.tbxAlmBODY = New System.Windows.Forms.TextBox()
        Me.btnSetEvent = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSendTo03 = New System.Windows.Forms.TextBox()
        Me.txtSendTo02 = New System.Windows.Forms.TextBox()
        Me.txtSendTo01 = New System.Windows.Forms.TextBox()
        Me.lblTitle10 = New System.Windows.Forms.Label()
        Me.btnTestSend = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SENDTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAILTITLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WAVFILE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblHint)
        Me.Panel2.Controls.Add(Me.btnTryMusic)
        Me.Panel2.Controls.Add(Me.btnRef)
        Me.Panel2.Controls.Add(Me.lblTitle03)
        Me.Panel2.Controls.Add(Me.txtWavFile)
        Me.Panel2.Controls.Add(Me.cmbNo)
        Me.Panel2.Controls.Add(Me.btnDetail)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.lblTitle01)
        Me.Panel2.Controls.Add(Me.lblTitle02)
        Me.Panel2.Controls.Add(Me.tbxAlmBODY)
        Me.Panel2.Controls.Add(Me.btnSetEvent)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(483, 150)
        Me.Panel2.TabIndex = 0
        '
        'lblHint
        '
        Me.lblHint.AutoSize = True
        Me.lblHint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHint.Location = New System.Drawing.Point(89, 95)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(179, 12)
        Me.lblHint.TabIndex = 26
        Me.lblHint.Text = "ドラッグアンドドロップで指定できます。"
        Me.lblHint.Visible = False
        '
        'btnTryMusic
        '
        Me.btnTryMusic.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTryMusic.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTryMusic.ForeColor = System.Drawing.Color.Silver
        Me.btnTryMusic.Location = New System.Drawing.Point(49, 107)
        Me.btnTryMusic.Name = "btnTryMusic"
        Me.btnTryMusic.Size = New System.Drawing.Size(93, 31)
        Me.btnTryMusic.TabIndex = 5
        Me.btnTryMusic.Text = "音声試聴"
        Me.btnTryMusic.UseVisualStyleBackColor = False
        '
        'btnRef
        '
        Me.btnRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRef.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRef.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnRef.Location = New System.Drawing.Point(433, 68)
        Me.btnRef.Name = "btnRef"
        Me.btnRef.Size = New System.Drawing.Size(42, 27)
        Me.btnRef.TabIndex = 4
        Me.btnRef.Text = "参照"
        Me.btnRef.UseVisualStyleBackColor = False
        '
        'lblTitle03
        '
        Me.lblTitle03.AutoSize = True
        Me.lblTitle03.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle03.Location = New System.Drawing.Point(7, 73)
        Me.lblTitle03.Name = "lblTitle03"
        Me.lblTitle03.Size = New System.Drawing.Size(42, 16)
        Me.lblTitle03.TabIndex = 18
        Me.lblTitle03.Text = "音声"
        '
        'txtWavFile
        '
        Me.txtWavFile.AllowDrop = True
        Me.txtWavFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtWavFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtWavFile.Location = New System.Drawing.Point(88, 68)
        Me.txtWavFile.MaxLength = 30
        Me.txtWavFile.Name = "txtWavFile"
        Me.txtWavFile.Size = New System.Drawing.Size(346, 26)
        Me.txtWavFile.TabIndex = 3
        Me.txtWavFile.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'cmbNo
        '
        Me.cmbNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbNo.FormattingEnabled = True
        Me.cmbNo.Location = New System.Drawing.Point(88, 8)
        Me.cmbNo.Name = "cmbNo"
        Me.cmbNo.Size = New System.Drawing.Size(63, 27)
        Me.cmbNo.TabIndex = 1
        '
        'btnDetail
        '
        Me.btnDetail.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDetail.Location = New System.Drawing.Point(3, 125)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(17, 21)
        Me.btnDetail.TabIndex = 14
        Me.btnDetail.Text = "+"
        Me.btnDetail.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Blue
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(176, 102)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(118, 38)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblTitle01
        '
        Me.lblTitle01.AutoSize = True
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle01.Location = New System.Drawing.Point(7, 14)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(28, 16)
        Me.lblTitle01.TabIndex = 15
        Me.lblTitle01.Text = "No"
        '
        'lblTitle02
        '
        Me.lblTitle02.AutoSize = True
        Me.lblTitle02.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle02.Location = New System.Drawing.Point(7, 43)
        Me.lblTitle02.Name = "lblTitle02"
        Me.lblTitle02.Size = New System.Drawing.Size(80, 16)
        Me.lblTitle02.TabIndex = 14
        Me.lblTitle02.Text = "ﾒｰﾙﾀｲﾄﾙ"
        '
        'tbxAlmBODY
        '
        Me.tbxAlmBODY.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmBODY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmBODY.Location = New System.Drawing.Point(88, 38)
        Me.tbxAlmBODY.MaxLength = 30
        Me.tbxAlmBODY.Name = "tbxAlmBODY"
        Me.tbxAlmBODY.Size = New System.Drawing.Size(385, 26)
        Me.tbxAlmBODY.TabIndex = 2
        Me.tbxAlmBODY.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'btnSetEvent
        '
        Me.btnSetEvent.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSetEvent.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetEvent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSetEvent.Location = New System.Drawing.Point(319, 102)
        Me.btnSetEvent.Name = "btnSetEvent"
        Me.btnSetEvent.Size = New System.Drawing.Size(118, 38)
        Me.btnSetEvent.TabIndex = 7
        Me.btnSetEvent.Text = "登録"
        Me.btnSetEvent.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtSendTo03)
        Me.Panel1.Controls.Add(Me.txtSendTo02)
        Me.Panel1.Controls.Add(Me.txtSendTo01)
        Me.Panel1.Controls.Add(Me.lblTitle10)
        Me.Panel1.Controls.Add(Me.btnTestSend)
        Me.Panel1.Location = New System.Drawing.Point(3, 158)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(483, 87)
        Me.Panel1.TabIndex = 21
        '
        'txtSendTo03
        '
        Me.txtSendTo03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSendTo03.Location = New System.Drawing.Point(88, 56)
        Me.txtSendTo03.MaxLength = 30
        Me.txtSendTo03.Name = "txtSendTo03"
        Me.txtSendTo03.Size = New System.Drawing.Size(385, 23)
        Me.txtSendTo03.TabIndex = 23
        Me.txtSendTo03.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'txtSendTo02
        '
        Me.txtSendTo02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSendTo02.Location = New System.Drawing.Point(88, 31)
        Me.txtSendTo02.MaxLength = 30
        Me.txtSendTo02.Name = "txtSendTo02"
        Me.txtSendTo02.Size = New System.Drawing.Size(385, 23)
        Me.txtSendTo02.TabIndex = 22
        Me.txtSendTo02.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'txtSendTo01
        '
        Me.txtSendTo01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSendTo01.Location = New System.Drawing.Point(88, 6)
        Me.txtSendTo01.MaxLength = 30
        Me.txtSendTo01.Name = "txtSendTo01"
        Me.txtSendTo01.Size = New System.Drawing.Size(385, 23)
        Me.txtSendTo01.TabIndex = 21
        Me.txtSendTo01.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'lblTitle10
        '
        Me.lblTitle10.AutoSize = True
        Me.lblTitle10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle10.Location = New System.Drawing.Point(7, 8)
        Me.lblTitle10.Name = "lblTitle10"
        Me.lblTitle10.Size = New System.Drawing.Size(59, 16)
        Me.lblTitle10.TabIndex = 15
        Me.lblTitle10.Text = "送信先"
        '
        'btnTestSend
        '
        Me.btnTestSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTestSend.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTestSend.ForeColor = System.Drawing.Color.Silver
        Me.btnTestSend.Location = New System.Drawing.Point(5, 42)
        Me.btnTestSend.Name = "btnTestSend"
        Me.btnTestSend.Size = New System.Drawing.Size(77, 31)
        Me.btnTestSend.TabIndex = 24
        Me.btnTestSend.Text = "送信ﾃｽﾄ"
        Me.btnTestSend.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Gray
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.SENDTO, Me.MAILTITLE, Me.WAVFILE})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(3, 246)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(482, 167)
        Me.DataGridView1.TabIndex = 56
        '
        'NO
        '
        Me.NO.HeaderText = "No"
        Me.NO.Name = "NO"
        Me.NO.Width = 40
        '
        'SENDTO
        '
        Me.SENDTO.HeaderText = "ﾒｰﾙ送信先"
        Me.SENDTO.Name = "SENDTO"
        Me.SENDTO.Width = 120
        '
        'MAILTITLE
        '
        Me.MAILTITLE.HeaderText = "ﾒｰﾙﾀｲﾄﾙ"
        Me.MAILTITLE.Name = "MAILTITLE"
        Me.MAILTITLE.Width = 150
        '
        'WAVFILE
        '
        Me.WAVFILE.HeaderText = "音声ﾌｧｲﾙ"
        Me.WAVFILE.Name = "WAVFILE"
        Me.WAVFILE.Width = 200
        '
        'FrmMailMusicJobSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 414)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMailMusicJobSet"
        Me.Text = "メール送信/音声再生ジョブ登録"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents lblTitle02 As System.Windows.Forms.Label
    Friend WithEvents tbxAlmBODY As System.Windows.Forms.TextBox
    Friend WithEvents btnSetEvent As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSendTo03 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo02 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo01 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle10 As System.Windows.Forms.Label
    Friend WithEvents btnTestSend As System.Windows.Forms.Button
    Friend WithEvents txtWavFile As System.Windows.Forms.TextBox
    Friend WithEvents cmbNo As System.Windows.Forms.ComboBox
    Friend WithEvents btnRef As System.Windows.Forms.Button
    Friend WithEvents lblTitle03 As System.Windows.Forms.Label
    Friend WithEvents btnTryMusic As System.Windows.Forms.Button
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SENDTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAILTITLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WAVFILE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
