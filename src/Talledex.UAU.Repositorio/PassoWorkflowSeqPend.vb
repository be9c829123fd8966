''' <summary>
''' Republishes _PassoWorkflowSeqPend unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PassoWorkflowSeqPend
    Inherits _PassoWorkflowSeqPend

End Class
