''' <summary>
''' Republishes _PassoWorkflowPend unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PassoWorkflowPend
    Inherits _PassoWorkflowPend
End Class
