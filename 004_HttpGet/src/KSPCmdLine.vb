''' <summary>
''' Copies the process's command-line arguments into the shared KSD_Cmd array, storing at most
''' eleven, and extracts upper-cased file extensions from file names.
''' </summary>
Module KSPCmdLine
    Public KSD_CmdCnt As Integer
    Public Const KSDC_MaxCmdCnt As Integer = 10

    Public KSD_Cmd(KSDC_MaxCmdCnt) As String

    Function KSPGetCommandLine() As Integer
        Dim sCmdLine() As String, sCmd As String, i As Integer

        i = -1
        sCmdLine = System.Environment.GetCommandLineArgs()
        For Each sCmd In sCmdLine
            i += 1
            If (i >= 0) And (i <= KSDC_MaxCmdCnt) Then
                KSD_Cmd(i) = sCmd
            End If
        Next

        ' The count is the last index, so it excludes element 0 (the program path) and can exceed
        ' ten although only eleven entries are stored.
        KSD_CmdCnt = i
        KSPGetCommandLine = i
    End Function

    Function KSPGetFileExt(sFileName As String) As String
        Dim sExt As String, i As Integer

        sExt = ""
        i = sFileName.Length
        ' Names under five characters give an empty string; "a.txt" gives "TXT", "a.html" "HTML".
        If i < 5 Then
            KSPGetFileExt = sExt
            Exit Function
        End If

        ' Without a dot, InStrRev returns 0, so "readme" yields "README".
        sExt = Mid(sFileName, InStrRev(sFileName, ".") + 1).ToUpper()
        KSPGetFileExt = sExt
    End Function
End Module
