<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetMenuJob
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSetMenuJob))
        Me.lblTitle01 = New System.Windows.Forms.Label()
        Me.lblTitle02 = New System.Windows.Forms.Label()
        Me.lbltitle03 = New System.Windows.Forms.Label()
        Me.cmbNo = New System.Windows.Forms.ComboBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.btnRef = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSET = New System.Windows.Forms.Button()
        Me.txtJob = New System.Windows.Forms.TextBox()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TITLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LAUNCHERJOB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle01
        '
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.White
        Me.lblTitle01.Location = New System.Drawing.Point(10, 20)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(61, 17)
        Me.lblTitle01.TabIndex = 0
        Me.lblTitle01.Text = "メニューNo"
        '
        'lblTitle02
        '
        Me.lblTitle02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle02.ForeColor = System.Drawing.Color.White
        Me.lblTitle02.Location = New System.Drawing.Point(10, 50)
        Me.lblTitle02.Name = "lblTitle02"
        Me.lblTitle02.Size = New System.Drawing.Size(64, 17)
        Me.lblTitle02.TabIndex = 1
        Me.lblTitle02.Text = "タイトル"
        '
        'lbltitle03
        '
        Me.lbltitle03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbltitle03.ForeColor = System.Drawing.Color.White
        Me.lbltitle03.Location = New System.Drawing.Point(10, 80)
        Me.lbltitle03.Name = "lbltitle03"
        Me.lbltitle03.Size = New System.Drawing.Size(61, 17)
        Me.lbltitle03.TabIndex = 2
        Me.lbltitle03.Text = "ジョブ"
        '
        'cmbNo
        '
        Me.cmbNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbNo.FormattingEnabled = True
        Me.cmbNo.Location = New System.Drawing.Point(70, 15)
        Me.cmbNo.Name = "cmbNo"
        Me.cmbNo.Size = New System.Drawing.Size(84, 21)
        Me.cmbNo.TabIndex = 3
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTitle.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTitle.Location = New System.Drawing.Point(70, 45)
        Me.txtTitle.MaxLength = 12
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(215, 20)
        Me.txtTitle.TabIndex = 4
        Me.txtTitle.Text = "１２３４５６７８９０１２３４５"
        '
        'btnRef
        '
        Me.btnRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRef.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRef.Location = New System.Drawing.Point(466, 98)
        Me.btnRef.Name = "btnRef"
        Me.btnRef.Size = New System.Drawing.Size(63, 29)
        Me.btnRef.TabIndex = 6
        Me.btnRef.Text = "参照"
        Me.btnRef.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Blue
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(14, 142)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(145, 37)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSET
        '
        Me.btnSET.BackColor = System.Drawing.Color.Red
        Me.btnSET.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSET.ForeColor = System.Drawing.Color.White
        Me.btnSET.Location = New System.Drawing.Point(385, 142)
        Me.btnSET.Name = "btnSET"
        Me.btnSET.Size = New System.Drawing.Size(145, 37)
        Me.btnSET.TabIndex = 8
        Me.btnSET.Text = "登 録"
        Me.btnSET.UseVisualStyleBackColor = False
        '
        'txtJob
        '
        Me.txtJob.AllowDrop = True
        Me.txtJob.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJob.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJob.Location = New System.Drawing.Point(70, 77)
        Me.txtJob.MaxLength = 260
        Me.txtJob.Name = "txtJob"
        Me.txtJob.Size = New System.Drawing.Size(459, 20)
        Me.txtJob.TabIndex = 10
        Me.txtJob.Text = "123456789012345678901234567890"
        '
        'lblHint
        '
        Me.lblHint.AutoSize = True
        Me.lblHint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHint.Location = New System.Drawing.Point(85, 98)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(179, 12)
        Me.lblHint.TabIndex = 11
        Me.lblHint.Text = "ドラッグアンドドロップで指定できます。"
        Me.lblHint.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Gray
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.TITLE, Me.LAUNCHERJOB})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(2, 197)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(570, 229)
        Me.DataGridView1.TabIndex = 55
        '
        'NO
        '
        Me.NO.HeaderText = "No"
        Me.NO.Name = "NO"
        Me.NO.Width = 40
        '
        'TITLE
        '
        Me.TITLE.HeaderText = "メニュータイトル"
        Me.TITLE.Name = "TITLE"
        Me.TITLE.Width = 170
        '
        'LAUNCHERJOB
        '
        Me.LAUNCHERJOB.HeaderText = "ジョブ"
        Me.LAUNCHERJOB.Name = "LAUNCHERJOB"
        Me.LAUNCHERJOB.Width = 400
        '
        'FrmSetMenuJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(574, 429)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.txtJob)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSET)
        Me.Controls.Add(Me.btnRef)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.cmbNo)
        Me.Controls.Add(Me.lbltitle03)
        Me.Controls.Add(Me.lblTitle02)
        Me.Controls.Add(Me.lblTitle01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetMenuJob"
        Me.Text = "メニュージョブの設定"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents lblTitle02 As System.Windows.Forms.Label
    Friend WithEvents lbltitle03 As System.Windows.Forms.Label
    Friend WithEvents cmbNo As System.Windows.Forms.ComboBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnRef As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSET As System.Windows.Forms.Button
    Friend WithEvents txtJob As System.Windows.Forms.TextBox
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TITLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LAUNCHERJOB As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
