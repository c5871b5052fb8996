Option Strict Off
Option Explicit On

''' <summary>
''' The ten menu jobs (title and program), slots 1..10, kept in MENUJOB.INI beside the exe.
''' </summary>
Module ModMenuJob
    Public Const GC_MENUJOBMAX As Integer = 10
    ''' <summary>
    ''' Arrays run 0..10 and slot 0 is never read or written.
    ''' </summary>
    Public G_MenuJobTitle(GC_MENUJOBMAX) As String
    Public G_MenuJob(GC_MENUJOBMAX) As String
    Private Const C_MENUJOB_INIFILE As String = "MENUJOB.INI"

    Public Sub InitMenuJob()
        Dim sFile As String = G_MyPath & "\" & C_MENUJOB_INIFILE
        For i As Integer = 1 To GC_MENUJOBMAX
            ' Keys TITLE01..TITLE10 and JOB01..JOB10 in section [MENUJOB]; a missing key gives "".
            G_MenuJobTitle(i) = KSPDoGetIniString("MENUJOB", "TITLE" & Format(i, "00"), "", sFile)
            G_MenuJob(i) = KSPDoGetIniString("MENUJOB", "JOB" & Format(i, "00"), "", sFile)
        Next
    End Sub

    Public Sub DoSaveJobMenuInf()
        Dim sFile As String = G_MyPath & "\" & C_MENUJOB_INIFILE
        For i As Integer = 1 To GC_MENUJOBMAX
            ' A slot that is Nothing is saved as "". Each KSPDoSetIniString call rewrites the
            ' whole file, so one save rewrites it twenty times.
            KSPDoSetIniString("MENUJOB", "TITLE" & Format(i, "00"), If(G_MenuJobTitle(i), ""), sFile)
            KSPDoSetIniString("MENUJOB", "JOB" & Format(i, "00"), If(G_MenuJob(i), ""), sFile)
        Next
    End Sub
End Module
