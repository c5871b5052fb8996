Option Strict Off
Option Explicit On

''' <summary>Messages waiting for the pop-up (FrmPopupOshirase).</summary>
Module ModQueueDAT0
    Private ReadOnly Loc_QueueDAT0 As New Queue(Of String)

    Public Function DoRetQueueDAT0Cnt() As Integer
        Return Loc_QueueDAT0.Count
    End Function

    ''' <summary>The oldest message, "" when none waits.</summary>
    Public Function DoGetQueueDAT0() As String
        If Loc_QueueDAT0.Count < 1 Then
            Return ""
        End If
        Return Loc_QueueDAT0.Dequeue()
    End Function
End Module
