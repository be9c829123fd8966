' Exposes the generated _ServicoFechado data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ServicoFechado
    Inherits _ServicoFechado


End Class
