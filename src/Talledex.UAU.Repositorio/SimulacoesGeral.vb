' Exposes the generated _SimulacoesGeral data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SimulacoesGeral
    Inherits _SimulacoesGeral


End Class
