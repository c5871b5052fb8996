Module ModMain
    ''' <summary>
    ''' HttpGet "URL" "FILE": downloads URL to FILE; a relative FILE lands in the program's folder.
    ''' </summary>
    Sub Main()
        If KSPGetCommandLine() >= 2 Then
            KSPDoGetHttp(JALDETRO_Cmd(1), KSPMakeFullpath(JALDETRO_Cmd(2)))
        End If
    End Sub
End Module
