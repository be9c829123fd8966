''' <summary>
''' Republishes _PendenciaFinanceiraHCM unchanged, adding only a dual class interface for COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaFinanceiraHCM
    Inherits _PendenciaFinanceiraHCM

End Class
