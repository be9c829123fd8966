''' <summary>
''' Republishes _PesLogAudit unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesLogAudit
    Inherits _PesLogAudit

End Class
