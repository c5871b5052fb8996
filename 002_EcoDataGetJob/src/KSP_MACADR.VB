Option Explicit On

Imports System

Imports System.Net.NetworkInformation

Module KSP_MACADR

    Public KSDC_MACADR_MACCNT As Integer = 20
    Public JALDETRO_MACADRESS(KSDC_MACADR_MACCNT) As String
    Public JALDETRO_MACADRESS_Cnt As Integer = 0
    Public JALDETRO_MACADDRESS_INIFILE As String = "LIC.INI"

    Public Function KSPGetMacAddr() As String

        Dim strMacAddress As String = ""

        Dim nICs() As  _
            System.Net.NetworkInformation.NetworkInterface

        nICs = System.Net.NetworkInformation.NetworkInterface. _
            GetAllNetworkInterfaces

        JALDETRO_MACADRESS_Cnt = 0
        JALDETRO_MACADRESS(1) = ""
        For Each ic As System.Net.NetworkInformation.NetworkInterface In nICs
            If ic.OperationalStatus = OperationalStatus.Up Then
                Dim properties As IPInterfaceProperties = ic.GetIPProperties()
                Dim collectionUnicast As UnicastIPAddressInformationCollection = _
                properties.UnicastAddresses   ' アドレス
                For Each unicastAddress As UnicastIPAddressInformation In collectionUnicast
                Next

                Dim collectionGateway As GatewayIPAddressInformationCollection = _
                properties.GatewayAddresses   ' ゲートウェイ
                For Each gatewayAddress As GatewayIPAddressInformation In collectionGateway
                Next

                Dim address As PhysicalAddress = ic.GetPhysicalAddress()
                strMacAddress = address.ToString()

                If strMacAddress.Length <> 12 Then
                Else
                    If JALDETRO_MACADRESS_Cnt >= KSDC_MACADR_MACCNT Then
                    Else
                        JALDETRO_MACADRESS_Cnt = JALDETRO_MACADRESS_Cnt + 1
                        JALDETRO_MACADRESS(JALDETRO_MACADRESS_Cnt) = _
                               DoRetFormattedMACADR(strMacAddress)

                    End If

                End If
            End If
        Next

        If JALDETRO_MACADRESS_Cnt <= 0 Then
        Else
            Return KSPDoRetSelectedMACADR(1)
        End If

        Return ""

    End Function
    Public Function KSPDoRetSelectedMACADR(ByVal intNo As Integer) As String

        If intNo < 1 Or intNo > JALDETRO_MACADRESS_Cnt Then
            intNo = 1
        End If

        Dim mStr As String

        mStr = JALDETRO_MACADRESS(intNo)

        If mStr.Length = 17 Then
        Else
            mStr = ""
        End If

        Return mStr

    End Function
    Public Function DoRetFormattedMACADR(ByVal sMACADR As String) As String

        Dim sRet As String

        Try

            If sMACADR.Length <> 12 Then
                Return sMACADR
            End If

            sRet = sMACADR.Substring(0, 2) + "-" + sMACADR.Substring(2, 2) + _
                "-" + sMACADR.Substring(4, 2) + "-" + sMACADR.Substring(6, 2) + _
                 "-" + sMACADR.Substring(8, 2) + "-" + sMACADR.Substring(10, 2)

        Catch ex As Exception
            sRet = ""
        End Try

        Return sRet

    End Function
    Public Sub KSPSaveMacAddress(ByVal sFolder As String)

        If JALDETRO_MACADRESS_Cnt < 1 Then
            Exit Sub
        End If

        Dim sFileName As String = sFolder + "\" + JALDETRO_MACADDRESS_INIFILE
        Dim sKey As String = "MAC"
        Dim intCnt As Integer

        For intCnt = 1 To JALDETRO_MACADRESS_Cnt
            KSPDoSetIniString(sKey, "ADR" + intCnt.ToString("00"), _
                        DoRetFormattedMACADR(JALDETRO_MACADRESS(intCnt)), _
                            sFileName)
        Next

    End Sub
    Public Sub KSPSaveCryptHexMacAddress(ByVal sFolder As String, ByVal sCryptHexMAC As String)

        Dim sFileName As String = sFolder + "\" + JALDETRO_MACADDRESS_INIFILE
        Dim sKey As String = "SYSTEM"

        KSPDoSetIniString(sKey, "KEY", sCryptHexMAC + KSPToday2, sFileName)

    End Sub

End Module
