<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLANSet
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
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.txtPortNo = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl01
        '
        Me.lbl01.Location = New System.Drawing.Point(10, 23)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(110, 20)
        Me.lbl01.TabIndex = 0
        Me.lbl01.Text = "IPアドレス"
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(130, 20)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(170, 25)
        Me.txtIP.TabIndex = 1
        '
        'lbl02
        '
        Me.lbl02.Location = New System.Drawing.Point(10, 63)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(110, 20)
        Me.lbl02.TabIndex = 2
        Me.lbl02.Text = "ポート番号"
        '
        'txtPortNo
        '
        Me.txtPortNo.Location = New System.Drawing.Point(130, 60)
        Me.txtPortNo.Name = "txtPortNo"
        Me.txtPortNo.Size = New System.Drawing.Size(80, 25)
        Me.txtPortNo.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(10, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 40)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(190, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 40)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "登録"
        '
        'FrmLANSet
        '
        Me.ClientSize = New System.Drawing.Size(320, 170)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.lbl02)
        Me.Controls.Add(Me.txtPortNo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLANSet"
        Me.Text = "LAN設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents txtPortNo As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
