''' <summary>
''' Republishes _PassoWorkflowRespostas unchanged, adding only a dual class interface for COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PassoWorkflowRespostas
    Inherits _PassoWorkflowRespostas
End Class
