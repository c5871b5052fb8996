<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGetDataParaSet
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtTimeOut = New System.Windows.Forms.TextBox()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.txtRetryCntToSkip = New System.Windows.Forms.TextBox()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.txtRetrySkipMaxCnt = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl01
        '
        Me.lbl01.Location = New System.Drawing.Point(10, 23)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(200, 20)
        Me.lbl01.TabIndex = 0
        Me.lbl01.Text = "タイムアウト時間(秒)"
        '
        'txtTimeOut
        '
        Me.txtTimeOut.Location = New System.Drawing.Point(220, 20)
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.Size = New System.Drawing.Size(80, 25)
        Me.txtTimeOut.TabIndex = 1
        '
        'lbl02
        '
        Me.lbl02.Location = New System.Drawing.Point(10, 63)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(200, 20)
        Me.lbl02.TabIndex = 2
        Me.lbl02.Text = "スキップまでのリトライ数"
        '
        'txtRetryCntToSkip
        '
        Me.txtRetryCntToSkip.Location = New System.Drawing.Point(220, 60)
        Me.txtRetryCntToSkip.Name = "txtRetryCntToSkip"
        Me.txtRetryCntToSkip.Size = New System.Drawing.Size(80, 25)
        Me.txtRetryCntToSkip.TabIndex = 3
        '
        'lbl03
        '
        Me.lbl03.Location = New System.Drawing.Point(10, 103)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(200, 20)
        Me.lbl03.TabIndex = 4
        Me.lbl03.Text = "スキップMax数"
        '
        'txtRetrySkipMaxCnt
        '
        Me.txtRetrySkipMaxCnt.Location = New System.Drawing.Point(220, 100)
        Me.txtRetrySkipMaxCnt.Name = "txtRetrySkipMaxCnt"
        Me.txtRetrySkipMaxCnt.Size = New System.Drawing.Size(80, 25)
        Me.txtRetrySkipMaxCnt.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(10, 160)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 40)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(230, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 40)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "登録"
        '
        'FrmGetDataParaSet
        '
        Me.ClientSize = New System.Drawing.Size(360, 210)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.txtTimeOut)
        Me.Controls.Add(Me.lbl02)
        Me.Controls.Add(Me.txtRetryCntToSkip)
        Me.Controls.Add(Me.lbl03)
        Me.Controls.Add(Me.txtRetrySkipMaxCnt)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGetDataParaSet"
        Me.Text = "通信基本設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents txtRetryCntToSkip As System.Windows.Forms.TextBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents txtRetrySkipMaxCnt As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
