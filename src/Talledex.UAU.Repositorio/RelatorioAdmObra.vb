' Exposes the generated _RelatorioAdmObra data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioAdmObra
    Inherits _RelatorioAdmObra


End Class
