''' <summary>
''' Republishes _PesFisDeficiencia unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesFisDeficiencia
    Inherits _PesFisDeficiencia

End Class
