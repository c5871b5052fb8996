Module KSPCmdLine
    Public Const KSDC_MaxCmdCnt As Integer = 10
    Public KSD_CmdCnt As Integer
    Public KSD_Cmd(KSDC_MaxCmdCnt) As String

    ''' <summary>
    ''' Same parsing as DoGetCommandLine: index 0 is the program path, indexes 0 to 10 are stored,
    ''' and the count includes dropped arguments.
    ''' </summary>
    Public Function KSPGetCommandLine() As Integer
        Dim sGetCmd As String
        Dim iCnt As Integer
        iCnt = -1
        Dim sArgs() As String
        sArgs = System.Environment.GetCommandLineArgs()
        For Each sGetCmd In sArgs
            iCnt = iCnt + 1
            If iCnt >= 0 And iCnt <= KSDC_MaxCmdCnt Then
                KSD_Cmd(iCnt) = sGetCmd
            End If
        Next
        KSD_CmdCnt = iCnt
        KSPGetCommandLine = iCnt
    End Function

    ''' <summary>
    ''' Returns what follows the last dot in upper case, e.g. "a.txt" gives "TXT" and "a.html"
    ''' "HTML"; names under five characters give "".
    ''' </summary>
    Public Function KSPGetFileExt(ByVal sFileName As String) As String
        Dim sRtn As String
        Dim iLen As Integer
        Dim sExt As String
        sRtn = ""
        iLen = sFileName.Length
        If iLen < 5 Then
            KSPGetFileExt = sRtn
            Exit Function
        End If
        sExt = Mid(sFileName, InStrRev(sFileName, ".") + 1).ToUpper
        KSPGetFileExt = sExt
    End Function



End Module
