' Exposes the inherited base-class members to COM through a dual class interface.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaFinanceiraHCMPagamento
    Inherits _PendenciaFinanceiraHCMPagamento

End Class
