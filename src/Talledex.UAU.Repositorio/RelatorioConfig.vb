' Exposes the generated _RelatorioConfig data class to COM without extra members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioConfig
    Inherits _RelatorioConfig


End Class
