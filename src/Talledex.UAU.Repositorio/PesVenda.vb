''' <summary>
''' Republishes _PesVenda unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesVenda
    Inherits _PesVenda

End Class
