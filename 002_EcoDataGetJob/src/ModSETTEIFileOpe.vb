' Reads and writes the program's settings as INI files in the folder G_MyPath, through the helpers
' KSPDoSetIniString and KSPDoGetIniString. There are four files: GC_INIFILE (BASEINF, SENDTO),
' GC_PROTOCOL_INIFILE (communication, schedule, retry and folder sections), ALARMOPTION.INI and
' CONTROL.INI. Many settings come as Save/Read pairs that share a section and key and copy a
' module-level global to or from the file. Numeric reads pass the global's current value as the
' default and parse with Val, so text that is not a number becomes 0. Per-channel lists loop from
' 1 to G_NumKOKI, so G_NumKOKI must be set (for example by DoReadNumKOKI) before they run;
' fixed-width control strings are length-checked on read and replaced by a default when they don't
' fit.
Option Strict Off
Option Explicit On
Module ModSETTEIFileOpe
    ''' <summary>
    ''' Stores the channel count G_NumKOKI as NUMBER_AC; every per-channel loop in this module takes
    ''' its upper bound from this one value.
    ''' </summary>
    Public Sub DoSaveNumKOKI()

        Dim INIFILENAME As String
        Dim Section As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"

        Call KSPDoSetIniString(Section, "NUMBER_AC", CStr(G_NumKOKI), INIFILENAME)

    End Sub
    Public Sub DoReadNumKOKI()

        Dim INIFILENAME As String
        Dim Section As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"

        ' The current G_NumKOKI is the default; Val turns "12" into 12 but turns text that does
        ' not start with a number into 0, and a count of 0 makes every per-channel loop below run
        ' zero times.
        G_NumKOKI = Val(KSPDoGetIniString(Section, "NUMBER_AC", CStr(G_NumKOKI), INIFILENAME))


    End Sub

    ''' <summary>
    ''' Fills G_KOKI_ExistFlag from the KOKIFLAG list, forcing each channel's flag to either 0 or 1.
    ''' </summary>
    Public Sub DoReadKOKIExistFlag()

        Dim Col As Integer
        Dim Length As Integer
        Dim INIFILENAME As String
        Dim Section As String
        Dim Columns As String
        Dim TmpData As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"
        Columns = KSPDoGetIniString(Section, "KOKIFLAG", "", INIFILENAME)


        ' Length is set once here and handed to KSPGetField on every pass; nothing else in this
        ' loop changes it.
        Length = 1
        'データは１がデータありを、０がデータなし
        'チャンネルは１オリジン
        Call DoClearAllKOKIExistFLag()
        ' After the reset, slots above G_NumKOKI keep 1, and each slot from 1 to G_NumKOKI takes
        ' the value of its own field.
        For Col = 1 To G_NumKOKI

            TmpData = KSPGetField(Length, Columns)
            ' A non-empty field collapses to 0 or 1: "0" gives 0, "1" or "5" gives 1, and text Val
            ' can't read, such as "x", gives 0. An empty field counts as 1, so the fields
            ' "1","0","" give flags 1,0,1.
            If TmpData <> "" Then
                G_KOKI_ExistFlag(Col) = Val(TmpData)
                If G_KOKI_ExistFlag(Col) <> 0 Then
                    G_KOKI_ExistFlag(Col) = 1
                End If
            Else
                G_KOKI_ExistFlag(Col) = 1
            End If

        Next Col

    End Sub
    ''' <summary>
    ''' Writes the flags as comma-separated 1/0 digits in channel order. Flags 1,0,3 on three
    ''' channels are stored as "1,0,1", and with G_NumKOKI at 0 an empty string is stored.
    ''' </summary>
    Public Sub DoSaveKOKIExistFlag()

        Dim Col As Integer
        Dim INIFILENAME As String
        Dim Section As String
        Dim Columns As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"
        Columns = ""

        For Col = 1 To G_NumKOKI
            ' The comma goes before every field except the first, so the text has no leading or
            ' trailing separator.
            If Col <> 1 Then
                Columns = Columns & ","
            End If
            If G_KOKI_ExistFlag(Col) <> 0 Then
                Columns = Columns & "1"
            Else
                Columns = Columns & "0"
            End If
        Next Col

        Call KSPDoSetIniString(Section, "KOKIFLAG", Columns, INIFILENAME)

    End Sub
    ''' <summary>
    ''' Resets every slot up to GC_NumKOKIMax, not just up to G_NumKOKI, so channels past the
    ''' configured count never keep a 0 from an earlier read.
    ''' </summary>
    Private Sub DoClearAllKOKIExistFLag()

        Dim Col As Integer

        For Col = 1 To GC_NumKOKIMax
            G_KOKI_ExistFlag(Col) = 1
        Next Col
    End Sub
    ''' <summary>
    ''' Parses ONDOKOKIFLAG the same way DoReadKOKIExistFlag parses KOKIFLAG, with G_NumKOKI sizing
    ''' this list as well.
    ''' </summary>
    Public Sub DoReadONDOKOKIExistFlag()

        Dim Col As Integer
        Dim Length As Integer
        Dim INIFILENAME As String
        Dim Section As String
        Dim Columns As String
        Dim TmpData As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"
        Columns = KSPDoGetIniString(Section, "ONDOKOKIFLAG", "", INIFILENAME)


        Length = 1
        'データは１がデータありを、０がデータなし
        'チャンネルは１オリジン
        Call DoClearAllONODOKOKIExistFLag()
        For Col = 1 To G_NumKOKI

            TmpData = KSPGetField(Length, Columns)
            ' Empty field means 1, any non-zero number means 1, and zero or non-numeric text means
            ' 0.
            If TmpData <> "" Then
                G_ONDOKOKI_ExistFlag(Col) = Val(TmpData)
                If G_ONDOKOKI_ExistFlag(Col) <> 0 Then
                    G_ONDOKOKI_ExistFlag(Col) = 1
                End If
            Else
                G_ONDOKOKI_ExistFlag(Col) = 1
            End If

        Next Col

    End Sub
    ''' <summary>
    ''' Same comma-separated 1/0 encoding as DoSaveKOKIExistFlag, stored under ONDOKOKIFLAG.
    ''' </summary>
    Public Sub DoSaveONDOKOKIExistFlag()

        Dim Col As Integer
        Dim INIFILENAME As String
        Dim Section As String
        Dim Columns As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"
        Columns = ""

        For Col = 1 To G_NumKOKI
            If Col <> 1 Then
                Columns = Columns & ","
            End If
            If G_ONDOKOKI_ExistFlag(Col) <> 0 Then
                Columns = Columns & "1"
            Else
                Columns = Columns & "0"
            End If
        Next Col

        Call KSPDoSetIniString(Section, "ONDOKOKIFLAG", Columns, INIFILENAME)

    End Sub

    Private Sub DoClearAllONODOKOKIExistFLag()

        Dim Col As Integer

        For Col = 1 To GC_NumKOKIMax
            G_ONDOKOKI_ExistFlag(Col) = 1
        Next Col
    End Sub

    Public Sub DoSaveRIKIRITU()

        Dim INIFILENAME As String
        Dim Section As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"

        ' CStr formats with the current culture, so a fractional value may be written with a comma
        ' as the decimal separator on some systems.
        Call KSPDoSetIniString(Section, "POWERFACTOR", CStr(G_RIKIRITU), INIFILENAME)

    End Sub
    ''' <summary>
    ''' Writes ten BASEINF keys, each one the CStr of a global. The key names differ from the global
    ''' names (G_LastDayAutoRecv goes to LASTDAYAUTOREAD), so any reader must use the keys written
    ''' here.
    ''' </summary>
    Public Sub DoSaveEtcBaseInf()

        Dim INIFILENAME As String
        Dim Section As String

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "BASEINF"
        Call KSPDoSetIniString(Section, "LASTDAYAUTOREAD", CStr(G_LastDayAutoRecv), INIFILENAME)
        Call KSPDoSetIniString(Section, "LASTDAYREADHOUR", CStr(G_LastDayAutoHOUR), INIFILENAME)
        Call KSPDoSetIniString(Section, "LASTDAYREADMINUTE", CStr(G_LastDayAutoMINU), INIFILENAME)
        Call KSPDoSetIniString(Section, "LASTMONTHAUTOREAD", CStr(G_LastMonthAutoRecv), INIFILENAME)
        Call KSPDoSetIniString(Section, "MONTHLYMAIL", CStr(G_MonthlyMail), INIFILENAME)
        Call KSPDoSetIniString(Section, "AUTOCONNECT", CStr(G_AutoConnect), INIFILENAME)
        Call KSPDoSetIniString(Section, "AUTODISCONNHOUR", CStr(G_AutoDisConnHOUR), INIFILENAME)
        Call KSPDoSetIniString(Section, "AUTODISCONNMINU", CStr(G_AutoDisConnMINU), INIFILENAME)

        Call KSPDoSetIniString(Section, "AUTOCONNECTHOUR", CStr(G_AutoConnectHOUR), INIFILENAME)
        Call KSPDoSetIniString(Section, "AUTOCONNECTMINU", CStr(G_AutoConnectMINU), INIFILENAME)

    End Sub
	Public Sub DoSaveCommSelect()

		Dim INIFILENAME As String
		Dim Section As String
		Dim data As Integer

		' This routine and those after it that use GC_PROTOCOL_INIFILE keep their sections in a
		' separate file from the BASEINF settings.
		INIFILENAME = G_MyPath & "\" & GC_PROTOCOL_INIFILE
		Section = "COMSELECT"

		' G_TCP is stored as the digit 1 for True and 0 for False rather than as Boolean text.
		If G_TCP = True Then
			data = 1
		Else
			data = 0
		End If

		Call KSPDoSetIniString(Section, "COM_TCP", CStr(data), INIFILENAME)

	End Sub
	Public Sub DoReadCommSelect()

		Dim INIFILENAME As String
		Dim Section As String
		Dim data As Integer

		INIFILENAME = G_MyPath & "\" & GC_PROTOCOL_INIFILE
		Section = "COMSELECT"

		data = 0
		' Only a stored value of exactly 1 selects TCP; 0, 2 or non-numeric text all leave G_TCP
		' False.
		data = Val(KSPDoGetIniString(Section, "COM_TCP", CStr(data), INIFILENAME))

		If data = 1 Then
			G_TCP = True
		Else
			G_TCP = False
		End If

	End Sub
	Public Sub DoSaveCOMSet()

		Dim INIFILENAME As String
		Dim Section As String

		INIFILENAME = G_MyPath & "\" & GC_PROTOCOL_INIFILE
		Section = "RS232C"

		' The port name is written as plain text, while both baud rates are numbers written with
		' ToString and parsed back with Val in DoReadCOMSet.
		Call KSPDoSetIniString(Section, "COMPORT", G_ConnectRS232C_Port, INIFILENAME)

		Call KSPDoSetIniString(Section, "BAUDRATE", G_RS232CBaudRate.ToString(), INIFILENAME)

		Call KSPDoSetIniString(Section, "RS485BAUD", G_RS485BaudRate.ToString(), INIFILENAME)

	End Sub
    Public Sub DoSaveLANSet()

		Dim INIFILENAME As String
		Dim Section As String

		INIFILENAME = G_MyPath & "\" & GC_PROTOCOL_INIFILE
		Section = "TCPIP"

		' The address is kept as the raw string. The port number is written as text and read back
		' with Val, so "502" returns 502 and a non-numeric entry returns 0.
		Call KSPDoSetIniString(Section, "IPADR", G_SendIP, INIFILENAME)

		Call KSPDoSetIniString(Section, "PORTNO", G_SendPortNo.ToString(), INIFILENAME)

	End Sub
	Public Sub DoSaveAutoDataGetSet()

		Dim INIFILENAME As String
		Dim Section As String

		INIFILENAME = G_MyPath & "\" & GC_PROTOCOL_INIFILE
		Section = "SPECIFIEDTIME"

		' These six key names match DoReadAutoDataGetSet one for one; renaming a key here needs
		' the same change there.
		Call KSPDoSetIniString(Section, "SELECT", G_AutoCollectSelectJob.ToString(), INIFILENAME)

		Call KSPDoSetIniString(Section, "SELECTDAYRANGE", G_AutoCollectSelectDayRange.ToString(), INIFILENAME)

		Call KSPDoSetIniString(Section, "HOURFR", G_TIMESPECIFIED_HOURFR.ToString(), INIFILENAME)

		Call KSPDoSetIniString(Section, "MINUFR", G_TIMESPECIFIED_MINUFR.ToString(), INIFILENAME)

		Call KSPDoSetIniString(Section, "HOURTO", G_TIMESPECIFIED_HOURTO.ToString(), INIFILENAME)

		Call KSPDoSetIniString(Section, "MINUTO", G_TIMESPECIFIED_MINUTO.ToString(), INIFILENAME)

    End Sub
    ''' <summary>
    ''' Each key's default argument is the global's own current value, so the globals should hold
    ''' their starting values before this runs.
    ''' </summary>
    Public Sub DoReadCOMSet()
        Dim INIFILENAME As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim Section As String = "RS232C"

        G_ConnectRS232C_Port = KSPDoGetIniString(Section, "COMPORT", G_ConnectRS232C_Port, INIFILENAME)
        G_RS232CBaudRate = Val(KSPDoGetIniString(Section, "BAUDRATE", G_RS232CBaudRate.ToString(), INIFILENAME))
        G_RS485BaudRate = Val(KSPDoGetIniString(Section, "RS485BAUD", G_RS485BaudRate.ToString(), INIFILENAME))
    End Sub
    Public Sub DoReadLANSet()
        Dim INIFILENAME As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim Section As String = "TCPIP"

        G_SendIP = KSPDoGetIniString(Section, "IPADR", G_SendIP, INIFILENAME)
        G_SendPortNo = Val(KSPDoGetIniString(Section, "PORTNO", G_SendPortNo.ToString(), INIFILENAME))
    End Sub
    Public Sub DoReadAutoDataGetSet()
        Dim INIFILENAME As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim Section As String = "SPECIFIEDTIME"

        ' Val reads only the leading number: "07" gives 7 and "7:30" gives 7.
        G_AutoCollectSelectJob = Val(KSPDoGetIniString(Section, "SELECT", G_AutoCollectSelectJob.ToString(), INIFILENAME))
        G_AutoCollectSelectDayRange = Val(KSPDoGetIniString(Section, "SELECTDAYRANGE", G_AutoCollectSelectDayRange.ToString(), INIFILENAME))
        G_TIMESPECIFIED_HOURFR = Val(KSPDoGetIniString(Section, "HOURFR", G_TIMESPECIFIED_HOURFR.ToString(), INIFILENAME))
        G_TIMESPECIFIED_MINUFR = Val(KSPDoGetIniString(Section, "MINUFR", G_TIMESPECIFIED_MINUFR.ToString(), INIFILENAME))
        G_TIMESPECIFIED_HOURTO = Val(KSPDoGetIniString(Section, "HOURTO", G_TIMESPECIFIED_HOURTO.ToString(), INIFILENAME))
        G_TIMESPECIFIED_MINUTO = Val(KSPDoGetIniString(Section, "MINUTO", G_TIMESPECIFIED_MINUTO.ToString(), INIFILENAME))
    End Sub
    Public Sub DoSaveGetDataParaSet()
        Dim INIFILENAME As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim Section As String = "PARAM"

        ' DoReadGetDataParaSet reads these three PARAM keys back with Val under the same names.
        Call KSPDoSetIniString(Section, "RECVTIMEOUTCNT", G_Recv_TimeOut_Cnt.ToString(), INIFILENAME)
        Call KSPDoSetIniString(Section, "RETRYCNTTOSKIP", G_RecvData_RetryCntToSkip.ToString(), INIFILENAME)
        Call KSPDoSetIniString(Section, "RETRYSKIPMAXCNT", G_RecvData_RetrySkipMaxCnt.ToString(), INIFILENAME)
    End Sub
    Public Sub DoReadGetDataParaSet()
        Dim INIFILENAME As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim Section As String = "PARAM"

        G_Recv_TimeOut_Cnt = Val(KSPDoGetIniString(Section, "RECVTIMEOUTCNT", G_Recv_TimeOut_Cnt.ToString(), INIFILENAME))
        G_RecvData_RetryCntToSkip = Val(KSPDoGetIniString(Section, "RETRYCNTTOSKIP", G_RecvData_RetryCntToSkip.ToString(), INIFILENAME))
        G_RecvData_RetrySkipMaxCnt = Val(KSPDoGetIniString(Section, "RETRYSKIPMAXCNT", G_RecvData_RetrySkipMaxCnt.ToString(), INIFILENAME))
    End Sub
    ' The data folder; an empty PARENT is the program's folder.
    Public Sub DoReadBeLinksFolder()
        Dim INIFILENAME As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim Section As String = "FOLDER"

        ' The parent folder defaults to G_MyPath, the same folder that holds these INI files; the
        ' subfolder's default is its own current value.
        G_BeLinksFile_ParentFolder = KSPDoGetIniString(Section, "PARENT", G_MyPath, INIFILENAME)
        G_BeLinksFileECO_ParentSubFolder = KSPDoGetIniString(Section, "ECOSUB", G_BeLinksFileECO_ParentSubFolder, INIFILENAME)
    End Sub
    Public Sub DoSaveMailSendToInf()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & GC_INIFILE
        Section = "SENDTO"

        For I = 1 To GC_SENDTO_MAX
            ' Every slot from 1 to GC_SENDTO_MAX is written, empty ones included. ToString("00")
            ' pads to two digits, giving ADDRESS01 and ADDRESS02, but slot 100 would give
            ' ADDRESS100.
            Call KSPDoSetIniString(Section, "ADDRESS" & I.ToString("00"), G_SendTo(I), INIFILENAME)
        Next I

    End Sub
    Public Sub DoSaveAlarmOptionInf()

        Dim INIFILENAME As String
        Dim Section As String

        ' Uses its own file, ALARMOPTION.INI in G_MyPath, rather than GC_INIFILE.
        INIFILENAME = G_MyPath & "\" & "ALARMOPTION.INI"
        Section = "ALARMOPTION"

        ' The three kW values use the format "0.0", one decimal place, so 12.34 is written as
        ' "12.3" and 5 as "5.0"; the minute values after them use plain ToString.
        Call KSPDoSetIniString(Section, "G_CHUUIKW", G_CHUUIKW.ToString("0.0"), INIFILENAME)
        Call KSPDoSetIniString(Section, "KEIKAIKW", G_KEIKAIKW.ToString("0.0"), INIFILENAME)
        Call KSPDoSetIniString(Section, "GENKAIKW", G_GENKAIKW.ToString("0.0"), INIFILENAME)

        Call KSPDoSetIniString(Section, "CHUUIEXEMM", G_CHUUIEXEMM.ToString(), INIFILENAME)
        Call KSPDoSetIniString(Section, "KEIKAIEXEMM", G_KEIKAIEXEMM.ToString(), INIFILENAME)
        Call KSPDoSetIniString(Section, "GENKAISTOPMM", G_GENKAISTOPMM.ToString(), INIFILENAME)
        Call KSPDoSetIniString(Section, "KEIHOUENDMM", G_KEIHOUENDMM.ToString(), INIFILENAME)

    End Sub

    Public Sub DoSaveJUNJOControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "JUNJOCTL"

        ' JUNJOCTL holds ten fixed pages, PAGE01 to PAGE10, no matter what G_NumKOKI is; strings
        ' are written as they stand and only length-checked when read back.
        For I = 1 To 10
            Call KSPDoSetIniString(Section, "PAGE" & I.ToString("00"), G_JUNJOCTL(I), INIFILENAME)
        Next I
    End Sub
    Public Sub DoReadJUNJOControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim DefaultData As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "JUNJOCTL"

        'データあり
        DefaultData = StrDup(48, "0"c)

        ' Each page must be exactly 48 characters long; anything else, a 47-character entry for
        ' example, is replaced by 48 zeros.
        For I = 1 To 10
            G_JUNJOCTL(I) = KSPDoGetIniString(Section, "PAGE" & I.ToString("00"), DefaultData, INIFILENAME)
            If G_JUNJOCTL(I).Length <> 48 Then
                G_JUNJOCTL(I) = DefaultData
            End If

        Next I
    End Sub

    Public Sub DoSaveKEIHOUControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "ALARMCTL"

        ' Twelve fixed pages, PAGE01 to PAGE12.
        For I = 1 To 12
            Call KSPDoSetIniString(Section, "PAGE" & I.ToString("00"), G_KEIHOUCTL(I), INIFILENAME)
        Next I
    End Sub
    Public Sub DoReadKEIHOUControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim DefaultData As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "ALARMCTL"

		'データあり
		DefaultData = StrDup(24, "0"c)

		' Pages here must be exactly 24 characters long; a value of any other length becomes 24
		' zeros.
		For I = 1 To 12
			G_KEIHOUCTL(I) = KSPDoGetIniString(Section, "PAGE" & I.ToString("00"), DefaultData, INIFILENAME)
			If G_KEIHOUCTL(I).Length <> 24 Then
				G_KEIHOUCTL(I) = DefaultData
			End If
		Next I

	End Sub

	Public Sub DoSaveKEIHOUControlPercent()
		Dim INIFILENAME As String
		Dim Section As String
		Dim I As Integer

		INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
		Section = "ALARMCTLPERCENT"

		' Same twelve page keys as ALARMCTL, but in the separate ALARMCTLPERCENT section.
		For I = 1 To 12
			Call KSPDoSetIniString(Section, "PAGE" & I.ToString("00"), G_KEIHOUCTLPERCENT(I), INIFILENAME)
		Next I
	End Sub
	Public Sub DoReadKEIHOUControlPercent()
		Dim INIFILENAME As String
		Dim Section As String
		Dim DefaultData As String
		Dim I As Integer

		INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
		Section = "ALARMCTLPERCENT"

		'データあり
		DefaultData = StrDup(64, "0"c)

		' Pages here are 64 characters long; other lengths fall back to 64 zeros.
		For I = 1 To 12
			G_KEIHOUCTLPERCENT(I) = KSPDoGetIniString(Section, "PAGE" & I.ToString("00"), DefaultData, INIFILENAME)
			If G_KEIHOUCTLPERCENT(I).Length <> 64 Then
				G_KEIHOUCTLPERCENT(I) = DefaultData
			End If
		Next I

	End Sub
	Public Sub DoSaveKUUCHOUKIControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KUUCHOUKICTL"

        ' Ten fixed pages in KUUCHOUKICTL.
        For I = 1 To 10
            Call KSPDoSetIniString(Section, "PAGE" & I.ToString("00"), G_KUUCHOUKICTL(I), INIFILENAME)
        Next I
    End Sub
    Public Sub DoReadKUUCHOUKIControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim DefaultData As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KUUCHOUKICTL"

        'データあり
        DefaultData = StrDup(8, "0"c)

        ' Each page is 8 characters long; a value of any other length becomes "00000000".
        For I = 1 To 10
            G_KUUCHOUKICTL(I) = KSPDoGetIniString(Section, "PAGE" & I.ToString("00"), DefaultData, INIFILENAME)
            If G_KUUCHOUKICTL(I).Length <> 8 Then
                G_KUUCHOUKICTL(I) = DefaultData
            End If

        Next I
    End Sub


    Public Sub DoSaveKISETUTAI()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KISETUTAI"

        ' Per-channel rather than per-page: one CHnn key for each channel from 1 to G_NumKOKI.
        For I = 1 To G_NumKOKI
            Call KSPDoSetIniString(Section, "CH" & I.ToString("00"), G_KISETUTAI(I), INIFILENAME)
        Next I

    End Sub
    Public Sub DoReadKISETUTAI()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KISETUTAI"

        For I = 1 To G_NumKOKI
            ' The default is four 8-character groups, 32 characters in all; a stored value of any
            ' other length is replaced by that same default.
            G_KISETUTAI(I) = KSPDoGetIniString(Section, "CH" & I.ToString("00"), "01010331" & "04010630" & "07010930" & "10011231", INIFILENAME)
            If (G_KISETUTAI(I).Length <> 32) Then
                G_KISETUTAI(I) = "01010331" & "04010630" & "07010930" & "10011231"
            End If
        Next I

    End Sub
    Public Sub DoSaveKISETUBETUJIKANTAI()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KISETUBETUJIKANTAI"

        For I = 1 To G_NumKOKI
            Call KSPDoSetIniString(Section, "CH" & I.ToString("00"), G_KISETUJIKANTAI(I), INIFILENAME)
        Next I

    End Sub
	Public Sub DoReadKISETUBETUJIKANTAI()
		Dim INIFILENAME As String
		Dim Section As String
		Dim I As Integer

		INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
		Section = "KISETUBETUJIKANTAI"

		' The default repeats the 8-character group "00002359" sixteen times, 128 characters in
		' all; values of any other length are reset to it.
		For I = 1 To G_NumKOKI
            G_KISETUJIKANTAI(I) = KSPDoGetIniString(Section, "CH" & I.ToString("00"), _
                                                    "00002359" & "00002359" & "00002359" & "00002359" & _
                                                    "00002359" & "00002359" & "00002359" & "00002359" & _
                                                    "00002359" & "00002359" & "00002359" & "00002359" & _
                                                    "00002359" & "00002359" & "00002359" & "00002359", INIFILENAME)

            If (G_KISETUJIKANTAI(I).Length <> 128) Then
                G_KISETUJIKANTAI(I) = "00002359" & "00002359" & "00002359" & "00002359" & _
                                      "00002359" & "00002359" & "00002359" & "00002359" & _
                                      "00002359" & "00002359" & "00002359" & "00002359" & _
                                      "00002359" & "00002359" & "00002359" & "00002359"
            End If
        Next I

    End Sub

    Public Sub DoSaveKISETUBETUControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KISETUBETUCTL"

        For I = 1 To G_NumKOKI
            ' Keys here are padded to four digits (CH0001), unlike the two-digit CHnn keys of the
            ' other channel sections, so the reader must use the same "0000" format.
            Call KSPDoSetIniString(Section, "CH" & I.ToString("0000"), G_KISETUBETUCTL(I), INIFILENAME)
        Next I

    End Sub
    Public Sub DoReadKISETUBETUControl()
        Dim INIFILENAME As String
        Dim Section As String
        Dim DefaultData As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KISETUBETUCTL"

        'データあり
        DefaultData = StrDup(64, "0"c)

        ' Each channel's string must be 64 characters long, otherwise it becomes 64 zeros.
        For I = 1 To G_NumKOKI
            G_KISETUBETUCTL(I) = KSPDoGetIniString(Section, "CH" & I.ToString("0000"), DefaultData, INIFILENAME)
            If G_KISETUBETUCTL(I).Length <> 64 Then
                G_KISETUBETUCTL(I) = DefaultData
            End If
        Next I

    End Sub

    Public Sub DoSaveKOKISet()
        Dim INIFILENAME As String
        Dim Section As String
        Dim I As Integer

        INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KOKISET"

        ' One CHnn key for each channel up to G_NumKOKI.
        For I = 1 To G_NumKOKI
            Call KSPDoSetIniString(Section, "CH" & I.ToString("00"), G_KOKISet(I), INIFILENAME)
        Next I

    End Sub

	Public Sub DoReadKOKISet()
		Dim INIFILENAME As String
		Dim Section As String
		Dim I As Integer

		INIFILENAME = G_MyPath & "\" & "CONTROL.INI"
        Section = "KOKISET"


        '空白0+6データ36バイトを１とする
        '空白0+6データ37バイトを２とする

        For I = 1 To G_NumKOKI
            ' The default string is 37 characters long, so it passes the length check below
            ' unchanged.
            G_KOKISet(I) = KSPDoGetIniString(Section, "CH" & I.ToString("00"), "0090054001800015001500100003000000000", INIFILENAME)    'データあり
            ' Both 36 and 37 are accepted; any other length, 35 or 38 for example, gets the
            ' 37-character default.
            If G_KOKISet(I).Length <> 36 And G_KOKISet(I).Length <> 37 Then
                G_KOKISet(I) = "0090054001800015001500100003000000000"
            End If
        Next I

    End Sub

End Module
