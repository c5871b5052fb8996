<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventList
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventList))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAILDATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAILTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EVENTDATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EVENTCONTENTS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JOB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbYear = New System.Windows.Forms.ComboBox()
        Me.lblTitle01 = New System.Windows.Forms.Label()
        Me.txtHint1 = New System.Windows.Forms.TextBox()
        Me.tmrOneTime = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.MAILDATE, Me.MAILTO, Me.EVENTDATE, Me.EVENTCONTENTS, Me.JOB})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(0, 1)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(760, 352)
        Me.DataGridView1.TabIndex = 56
        '
        'NO
        '
        Me.NO.HeaderText = "No"
        Me.NO.Name = "NO"
        Me.NO.Width = 40
        '
        'MAILDATE
        '
        Me.MAILDATE.HeaderText = "メール送信年月日時分"
        Me.MAILDATE.Name = "MAILDATE"
        Me.MAILDATE.Width = 140
        '
        'MAILTO
        '
        Me.MAILTO.HeaderText = "送信宛先"
        Me.MAILTO.Name = "MAILTO"
        Me.MAILTO.Width = 180
        '
        'EVENTDATE
        '
        Me.EVENTDATE.HeaderText = "イベント年月日"
        Me.EVENTDATE.Name = "EVENTDATE"
        Me.EVENTDATE.Width = 120
        '
        'EVENTCONTENTS
        '
        Me.EVENTCONTENTS.HeaderText = "イベント内容"
        Me.EVENTCONTENTS.Name = "EVENTCONTENTS"
        Me.EVENTCONTENTS.Width = 180
        '
        'JOB
        '
        Me.JOB.HeaderText = "ジョブ"
        Me.JOB.Name = "JOB"
        Me.JOB.Width = 200
        '
        'cmbYear
        '
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbYear.FormattingEnabled = True
        Me.cmbYear.Location = New System.Drawing.Point(4, 355)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(85, 32)
        Me.cmbYear.TabIndex = 57
        '
        'lblTitle01
        '
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle01.Location = New System.Drawing.Point(90, 358)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(39, 26)
        Me.lblTitle01.TabIndex = 58
        Me.lblTitle01.Text = "年"
        '
        'txtHint1
        '
        Me.txtHint1.BackColor = System.Drawing.Color.Yellow
        Me.txtHint1.Location = New System.Drawing.Point(180, 210)
        Me.txtHint1.Name = "txtHint1"
        Me.txtHint1.ReadOnly = True
        Me.txtHint1.Size = New System.Drawing.Size(367, 19)
        Me.txtHint1.TabIndex = 59
        Me.txtHint1.Text = "項目行をダブルクリックすることで該当イベントの削除を行うことが出来ます。"
        Me.txtHint1.Visible = False
        '
        'tmrOneTime
        '
        '
        'frmEventList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(761, 388)
        Me.Controls.Add(Me.txtHint1)
        Me.Controls.Add(Me.lblTitle01)
        Me.Controls.Add(Me.cmbYear)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEventList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "イベント情報"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAILDATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAILTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EVENTDATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EVENTCONTENTS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JOB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents txtHint1 As System.Windows.Forms.TextBox
    Friend WithEvents tmrOneTime As System.Windows.Forms.Timer
End Class
