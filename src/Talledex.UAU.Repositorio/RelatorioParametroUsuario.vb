' Exposes the generated _RelatorioParametroUsuario data class to COM with no additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioParametroUsuario
    Inherits _RelatorioParametroUsuario


End Class
