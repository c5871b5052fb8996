' Licensing state kept in module globals. DoLicenceInit reads an encrypted string from LIC.INI in
' G_MyPath, has an external process decrypt it, and splits the result into a 17-character MAC and
' a license number. DoLicenseCheck must follow it: it matches that MAC against the
' JALDETRO_MACADRESS table and tests the number's bits against an application code. The flags it
' sets drive DoLicenseDOFUNCCHECK, DoLicenseCANDOFUNC and the title bar text. Option items use a
' separate hex scheme bound to adapter 0's MAC: DoCryptMACOption produces the text and
' DoLicenceInitOption verifies it.
Option Strict Off
Option Explicit On

Module ModLicense

    ''' <summary>
    ''' Any nonzero value makes the gate functions pass; DoLicenseCheck resets it to 0 and sets 1 on
    ''' a MAC match.
    ''' </summary>
    Public G_HaveLicense As Integer = 0
    Public G_HaveMailLicense As Integer = 0
    Public GC_NOLICENSE_MSG As String = "試用期限が過ぎているため実行できません。"

    ''' <summary>
    ''' Unlicensed use passes the gates only while Val(KSPToday2()) is below this constant.
    ''' </summary>
    Private Const C_LIMIT_FOR_TRIALVER As Integer = 20180930
    Public Const GC_LIC_INIFILE As String = "LIC.INI"
    Private Const C_CRYPT_PROCESS As String = "CryptDeCrypt32.exe"
    Public Const GC_LICENSEMINLEN As Integer = 17
    Public Const GC_AESMAC_FILENAME As String = "MAC.TXT"
#Region "---------オプション用　（開発中）"

    Public G_LastDayAutoRecvOPTION1 As Integer = 0      '日計自動収録許可
    Public G_LastMonAutoRecvOPTION2 As Integer = 0      '月計自動収録許可
#End Region


    ' ----[πDEBUG]-------------------------------------------------------------
    '   名称:   DoLicenceInit
    '   機能:   ライセンス情報の暗号化文字列の初期化処理
    '   備考:   
    ' ----[πDEBUG]-------------------------------------------------------------
    Public G_Lic As String = ""
    Public G_LicensedMAC As String = ""
    Public G_LicensedNo As Integer = 0      'ライセンス

    Public GC_LICENSE_BUNRUI1 As Integer = 1
    Public GC_LICENSE_BUNRUI5 As Integer = 5
    Public GC_LICENSE_BUNRUI9 As Integer = 9

    ''' <summary>
    ''' Each code is 5000 plus one bit value, e.g. 5004 is bit 4 and 9096 is bit 4096.
    ''' DoLicenseCheck subtracts 5000 from both sides and ANDs them, and 5000 itself grants every
    ''' application.
    ''' </summary>
    Public GC_APPLI_LICENSE_AL As Integer = 5000
    Public GC_APPLI_LICENSE_01ECS As Integer = 5001
    Public GC_APPLI_LICENSE_02DMV As Integer = 5002
    Public GC_APPLI_LICENSE_03ECV As Integer = 5004
    Public GC_APPLI_LICENSE_04ARD As Integer = 5008
    Public GC_APPLI_LICENSE_05NTM As Integer = 5016
    Public GC_APPLI_LICENSE_06PLS As Integer = 5032
    Public GC_APPLI_LICENSE_07Resv01 As Integer = 5064
    Public GC_APPLI_LICENSE_08Resv02 As Integer = 5128
    Public GC_APPLI_LICENSE_09Resv03 As Integer = 5256
    Public GC_APPLI_LICENSE_10Resv04 As Integer = 5512
    Public GC_APPLI_LICENSE_11Resv05 As Integer = 6024
    Public GC_APPLI_LICENSE_13MAIL As Integer = 9096

    Public GC_LICENSE_NONMSGBOX As Integer = 0
    Public GC_LICENSE_USEMSGBOX As Integer = 1
    Public G_License_UseMsgBox_FLag As Integer = GC_LICENSE_USEMSGBOX

    ''' <summary>
    ''' The decrypted length decides the split. Under 17 clears the MAC, and exactly 17 keeps it and
    ''' leaves G_LicensedNo unchanged. 18 to 21 takes the tail as the number, e.g. 17 MAC characters
    ''' plus "5003" give 5003. 22 or more sets the number to 0, which DoLicenseCheck rejects as
    ''' below 5000.
    ''' </summary>
    Public Sub DoLicenceInit()
        Dim sAESMacAdr As String
        Call DoLicenceInitDefault()
        G_License_UseMsgBox_FLag = GC_LICENSE_USEMSGBOX
        G_LicensedMAC = ""
        G_HaveLicense = 0   '0:無ライセンス　1:各テーブル追加処理時に"*LICNUMBER"で要チェック
        sAESMacAdr = DoDecryptMAC(G_Lic)
        If sAESMacAdr.Length < GC_LICENSEMINLEN Then
            G_LicensedMAC = ""
        Else
            If sAESMacAdr.Length = GC_LICENSEMINLEN Then
                G_LicensedMAC = sAESMacAdr
            Else
                G_LicensedMAC = sAESMacAdr.Substring(0, GC_LICENSEMINLEN)
                If sAESMacAdr.Length <= 21 Then     'Licensenoの桁数は４桁まで
                    G_LicensedNo = Val(sAESMacAdr.Substring(GC_LICENSEMINLEN, sAESMacAdr.Length - GC_LICENSEMINLEN))
                Else
                    G_LicensedNo = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' G_Lic itself is passed as the default, so a missing SYSTEM/LIC key leaves it unchanged.
    ''' </summary>
    Private Sub DoLicenceInitDefault()
        Dim wk_inifile As String
        Dim wk_Section As String

        wk_inifile = G_MyPath & "\" & GC_LIC_INIFILE
        wk_Section = "SYSTEM"
        G_Lic = KSPDoGetIniString(wk_Section, "LIC", G_Lic, wk_inifile)
    End Sub

#Region "---------オプションアイテム"
    ''' <summary>
    ''' Each non-empty ITEM1 or ITEM2 entry is verified against this machine by DoRetOptionLicense;
    ''' an empty one switches the option off.
    ''' </summary>
    Public Sub DoLicenceInitOption()
        Dim wk_inifile As String
        Dim wk_Section As String
        Dim wk_defstr As String
        Dim sOptItem1 As String
        Dim sOptItem2 As String
        Dim sOptItem3 As String
        Dim intOption As Integer

        wk_inifile = G_MyPath & "\" & GC_LIC_INIFILE
        wk_Section = "ITEM"
        wk_defstr = ""
        sOptItem1 = KSPDoGetIniString(wk_Section, "ITEM1", wk_defstr, wk_inifile)
        sOptItem2 = KSPDoGetIniString(wk_Section, "ITEM2", wk_defstr, wk_inifile)
        sOptItem3 = KSPDoGetIniString(wk_Section, "ITEM3", wk_defstr, wk_inifile)

        If sOptItem1 = "" Then
            G_LastDayAutoRecvOPTION1 = 0
        Else
            intOption = 1
            G_LastDayAutoRecvOPTION1 = DoRetOptionLicense(intOption, sOptItem1)
        End If

        If sOptItem2 = "" Then
            G_LastMonAutoRecvOPTION2 = 0
        Else
            intOption = 2
            G_LastMonAutoRecvOPTION2 = DoRetOptionLicense(intOption, sOptItem2)
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 only when sWork hex-decrypts to adapter 0's MAC plus "ITEM" and the two-digit
    ''' option number, which is the text DoCryptMACOption encrypts. For example, option 2 expects
    ''' the MAC followed by "ITEM02". A decrypt exception or any other text gives 0.
    ''' </summary>
    Private Function DoRetOptionLicense(ByVal intOptionNo As Integer, ByVal sWork As String) As Integer
        Dim ssDeCrypt As String
        Dim sItemNameKOPIE As String
        Dim sMACWK As String
        Dim iRet As Integer

        ssDeCrypt = ""
        Try
            ssDeCrypt = KSPDoDeCryptHex(1, sWork)
        Catch ex As Exception
            Return 0
        End Try

        ' 17 MAC characters plus the 6 of "ITEMnn" make 23, so shorter text cannot match.
        If ssDeCrypt.Length < 23 Then
            Return 0
        End If

        ' Only adapter index 0 is compared here, unlike DoLicenseCheck, which scans every entry in
        ' JALDETRO_MACADRESS.
        sMACWK = KSP_MACADR.KSPDoRetSelectedMACADR(0)

        sItemNameKOPIE = sMACWK & "ITEM" & intOptionNo.ToString("00")

        If ssDeCrypt = sItemNameKOPIE Then
            iRet = 1
        Else
            iRet = 0
        End If


        Return iRet

    End Function
