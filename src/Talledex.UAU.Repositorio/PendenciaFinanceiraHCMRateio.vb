''' <summary>
''' Republishes _PendenciaFinanceiraHCMRateio unchanged, adding only a dual class interface for COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaFinanceiraHCMRateio
    Inherits _PendenciaFinanceiraHCMRateio

End Class
