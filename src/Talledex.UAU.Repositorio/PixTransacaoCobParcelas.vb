''' <summary>
''' Republishes _PixTransacaoCobParcelas unchanged, adding only a dual class interface for COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PixTransacaoCobParcelas
    Inherits _PixTransacaoCobParcelas

End Class
