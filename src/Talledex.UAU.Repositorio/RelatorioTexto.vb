' Exposes the generated _RelatorioTexto data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioTexto
    Inherits _RelatorioTexto


End Class
