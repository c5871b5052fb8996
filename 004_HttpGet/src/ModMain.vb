Module ModMain
    ''' <summary>
    ''' HttpGet "URL" "FILE": downloads URL to FILE; a relative FILE lands in the program's folder.
    ''' Exits 1 when the download failed, else 0.
    ''' </summary>
    Function Main() As Integer
        If KSPGetCommandLine() >= 2 Then
            If KSPDoGetHttp(KSD_Cmd(1), KSPMakeFullpath(KSD_Cmd(2))) <> 0 Then Return 1
        End If
        Return 0
    End Function
End Module
