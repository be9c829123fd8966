' Exposes the generated _RelatorioParametro data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioParametro
    Inherits _RelatorioParametro


End Class
