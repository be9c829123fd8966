''' <summary>
''' Republishes _PesJur unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesJur
    Inherits _PesJur

End Class
