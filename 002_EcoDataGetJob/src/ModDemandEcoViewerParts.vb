Option Explicit On

Module ModDemandEcoViewerParts
    Public Const GC_Ch_Max As Integer = 99

    Public G_ChName(GC_Ch_Max) As String
    Public G_ChNameCnt As Integer

    Public Sub DoDemandEcoViewerInit()
        Call DoEcoViewerMasterReadDefault()
    End Sub

    Private Sub DoEcoViewerMasterReadDefault()
        Dim sFullPath As String
        Dim sSect As String
        Dim sKey As String
        Dim iNumb As Integer
        sFullPath = DoMakeEcoIniFullPath(G_BeLinksFile_ParentFolder)
        sSect = "Ch"
        G_ChNameCnt = GC_Ch_Max
        ' Keys run Name01..Name99 in section Ch and slot 0 is never filled. The count is the
        ' number of names before the first empty one (99 when none is empty), so names after a
        ' gap are never read.
        For iNumb = 1 To GC_Ch_Max
            sKey = "Name" & Format(iNumb, "00")
            G_ChName(iNumb) = KSPDoGetIniString(sSect, sKey, "", sFullPath)
            If G_ChName(iNumb) = "" Then
                G_ChNameCnt = iNumb - 1
                Exit For
            End If
        Next
    End Sub
    Public Function DoMakeEcoIniFullPath(ByVal sBase As String) As String
        Dim sDefaults As String
        Dim sFullPath As String
        Dim iRet As Integer
        sFullPath = sBase & "\" & G_BeLinksFileECO_ParentSubFolder & "\" & GC_EcoIniName
        sDefaults = My.Application.Info.DirectoryPath & "\" & GC_EcoIniName
        ' A missing INI gets its folder and file created, with the copy beside the executable
        ' copied in when present. If creation fails, that copy is read in place.
        If System.IO.File.Exists(sFullPath) = True Then
            'DO NOTHING
        Else
            iRet = KSPDoMakeCascadeDir2MakeFile2(sFullPath)
            If iRet = 0 Then
                If System.IO.File.Exists(sDefaults) = True Then
                    System.IO.File.Copy(sDefaults, sFullPath, True)
                End If
            Else
                sFullPath = sDefaults
            End If
        End If
        DoMakeEcoIniFullPath = sFullPath
    End Function
End Module
