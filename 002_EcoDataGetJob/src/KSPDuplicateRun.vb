Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' Refuses a second copy of the program: the first copy holds an exclusive lock on a file beside
''' the exe for as long as it runs.
''' </summary>
Module KSPDuplicateRun
    Private Loc_LockStream As FileStream

    ''' <summary>-1 when another copy of this program runs, 0 otherwise.</summary>
    Public Function KSPCheckDuplicateRun() As Integer
        Dim sFile As String = KSPMyAppDir() & "\" & Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location) & ".LCK"
        Try
            Loc_LockStream = New FileStream(sFile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            Loc_LockStream.Lock(0, 1)
        Catch ex As IOException
            Return -1
        End Try
        Return 0
    End Function
End Module
