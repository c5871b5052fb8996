<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCommSelect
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
        Me.rdoLAN = New System.Windows.Forms.RadioButton()
        Me.rdoCOM = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rdoLAN
        '
        Me.rdoLAN.Location = New System.Drawing.Point(20, 20)
        Me.rdoLAN.Name = "rdoLAN"
        Me.rdoLAN.Size = New System.Drawing.Size(260, 30)
        Me.rdoLAN.TabIndex = 0
        Me.rdoLAN.Text = "LAN (TCP/IP)"
        '
        'rdoCOM
        '
        Me.rdoCOM.Location = New System.Drawing.Point(20, 60)
        Me.rdoCOM.Name = "rdoCOM"
        Me.rdoCOM.Size = New System.Drawing.Size(260, 30)
        Me.rdoCOM.TabIndex = 1
        Me.rdoCOM.Text = "COM (RS-232C)"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(10, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(190, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 40)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "登録"
        '
        'FrmCommSelect
        '
        Me.ClientSize = New System.Drawing.Size(320, 170)
        Me.Controls.Add(Me.rdoLAN)
        Me.Controls.Add(Me.rdoCOM)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCommSelect"
        Me.Text = "LAN/COM選択"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdoLAN As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCOM As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
