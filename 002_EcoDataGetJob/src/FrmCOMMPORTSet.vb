''' <summary>The device's COM port and the RS-232C and RS485 speeds.</summary>
Public Class FrmCOMMPORTSet
    ''' <summary>
    ''' Both speed boxes get this same list. A saved speed that is not in it leaves its box with no
    ''' selection, and OK then refuses until the user picks one.
    ''' </summary>
    Private ReadOnly Loc_BaudRates() As Integer = {1200, 2400, 4800, 9600, 19200, 38400, 57600, 115200}

    Private Sub FrmCOMMPORTSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        ' COM1..COM16 are always offered, present or not. The ports the system reports come next,
        ' each added only if not already listed.
        For i As Integer = 1 To 16
            Me.cmbPort.Items.Add("COM" & i.ToString)
        Next
        For Each sPort As String In System.IO.Ports.SerialPort.GetPortNames()
            If Not Me.cmbPort.Items.Contains(sPort) Then
                Me.cmbPort.Items.Add(sPort)
            End If
        Next
        ' The saved port is added when it is missing, so that the selection below can still find
        ' it.
        If Not Me.cmbPort.Items.Contains(G_ConnectRS232C_Port) Then
            Me.cmbPort.Items.Add(G_ConnectRS232C_Port)
        End If
        Me.cmbPort.SelectedItem = G_ConnectRS232C_Port
        For Each iRate As Integer In Loc_BaudRates
            Me.cmbBaudRate.Items.Add(iRate.ToString)
            Me.cmbRS485BaudRate.Items.Add(iRate.ToString)
        Next
        Me.cmbBaudRate.SelectedItem = G_RS232CBaudRate.ToString
        Me.cmbRS485BaudRate.SelectedItem = G_RS485BaudRate.ToString
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: port, then RS-232C speed, then RS485 speed. The first box with
    ''' no selected item shows the message, gets focus and returns -1. The globals change only after
    ''' all three pass, and then 0 is returned.
    ''' </summary>
    Private Function DoGetScreenData() As Integer
        DoGetScreenData = -1
        If Me.cmbPort.SelectedIndex < 0 Then
            DoDispErr1()
            Me.cmbPort.Focus()
            Exit Function
        End If
        If Me.cmbBaudRate.SelectedIndex < 0 Then
            DoDispErr1()
            Me.cmbBaudRate.Focus()
            Exit Function
        End If
        If Me.cmbRS485BaudRate.SelectedIndex < 0 Then
            DoDispErr1()
            Me.cmbRS485BaudRate.Focus()
            Exit Function
        End If

        G_ConnectRS232C_Port = Me.cmbPort.Text
        ' The listed text "19200" gives 19200 through Val.
        G_RS232CBaudRate = Val(Me.cmbBaudRate.Text)
        G_RS485BaudRate = Val(Me.cmbRS485BaudRate.Text)
        Return 0
    End Function

    Private Sub DoDispErr1()
        MsgBox("正しい値を入れてください。", MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If
        ' Saving happens only after validation passes; on -1 the form stays open with the old
        ' settings kept.
        Call DoSaveCOMSet()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
