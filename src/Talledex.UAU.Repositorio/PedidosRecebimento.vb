''' <summary>
''' Republishes _PedidosRecebimento unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PedidosRecebimento
    Inherits _PedidosRecebimento
End Class
