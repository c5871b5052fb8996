Imports System.Net

Module KSPGETHTTP
    ''' <summary>0 when the file was written, -1 when the download failed.</summary>
    Function KSPDoGetHttp(sURL As String, sFile As String) As Integer
        Dim objWebClient As New WebClient

        Try
            objWebClient.DownloadFile(sURL, sFile)
        Catch ex As Exception
            Return -1
        Finally
            objWebClient.Dispose()
        End Try
        Return 0
    End Function
End Module
