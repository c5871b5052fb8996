' Loads and saves the list of launchable jobs kept in LAUNCH.INI under G_MyPath: a list-box
' display option, up to GC_LAUNCHJOBMAX job paths in section LAUNCH and their memos in section
' LAUNCHMEMO. Reading packs the accepted entries into 1-based arrays and counts them in
' G_LaunchJobCnt. Saving first blanks every key and then rewrites the accepted entries under new
' numbers from 01, so gaps close up.
Option Explicit On
Imports System.IO
Imports System.Diagnostics

Module ModLaunch
    Public Const GC_LAUNCHJOBMAX As Integer = 10
    Public G_LaunchJob(GC_LAUNCHJOBMAX) As String
    Public G_LaunchJobMemo(GC_LAUNCHJOBMAX) As String
    Public G_LaunchJobCnt As Integer = 0
    Private Const C_LAUNCH_INIFILE As String = "LAUNCH.INI"
    ''' <summary>
    ''' One Process slot per job index (1..10); DoReadLaunchJobInf resets all of them to Nothing.
    ''' </summary>
    Public G_pROC(GC_LAUNCHJOBMAX) As Process
    Public G_LaunchDisp As Integer = 0

    Public Sub InitLaunch()
        Call DoReadLaunchJobInf()
    End Sub
    Public Sub DoReadLaunchJobInf()
        Dim iNumber As Integer
        Dim fLaunchDir As String = G_MyPath & "\" & C_LAUNCH_INIFILE
        Dim sKey As String
        Dim sSect As String
        Dim sJob As String
        Dim sFullPath As String
        sSect = "DISP"
        sKey = "LISTBOXDISP"
        G_LaunchDisp = Val(KSPDoGetIniString(sSect, sKey, G_LaunchDisp.ToString, fLaunchDir))

        sSect = "LAUNCH"
        For iNumber = 1 To GC_LAUNCHJOBMAX
            G_LaunchJob(iNumber) = ""
            G_pROC(iNumber) = Nothing
        Next
        G_LaunchJobCnt = 0
        For iNumber = 1 To GC_LAUNCHJOBMAX
            sSect = "LAUNCH"
            sKey = "JOB" & Format(iNumber, "00")
            sJob = KSPDoGetIniString(sSect, sKey, "", fLaunchDir)
            ' A value of END in any letter case stops the scan, so later keys are ignored.
            If sJob.ToUpper = "END" Then
                Exit For
            End If
            sFullPath = KSPMakeFullpath_ForCheckInput(sJob)
            ' Entries whose path check gives "" are skipped and the rest are packed. Example:
            ' JOB01 valid, JOB02 rejected, JOB03 valid gives G_LaunchJob(1) and (2) with a count
            ' of 2.
            If (sFullPath.Length > 0) Then
                G_LaunchJobCnt = G_LaunchJobCnt + 1
                G_LaunchJob(G_LaunchJobCnt) = sFullPath

                sSect = "LAUNCHMEMO"
                ' The memo key uses the original key number, so JOB03's memo comes from JOBMEMO03
                ' even when it lands in slot 2.
                sKey = "JOBMEMO" & Format(iNumber, "00")
                G_LaunchJobMemo(G_LaunchJobCnt) = KSPDoGetIniString(sSect, sKey, "", fLaunchDir)
            End If
        Next
    End Sub
    Public Sub DoSaveLaunchJobInf()
        Dim iNumber As Integer
        Dim fLaunchDir As String = G_MyPath & "\" & C_LAUNCH_INIFILE
        Dim sKey As String
        Dim sSect As String
        Dim sFullPath As String
        'Clear File
        sSect = "LAUNCH"
        ' All ten keys in both sections are blanked first, so no entry from an earlier, longer
        ' list survives past the new count.
        For iNumber = 1 To GC_LAUNCHJOBMAX
            sKey = "JOB" & Format(iNumber, "00")
            Call KSPDoSetIniString(sSect, sKey, "", fLaunchDir)
        Next

        sSect = "LAUNCHMEMO"
        For iNumber = 1 To GC_LAUNCHJOBMAX
            sKey = "JOBMEMO" & Format(iNumber, "00")
            Call KSPDoSetIniString(sSect, sKey, "", fLaunchDir)
        Next

        'Write File
        G_LaunchJobCnt = 0
        ' All ten slots are scanned; each accepted job and its memo are written under the next
        ' number, counted from 01.
        For iNumber = 1 To GC_LAUNCHJOBMAX
            sFullPath = KSPMakeFullpath_ForCheckInput(G_LaunchJob(iNumber))
            If (sFullPath.Length > 0) Then
                G_LaunchJobCnt = G_LaunchJobCnt + 1
                sSect = "LAUNCH"
                sKey = "JOB" & Format(G_LaunchJobCnt, "00")
                Call KSPDoSetIniString(sSect, sKey, G_LaunchJob(iNumber), fLaunchDir)
                sSect = "LAUNCHMEMO"
                sKey = "JOBMEMO" & Format(G_LaunchJobCnt, "00")
                Call KSPDoSetIniString(sSect, sKey, G_LaunchJobMemo(iNumber), fLaunchDir)
            End If
        Next
    End Sub
    Public Sub DoSaveLaunchDispOption()
        Dim fLaunchDir As String = G_MyPath & "\" & C_LAUNCH_INIFILE
        Dim sKey As String
        Dim sSect As String
        sSect = "DISP"
        sKey = "LISTBOXDISP"
        KSPDoSetIniString(sSect, sKey, G_LaunchDisp.ToString, fLaunchDir)
    End Sub
End Module
