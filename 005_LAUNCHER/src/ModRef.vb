''' <summary>
''' Holds one module-wide path string, starting empty, shared across modules.
''' </summary>
Module ModRef

    Public G_IF_REF_FileFullpath As String = ""

End Module
