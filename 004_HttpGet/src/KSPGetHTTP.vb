Imports System.Net

Module KSPGETHTTP
    Sub KSPDoGetHttp(sURL As String, sFile As String)
        Dim objWebClient As New WebClient

        Try
            ' Any failure is swallowed, so the caller cannot tell whether the file was written.
            objWebClient.DownloadFile(sURL, sFile)
            objWebClient.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Module
