' Exposes the generated _SolicitarTreinamento data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SolicitarTreinamento
    Inherits _SolicitarTreinamento


End Class
