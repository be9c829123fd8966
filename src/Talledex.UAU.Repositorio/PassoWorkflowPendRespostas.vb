''' <summary>
''' Republishes _PassoWorkflowPendRespostas unchanged, adding only a dual class interface for COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PassoWorkflowPendRespostas
    Inherits _PassoWorkflowPendRespostas
End Class
