<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCOMMPORTSet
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
        Me.cmbPort = New System.Windows.Forms.ComboBox()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.cmbRS485BaudRate = New System.Windows.Forms.ComboBox()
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
        Me.lbl01.Text = "COMポート"
        '
        'cmbPort
        '
        Me.cmbPort.Location = New System.Drawing.Point(130, 20)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(170, 25)
        Me.cmbPort.TabIndex = 1
        Me.cmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lbl02
        '
        Me.lbl02.Location = New System.Drawing.Point(10, 63)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(110, 20)
        Me.lbl02.TabIndex = 2
        Me.lbl02.Text = "通信スピード"
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.Location = New System.Drawing.Point(130, 60)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(170, 25)
        Me.cmbBaudRate.TabIndex = 3
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lbl03
        '
        Me.lbl03.Location = New System.Drawing.Point(10, 103)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(110, 20)
        Me.lbl03.TabIndex = 4
        Me.lbl03.Text = "RS485スピード"
        '
        'cmbRS485BaudRate
        '
        Me.cmbRS485BaudRate.Location = New System.Drawing.Point(130, 100)
        Me.cmbRS485BaudRate.Name = "cmbRS485BaudRate"
        Me.cmbRS485BaudRate.Size = New System.Drawing.Size(170, 25)
        Me.cmbRS485BaudRate.TabIndex = 5
        Me.cmbRS485BaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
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
        Me.btnOK.Location = New System.Drawing.Point(190, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 40)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "登録"
        '
        'FrmCOMMPORTSet
        '
        Me.ClientSize = New System.Drawing.Size(320, 210)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.cmbPort)
        Me.Controls.Add(Me.lbl02)
        Me.Controls.Add(Me.cmbBaudRate)
        Me.Controls.Add(Me.lbl03)
        Me.Controls.Add(Me.cmbRS485BaudRate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCOMMPORTSet"
        Me.Text = "COM設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents cmbRS485BaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
