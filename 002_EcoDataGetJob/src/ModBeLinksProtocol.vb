Option Strict Off
Option Explicit On

''' <summary>
''' The data-collection device's connection and protocol settings (PROTOCOL.INI beside the exe).
''' </summary>
Module ModBeLinksProtocol
    Public Const GC_PROTOCOL_INIFILE As String = "PROTOCOL.INI"
    Public Const GC_EcoIniName As String = "ECODATA.INI"

    ' [COMSELECT] COM_TCP: True = LAN (TCP/IP), False = COM (RS-232C)
    Public G_TCP As Boolean = True
    ' [TCPIP]
    Public G_SendIP As String = "127.0.0.1"
    Public G_SendPortNo As Integer = 10001
    ' [RS232C]; data bits 8, no parity, one stop bit
    Public G_ConnectRS232C_Port As String = "COM1"
    Public G_RS232CBaudRate As Integer = 9600
    Public G_RS485BaudRate As Integer = 9600
    Public G_RS232CDataBits As Integer = 8
    Public G_RS232CParity As System.IO.Ports.Parity = System.IO.Ports.Parity.None
    Public G_RS232CStopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One
    ' [SPECIFIEDTIME]: job 0 none, 1 demand, 2 eco, 3 both; day range 0 none, 1 yesterday,
    ' 2 last month, 3 the 1st of last month to yesterday
    Public G_AutoCollectSelectJob As Integer = 0
    Public G_AutoCollectSelectDayRange As Integer = 0
    Public G_TIMESPECIFIED_HOURFR As Integer = 0
    Public G_TIMESPECIFIED_MINUFR As Integer = 0
    Public G_TIMESPECIFIED_HOURTO As Integer = 0
    Public G_TIMESPECIFIED_MINUTO As Integer = 0
    ' [PARAM]: reply timeout in 100 ms ticks, retries before a day is skipped, most skips
    Public G_Recv_TimeOut_Cnt As Integer = 30
    Public G_RecvData_RetryCntToSkip As Integer = 3
    Public G_RecvData_RetrySkipMaxCnt As Integer = 10
    ' [FOLDER]: the data files go to PARENT\ECOSUB
    Public G_BeLinksFile_ParentFolder As String = ""
    Public G_BeLinksFileECO_ParentSubFolder As String = "ECO"

    Public Sub DoInitBeLinksProtocol()
        Call DoReadCommSelect()
        Call DoReadLANSet()
        Call DoReadCOMSet()
        Call DoReadAutoDataGetSet()
        Call DoReadGetDataParaSet()
        Call DoReadBeLinksFolder()
    End Sub
End Module
