''' <summary>
''' Republishes _PassoWorkFlowSeq unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PassoWorkFlowSeq
    Inherits _PassoWorkFlowSeq
End Class