#End Region

    ''' <summary>
    ''' Returns 0 to allow and -1 to refuse. A licensed program, or a date value still below
    ''' C_LIMIT_FOR_TRIALVER, always allows. Otherwise class 9 is allowed after the optional trial
    ''' notice, while 1, 5 and unlisted classes are refused.
    ''' </summary>
    Public Function DoLicenseDOFUNCCHECK(ByVal intBUNRUI As Integer, _
                                         ByVal intMSGBOXOnOff As Integer) As Integer
        Dim iToday As Integer

        If G_HaveLicense <> 0 Then
            Return 0
        End If

        iToday = Val(KSPToday2())
        If iToday < C_LIMIT_FOR_TRIALVER Then
            Return 0  '当日が期限内の場合、営業可能とする
        End If

        If intMSGBOXOnOff <> GC_LICENSE_NONMSGBOX Then
            MsgBox("【試用版】です。", MsgBoxStyle.Information)
        End If

        Select Case intBUNRUI
            Case GC_LICENSE_BUNRUI1, GC_LICENSE_BUNRUI5
                Return -1

            Case GC_LICENSE_BUNRUI9
                Return 0
        End Select

        Return -1
    End Function

    ''' <summary>
    ''' Same decision as DoLicenseDOFUNCCHECK, but the trial notice is always shown.
    ''' </summary>
    Public Function DoLicenseCANDOFUNC(ByVal intBUNRUI As Integer) As Integer
        Dim iToday As Integer

        If G_HaveLicense <> 0 Then
            Return 0
        End If

        iToday = Val(KSPToday2())
        If iToday < C_LIMIT_FOR_TRIALVER Then
            Return 0  '当日が期限内の場合、営業可能とする
        End If

        MsgBox("【試用版】です。", MsgBoxStyle.Information)

        Select Case intBUNRUI
            Case GC_LICENSE_BUNRUI1, GC_LICENSE_BUNRUI5
                Return -1

            Case GC_LICENSE_BUNRUI9
                Return 0
        End Select

        Return -1
    End Function
    ''' <summary>
    ''' Needs DoLicenceInit and a filled 1-based JALDETRO_MACADRESS table (count in JALDETRO_MACADRESS_Cnt)
    ''' first. Returns 0 when the app is licensed and -1 otherwise.
    ''' </summary>
    Public Function DoLicenseCheck(ByVal intAppliLicenseNo As Integer) As Integer
        Dim iCnt As Integer
        Dim errcode As Integer

        G_HaveLicense = 0
        errcode = -1
        Try
            If G_LicensedMAC.Length < 1 Then
                Return errcode
            End If
            If JALDETRO_MACADRESS_Cnt < 1 Then
                Return errcode
            End If
            ' Exact, case-sensitive comparison over the 1-based table; the first match ends the
            ' scan.
            For iCnt = 1 To JALDETRO_MACADRESS_Cnt
                If G_LicensedMAC = JALDETRO_MACADRESS(iCnt) Then
                    G_HaveLicense = 1
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try

        ' Clearing G_LicensedMAC makes DoMakeLicenseInfForTitleBar show the MAC it is given
        ' instead.
        If G_HaveLicense = 0 Then
            G_LicensedMAC = ""  '2016.04.08
            Return errcode
        Else
            If G_LicensedNo < 5000 Then 'ミニマムライセンス
                G_LicensedMAC = ""  '2016.04.08
                G_HaveLicense = 0
                Return errcode
            End If
            If G_LicensedNo = GC_APPLI_LICENSE_AL Then  'No.5000の場合,優先的にライセンスOK扱い
                G_HaveLicense = 1   'ライセンスOK
                Return 0
            End If
            ' With Option Strict Off a nonzero AND counts as True. E.g. 9097 gives 4097 And 4096 =
            ' 4096, which sets the mail flag, and for code 5001, 4097 And 1 = 1, so the check
            ' passes. A 5000 license returns above and never sets the mail flag.
            If (G_LicensedNo - 5000) And (GC_APPLI_LICENSE_13MAIL - 5000) Then
                G_HaveMailLicense = 1   'メール送受信ライセンスあり
            End If
            If (G_LicensedNo - 5000) And (intAppliLicenseNo - 5000) Then
                G_HaveLicense = 1   'ライセンスOK
                Return 0
            Else
                G_LicensedMAC = ""
                Return errcode
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs CryptDeCrypt32.exe from G_MyPath with a fixed key switch, -V0 -C2 -S6 and the input as
    ''' last argument. It returns the output captured by DoExecProc5MULTIRedirect, trimmed. Empty
    ''' input returns at once without starting the process.
    ''' </summary>
    Public Function DoDecryptMAC(ByVal sAESMAC As String) As String
        Dim sCommandLine As String
        Dim sArg1 As String
        Dim sARg2 As String
        Dim sArg3 As String
        Dim sArgset As Integer
        Dim slocalMac As String
        Dim sExeProgram As String

        DoDecryptMAC = ""

        sArg1 = Space(1)           'CRYPTDECRYPTのコマンドライン文字列
        sArgset = 2017
        sARg2 = "-AYOUR_CRYPT_KEY" & sArgset.ToString("0000") & ""      '暗号化文字列
        sArg3 = "-V0" & sArg1 & "-C2" & sArg1 & "-S6"            '暗号化計算方法

        If sAESMAC.Length < 1 Then
            Return DoDecryptMAC     '空白返し
        End If
        slocalMac = "" & sAESMAC & ""
        sCommandLine = sARg2 & sArg1 & sArg3 & sArg1 & slocalMac
        sExeProgram = G_MyPath & "\" & C_CRYPT_PROCESS
        DoDecryptMAC = DoExecProc5MULTIRedirect(sExeProgram, sCommandLine)
        DoDecryptMAC = DoDecryptMAC.Trim
        Return DoDecryptMAC
    End Function
    ''' <summary>
    ''' Same command line as DoDecryptMAC except -C1 in place of -C2.
    ''' </summary>
    Public Function DoCryptMAC(ByVal sMAC As String) As String
        Dim sCommandLine As String
        Dim sArg1 As String
        Dim sARg2 As String
        Dim sArg3 As String
        Dim sArgset As Integer
        Dim slocalMac As String
        Dim sExeProgram As String

        DoCryptMAC = ""

        sArg1 = Space(1)           'CRYPTDECRYPTのコマンドライン文字列
        sArgset = 2017
        sARg2 = "-AYOUR_CRYPT_KEY" & sArgset.ToString("0000") & ""      '暗号化文字列
        sArg3 = "-V0" & sArg1 & "-C1" & sArg1 & "-S6"            '暗号化計算方法

        If sMAC.Length < 1 Then
            Return "" '空白返し
        End If
        slocalMac = "" & sMAC & ""
        sCommandLine = sARg2 & sArg1 & sArg3 & sArg1 & slocalMac
        sExeProgram = G_MyPath & "\" & C_CRYPT_PROCESS
        DoCryptMAC = DoExecProc5MULTIRedirect(sExeProgram, sCommandLine)
        DoCryptMAC = DoCryptMAC.Trim
        Return DoCryptMAC
    End Function

    ''' <summary>
    ''' Encrypts MAC &amp; "ITEM" &amp; the two-digit option number with KSPDoCryptHex mode 1, e.g.
    ''' the MAC plus "ITEM01" for option 1. This matches the text DoRetOptionLicense decrypts and
    ''' compares.
    ''' </summary>
    Public Function DoCryptMACOption(ByVal sMAC As String, ByVal intOptionNo As Integer) As String
        Dim sCommandLine As String

        DoCryptMACOption = ""

        If sMAC.Length < 1 Then
            Return DoCryptMACOption '空白返し
        End If
        sCommandLine = sMAC & "ITEM" & intOptionNo.ToString("00")
        DoCryptMACOption = KSPDoCryptHex(1, sCommandLine)
        DoCryptMACOption = DoCryptMACOption.Trim
        Return DoCryptMACOption
    End Function

    ''' <summary>
    ''' Appends, in order: 【試用版】 while unlicensed, 【M】 with the mail license, the licensed MAC or
    ''' else sMacAdr after four spaces, and finally the TCP address and port or the COM port and
    ''' baud rate, as chosen by G_TCP.
    ''' </summary>
    Public Function DoMakeLicenseInfForTitleBar(ByVal sMe As String, _
                                                ByVal sVerNo As String, _
                                                ByVal sMacAdr As String, _
                                                ByVal sIP As String, _
                                                ByVal intPortNo As Integer, _
                                                ByVal sCOMPort As String, _
                                                ByVal intBaudRate As Integer) As String
        Dim sWork As String
        sWork = sMe & " Ver." & sVerNo & Space(3)

        If G_HaveLicense = 0 Then
            sWork = sWork & "【試用版】"
        End If


        If G_HaveMailLicense > 0 Then
            sWork = sWork & "【M】"
        End If

        If G_LicensedMAC.Length > 0 Then
            sWork = sWork & "MAC【" & G_LicensedMAC & "】"
        Else
            sWork = sWork & "    MAC【" & sMacAdr & "】"
        End If

        If G_TCP Then
            sWork = sWork & Space(3) & "[IP=" & sIP & ",PORT#=" & intPortNo.ToString & "]"
        Else
            sWork = sWork & Space(3) & "[PORT=" & sCOMPort & ",BAUDRATE=" & intBaudRate.ToString & "]"
        End If

        Return sWork
    End Function

End Module
