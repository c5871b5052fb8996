<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAutoReadSet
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmbAutoDayRange = New System.Windows.Forms.ComboBox()
        Me.cmbAuto = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMinuTo = New System.Windows.Forms.TextBox()
        Me.txtHourTo = New System.Windows.Forms.TextBox()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtMinuFr = New System.Windows.Forms.TextBox()
        Me.txtHourFr = New System.Windows.Forms.TextBox()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.txtNumKOKI = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(1, 292)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(160, 43)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(346, 292)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(154, 43)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.txtNumKOKI)
        Me.pnlMain.Controls.Add(Me.lbl04)
        Me.pnlMain.Controls.Add(Me.cmbAutoDayRange)
        Me.pnlMain.Controls.Add(Me.cmbAuto)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.txtMinuTo)
        Me.pnlMain.Controls.Add(Me.txtHourTo)
        Me.pnlMain.Controls.Add(Me.lbl13)
        Me.pnlMain.Controls.Add(Me.lbl12)
        Me.pnlMain.Controls.Add(Me.lbl11)
        Me.pnlMain.Controls.Add(Me.lbl03)
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.txtMinuFr)
        Me.pnlMain.Controls.Add(Me.txtHourFr)
        Me.pnlMain.Location = New System.Drawing.Point(2, 2)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(495, 289)
        Me.pnlMain.TabIndex = 0
        '
        'cmbAutoDayRange
        '
        Me.cmbAutoDayRange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoDayRange.FormattingEnabled = True
        Me.cmbAutoDayRange.Location = New System.Drawing.Point(192, 85)
        Me.cmbAutoDayRange.Name = "cmbAutoDayRange"
        Me.cmbAutoDayRange.Size = New System.Drawing.Size(280, 35)
        Me.cmbAutoDayRange.TabIndex = 1
        '
        'cmbAuto
        '
        Me.cmbAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuto.FormattingEnabled = True
        Me.cmbAuto.Location = New System.Drawing.Point(192, 30)
        Me.cmbAuto.Name = "cmbAuto"
        Me.cmbAuto.Size = New System.Drawing.Size(280, 35)
        Me.cmbAuto.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(451, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 27)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "分"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(364, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 27)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "時"
        '
        'txtMinuTo
        '
        Me.txtMinuTo.Location = New System.Drawing.Point(407, 185)
        Me.txtMinuTo.Name = "txtMinuTo"
        Me.txtMinuTo.Size = New System.Drawing.Size(42, 34)
        Me.txtMinuTo.TabIndex = 5
        Me.txtMinuTo.Text = "00"
        Me.txtMinuTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHourTo
        '
        Me.txtHourTo.Location = New System.Drawing.Point(321, 185)
        Me.txtHourTo.Name = "txtHourTo"
        Me.txtHourTo.Size = New System.Drawing.Size(42, 34)
        Me.txtHourTo.TabIndex = 4
        Me.txtHourTo.Text = "00"
        Me.txtHourTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl13.Location = New System.Drawing.Point(365, 150)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(40, 27)
        Me.lbl13.TabIndex = 7
        Me.lbl13.Text = "～"
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl12.Location = New System.Drawing.Point(321, 150)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(40, 27)
        Me.lbl12.TabIndex = 6
        Me.lbl12.Text = "分"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl11.Location = New System.Drawing.Point(236, 150)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(40, 27)
        Me.lbl11.TabIndex = 5
        Me.lbl11.Text = "時"
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl03.Location = New System.Drawing.Point(8, 150)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(124, 27)
        Me.lbl03.TabIndex = 4
        Me.lbl03.Text = "時間範囲"
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(6, 90)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(180, 27)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "自動取得範囲"
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(6, 35)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(180, 27)
        Me.lbl01.TabIndex = 2
        Me.lbl01.Text = "自動取得内容"
        '
        'txtMinuFr
        '
        Me.txtMinuFr.Location = New System.Drawing.Point(277, 145)
        Me.txtMinuFr.Name = "txtMinuFr"
        Me.txtMinuFr.Size = New System.Drawing.Size(42, 34)
        Me.txtMinuFr.TabIndex = 3
        Me.txtMinuFr.Text = "00"
        Me.txtMinuFr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHourFr
        '
        Me.txtHourFr.Location = New System.Drawing.Point(192, 145)
        Me.txtHourFr.Name = "txtHourFr"
        Me.txtHourFr.Size = New System.Drawing.Size(42, 34)
        Me.txtHourFr.TabIndex = 2
        Me.txtHourFr.Text = "00"
        Me.txtHourFr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl04.Location = New System.Drawing.Point(8, 235)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(96, 27)
        Me.lbl04.TabIndex = 12
        Me.lbl04.Text = "子機数"
        '
        'txtNumKOKI
        '
        Me.txtNumKOKI.Location = New System.Drawing.Point(192, 230)
        Me.txtNumKOKI.Name = "txtNumKOKI"
        Me.txtNumKOKI.Size = New System.Drawing.Size(57, 34)
        Me.txtNumKOKI.TabIndex = 6
        Me.txtNumKOKI.Text = "999"
        Me.txtNumKOKI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmAutoReadSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 27.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(500, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(7)
        Me.Name = "FrmAutoReadSet"
        Me.Text = "自動データ取得の設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtMinuFr As System.Windows.Forms.TextBox
    Friend WithEvents txtHourFr As System.Windows.Forms.TextBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents cmbAutoDayRange As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAuto As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMinuTo As System.Windows.Forms.TextBox
    Friend WithEvents txtHourTo As System.Windows.Forms.TextBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents txtNumKOKI As System.Windows.Forms.TextBox
    Friend WithEvents lbl04 As System.Windows.Forms.Label
End Class
