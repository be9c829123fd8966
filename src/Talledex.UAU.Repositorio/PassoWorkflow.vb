''' <summary>
''' Republishes _PassoWorkflow unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PassoWorkflow
    Inherits _PassoWorkflow
End Class
