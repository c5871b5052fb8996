Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' One dated log file per program name, LOG\name_yyyyMMdd.LOG beside the exe; a line is written
''' when its type is within the level.
''' </summary>
Module Logging
    ''' <summary>
    ''' The type is compared against a level in KSPWrite_Logging, so a larger type needs a higher
    ''' level to be written.
    ''' </summary>
    Public Enum EventType
        Information = 1
        Warning = 2
    End Enum

    Public G_MyLOGLevelNow As Integer = 5
    ''' <summary>
    ''' KSPLogging passes this level, so both types pass the check.
    ''' </summary>
    Public Const G_MyLOGLevelAlways As Integer = 9

    ''' <summary>
    ''' Until KSPLoggingInit_WithMainName is called, logs go to LOG_yyyyMMdd.LOG.
    ''' </summary>
    Private Loc_LogName As String = "LOG"
    Private ReadOnly Loc_LogLock As New Object

    Public Sub KSPLoggingInit_WithMainName(ByVal sName As String)
        Loc_LogName = sName
    End Sub

    Public Sub KSPLogging(ByVal sMsg As String)
        KSPWrite_Logging(G_MyLOGLevelAlways, EventType.Information, sMsg)
    End Sub

    Public Sub KSPWrite_Master_Log(ByVal iLevel As Integer, ByVal sMsg As String)
        KSPWrite_Logging(iLevel, EventType.Information, sMsg)
    End Sub

    Public Sub KSPWrite_Logging(ByVal iLevel As Integer, ByVal iType As Integer, ByVal sMsg As String)
        ' A line is written only when its type is at most iLevel. With level 1 only Information
        ' (1) is written; with the default 5 both types are.
        If iType > iLevel Then
            Exit Sub
        End If
        ' The date is taken on each call, so writes after midnight go to a new day's file.
        Dim sFile As String = KSPMyAppDir() & "\LOG\" & Loc_LogName & "_" & KSPToday2() & ".LOG"
        Try
            ' The lock keeps this process's threads from interleaving writes. All failures are
            ' caught and dropped, so logging never throws to its caller.
            SyncLock Loc_LogLock
                KSPDoMakeCascadeDir2MakeFile2(sFile)
                File.AppendAllText(sFile, KSPToday3() & " " & KSPTime2() & " " & sMsg & vbCrLf)
            End SyncLock
        Catch ex As Exception
        End Try
    End Sub
End Module
