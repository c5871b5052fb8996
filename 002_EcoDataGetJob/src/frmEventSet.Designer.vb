<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventSet))
        Me.tbxAlmDateY = New System.Windows.Forms.TextBox
        Me.btnSetEvent = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbxEventTimeM = New System.Windows.Forms.TextBox
        Me.tbxEventTimeH = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.tbxEventDateD = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tbxEventDateM = New System.Windows.Forms.TextBox
        Me.tbxEventDateY = New System.Windows.Forms.TextBox
        Me.btnDetail = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTitle01 = New System.Windows.Forms.Label
        Me.lblTitle03 = New System.Windows.Forms.Label
        Me.tbxAlmBODY = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbxAlmTimeM = New System.Windows.Forms.TextBox
        Me.tbxAlmTimeH = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbxAlmDateD = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbxAlmDateM = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHint = New System.Windows.Forms.Label
        Me.btnRef = New System.Windows.Forms.Button
        Me.txtJob = New System.Windows.Forms.TextBox
        Me.lblTitle11 = New System.Windows.Forms.Label
        Me.txtSendTo03 = New System.Windows.Forms.TextBox
        Me.txtSendTo02 = New System.Windows.Forms.TextBox
        Me.txtSendTo01 = New System.Windows.Forms.TextBox
        Me.lblTitle10 = New System.Windows.Forms.Label
        Me.btnTestSend = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbxAlmDateY
        '
        Me.tbxAlmDateY.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmDateY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmDateY.Location = New System.Drawing.Point(103, 3)
        Me.tbxAlmDateY.Name = "tbxAlmDateY"
        Me.tbxAlmDateY.Size = New System.Drawing.Size(50, 26)
        Me.tbxAlmDateY.TabIndex = 1
        Me.tbxAlmDateY.Text = "YYYY"
        Me.tbxAlmDateY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSetEvent
        '
        Me.btnSetEvent.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSetEvent.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetEvent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSetEvent.Location = New System.Drawing.Point(369, 102)
        Me.btnSetEvent.Name = "btnSetEvent"
        Me.btnSetEvent.Size = New System.Drawing.Size(118, 38)
        Me.btnSetEvent.TabIndex = 12
        Me.btnSetEvent.Text = "登録"
        Me.btnSetEvent.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.tbxEventTimeM)
        Me.Panel2.Controls.Add(Me.tbxEventTimeH)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.tbxEventDateD)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.tbxEventDateM)
        Me.Panel2.Controls.Add(Me.tbxEventDateY)
        Me.Panel2.Controls.Add(Me.btnDetail)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.lblTitle01)
        Me.Panel2.Controls.Add(Me.lblTitle03)
        Me.Panel2.Controls.Add(Me.tbxAlmBODY)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.tbxAlmTimeM)
        Me.Panel2.Controls.Add(Me.tbxAlmTimeH)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.tbxAlmDateD)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.tbxAlmDateM)
        Me.Panel2.Controls.Add(Me.tbxAlmDateY)
        Me.Panel2.Controls.Add(Me.btnSetEvent)
        Me.Panel2.Location = New System.Drawing.Point(4, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(495, 150)
        Me.Panel2.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(390, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 16)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "分"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(332, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 16)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "時"
        '
        'tbxEventTimeM
        '
        Me.tbxEventTimeM.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbxEventTimeM.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxEventTimeM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxEventTimeM.Location = New System.Drawing.Point(358, 35)
        Me.tbxEventTimeM.Name = "tbxEventTimeM"
        Me.tbxEventTimeM.Size = New System.Drawing.Size(30, 26)
        Me.tbxEventTimeM.TabIndex = 10
        Me.tbxEventTimeM.Text = "MM"
        Me.tbxEventTimeM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbxEventTimeH
        '
        Me.tbxEventTimeH.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbxEventTimeH.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxEventTimeH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxEventTimeH.Location = New System.Drawing.Point(299, 35)
        Me.tbxEventTimeH.Name = "tbxEventTimeH"
        Me.tbxEventTimeH.Size = New System.Drawing.Size(30, 26)
        Me.tbxEventTimeH.TabIndex = 9
        Me.tbxEventTimeH.Text = "HH"
        Me.tbxEventTimeH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(271, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "日"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(213, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 16)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "月"
        '
        'tbxEventDateD
        '
        Me.tbxEventDateD.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbxEventDateD.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxEventDateD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxEventDateD.Location = New System.Drawing.Point(238, 35)
        Me.tbxEventDateD.Name = "tbxEventDateD"
        Me.tbxEventDateD.Size = New System.Drawing.Size(30, 26)
        Me.tbxEventDateD.TabIndex = 8
        Me.tbxEventDateD.Text = "DD"
        Me.tbxEventDateD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(154, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "年"
        '
        'tbxEventDateM
        '
        Me.tbxEventDateM.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbxEventDateM.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxEventDateM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxEventDateM.Location = New System.Drawing.Point(180, 35)
        Me.tbxEventDateM.Name = "tbxEventDateM"
        Me.tbxEventDateM.Size = New System.Drawing.Size(30, 26)
        Me.tbxEventDateM.TabIndex = 7
        Me.tbxEventDateM.Text = "MM"
        Me.tbxEventDateM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbxEventDateY
        '
        Me.tbxEventDateY.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbxEventDateY.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxEventDateY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxEventDateY.Location = New System.Drawing.Point(103, 35)
        Me.tbxEventDateY.Name = "tbxEventDateY"
        Me.tbxEventDateY.Size = New System.Drawing.Size(50, 26)
        Me.tbxEventDateY.TabIndex = 6
        Me.tbxEventDateY.Text = "YYYY"
        Me.tbxEventDateY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.btnCancel.Location = New System.Drawing.Point(197, 102)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(118, 38)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "ｷｬﾝｾﾙ"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "ｲﾍﾞﾝﾄタイム"
        '
        'lblTitle01
        '
        Me.lblTitle01.AutoSize = True
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle01.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(86, 16)
        Me.lblTitle01.TabIndex = 15
        Me.lblTitle01.Text = "送信タイム"
        '
        'lblTitle03
        '
        Me.lblTitle03.AutoSize = True
        Me.lblTitle03.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle03.Location = New System.Drawing.Point(7, 72)
        Me.lblTitle03.Name = "lblTitle03"
        Me.lblTitle03.Size = New System.Drawing.Size(42, 16)
        Me.lblTitle03.TabIndex = 14
        Me.lblTitle03.Text = "内容"
        '
        'tbxAlmBODY
        '
        Me.tbxAlmBODY.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmBODY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmBODY.Location = New System.Drawing.Point(103, 67)
        Me.tbxAlmBODY.MaxLength = 30
        Me.tbxAlmBODY.Name = "tbxAlmBODY"
        Me.tbxAlmBODY.Size = New System.Drawing.Size(383, 26)
        Me.tbxAlmBODY.TabIndex = 11
        Me.tbxAlmBODY.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(390, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "分"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(332, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "時"
        '
        'tbxAlmTimeM
        '
        Me.tbxAlmTimeM.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmTimeM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmTimeM.Location = New System.Drawing.Point(358, 3)
        Me.tbxAlmTimeM.Name = "tbxAlmTimeM"
        Me.tbxAlmTimeM.Size = New System.Drawing.Size(30, 26)
        Me.tbxAlmTimeM.TabIndex = 5
        Me.tbxAlmTimeM.Text = "MM"
        Me.tbxAlmTimeM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbxAlmTimeH
        '
        Me.tbxAlmTimeH.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmTimeH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmTimeH.Location = New System.Drawing.Point(299, 3)
        Me.tbxAlmTimeH.Name = "tbxAlmTimeH"
        Me.tbxAlmTimeH.Size = New System.Drawing.Size(30, 26)
        Me.tbxAlmTimeH.TabIndex = 4
        Me.tbxAlmTimeH.Text = "HH"
        Me.tbxAlmTimeH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(271, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "日"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(213, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "月"
        '
        'tbxAlmDateD
        '
        Me.tbxAlmDateD.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmDateD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmDateD.Location = New System.Drawing.Point(238, 3)
        Me.tbxAlmDateD.Name = "tbxAlmDateD"
        Me.tbxAlmDateD.Size = New System.Drawing.Size(30, 26)
        Me.tbxAlmDateD.TabIndex = 3
        Me.tbxAlmDateD.Text = "DD"
        Me.tbxAlmDateD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(154, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "年"
        '
        'tbxAlmDateM
        '
        Me.tbxAlmDateM.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tbxAlmDateM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbxAlmDateM.Location = New System.Drawing.Point(180, 3)
        Me.tbxAlmDateM.Name = "tbxAlmDateM"
        Me.tbxAlmDateM.Size = New System.Drawing.Size(30, 26)
        Me.tbxAlmDateM.TabIndex = 2
        Me.tbxAlmDateM.Text = "MM"
        Me.tbxAlmDateM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblHint)
        Me.Panel1.Controls.Add(Me.btnRef)
        Me.Panel1.Controls.Add(Me.txtJob)
        Me.Panel1.Controls.Add(Me.lblTitle11)
        Me.Panel1.Controls.Add(Me.txtSendTo03)
        Me.Panel1.Controls.Add(Me.txtSendTo02)
        Me.Panel1.Controls.Add(Me.txtSendTo01)
        Me.Panel1.Controls.Add(Me.lblTitle10)
        Me.Panel1.Controls.Add(Me.btnTestSend)
        Me.Panel1.Location = New System.Drawing.Point(4, 165)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(494, 118)
        Me.Panel1.TabIndex = 20
        '
        'lblHint
        '
        Me.lblHint.AutoSize = True
        Me.lblHint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHint.Location = New System.Drawing.Point(64, 79)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(179, 12)
        Me.lblHint.TabIndex = 28
        Me.lblHint.Text = "ドラッグアンドドロップで指定できます。"
        Me.lblHint.Visible = False
        '
        'btnRef
        '
        Me.btnRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRef.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRef.ForeColor = System.Drawing.Color.Silver
        Me.btnRef.Location = New System.Drawing.Point(439, 88)
        Me.btnRef.Name = "btnRef"
        Me.btnRef.Size = New System.Drawing.Size(50, 26)
        Me.btnRef.TabIndex = 27
        Me.btnRef.Text = "参照"
        Me.btnRef.UseVisualStyleBackColor = False
        '
        'txtJob
        '
        Me.txtJob.AllowDrop = True
        Me.txtJob.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJob.Location = New System.Drawing.Point(58, 91)
        Me.txtJob.Name = "txtJob"
        Me.txtJob.Size = New System.Drawing.Size(382, 19)
        Me.txtJob.TabIndex = 26
        '
        'lblTitle11
        '
        Me.lblTitle11.AutoSize = True
        Me.lblTitle11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle11.Location = New System.Drawing.Point(7, 93)
        Me.lblTitle11.Name = "lblTitle11"
        Me.lblTitle11.Size = New System.Drawing.Size(49, 16)
        Me.lblTitle11.TabIndex = 25
        Me.lblTitle11.Text = "ジョブ"
        '
        'txtSendTo03
        '
        Me.txtSendTo03.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSendTo03.Location = New System.Drawing.Point(103, 56)
        Me.txtSendTo03.MaxLength = 30
        Me.txtSendTo03.Name = "txtSendTo03"
        Me.txtSendTo03.Size = New System.Drawing.Size(383, 23)
        Me.txtSendTo03.TabIndex = 23
        Me.txtSendTo03.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'txtSendTo02
        '
        Me.txtSendTo02.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSendTo02.Location = New System.Drawing.Point(103, 31)
        Me.txtSendTo02.MaxLength = 30
        Me.txtSendTo02.Name = "txtSendTo02"
        Me.txtSendTo02.Size = New System.Drawing.Size(383, 23)
        Me.txtSendTo02.TabIndex = 22
        Me.txtSendTo02.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'txtSendTo01
        '
        Me.txtSendTo01.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTo01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSendTo01.Location = New System.Drawing.Point(103, 6)
        Me.txtSendTo01.MaxLength = 30
        Me.txtSendTo01.Name = "txtSendTo01"
        Me.txtSendTo01.Size = New System.Drawing.Size(383, 23)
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
        Me.btnTestSend.Location = New System.Drawing.Point(5, 34)
        Me.btnTestSend.Name = "btnTestSend"
        Me.btnTestSend.Size = New System.Drawing.Size(77, 31)
        Me.btnTestSend.TabIndex = 24
        Me.btnTestSend.Text = "送信ﾃｽﾄ"
        Me.btnTestSend.UseVisualStyleBackColor = False
        '
        'frmEventSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(501, 285)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEventSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "イベント登録"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbxAlmDateY As System.Windows.Forms.TextBox
    Friend WithEvents btnSetEvent As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle03 As System.Windows.Forms.Label
    Friend WithEvents tbxAlmBODY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbxAlmTimeM As System.Windows.Forms.TextBox
    Friend WithEvents tbxAlmTimeH As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbxAlmDateD As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbxAlmDateM As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSendTo03 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo02 As System.Windows.Forms.TextBox
    Friend WithEvents txtSendTo01 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle10 As System.Windows.Forms.Label
    Friend WithEvents btnTestSend As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbxEventTimeM As System.Windows.Forms.TextBox
    Friend WithEvents tbxEventTimeH As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbxEventDateD As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbxEventDateM As System.Windows.Forms.TextBox
    Friend WithEvents tbxEventDateY As System.Windows.Forms.TextBox
    Friend WithEvents btnRef As System.Windows.Forms.Button
    Friend WithEvents txtJob As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle11 As System.Windows.Forms.Label
    Friend WithEvents lblHint As System.Windows.Forms.Label
End Class
