''' <summary>
''' Republishes _PixTransacaoCobParcelasProposta unchanged, adding only a dual class interface for
''' COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PixTransacaoCobParcelasProposta
    Inherits _PixTransacaoCobParcelasProposta

End Class
