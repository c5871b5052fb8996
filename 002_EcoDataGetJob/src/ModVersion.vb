 ''' --------------------------------------------
 ''' <summary>
 ''' バージョン管理用
 ''' </summary>
 ''' <remarks>バージョンを変えた時に当モジュールを修正すること</remarks>
 ''' --------------------------------------------
Module ModVersion
    ''' <summary>
    ''' Version string to update, per the remark above, whenever the version changes.
    ''' </summary>
    Public Const GC_VerNo As String = "1.0.1"

End Module
