Option Strict Off
Option Explicit On

Module KSPCommonDialog
    ''' <summary>The file chosen in an open dialog, "" on cancel.</summary>
    Public Function KSPShowOpenDialog(ByVal sDefaultDir As String, ByVal sDefaultFileName As String, ByVal sExtName As String,
                                      ByVal sFilter As String) As String
        Return DoShowOpenDialog(sDefaultDir, sDefaultFileName, sExtName, sFilter)
    End Function
End Module
