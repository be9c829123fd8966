' Exposes the generated _Requisicoes data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Requisicoes
    Inherits _Requisicoes


End Class
