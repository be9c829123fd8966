''' <summary>
''' Republishes _PlanilhaCInsOrca unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanilhaCInsOrca
    Inherits _PlanilhaCInsOrca

End Class
