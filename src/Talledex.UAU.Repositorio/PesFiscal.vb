''' <summary>
''' Republishes _PesFiscal unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesFiscal
    Inherits _PesFiscal
End Class
