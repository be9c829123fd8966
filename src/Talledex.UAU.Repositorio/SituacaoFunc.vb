' Exposes the generated _SituacaoFunc data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoFunc
    Inherits _SituacaoFunc


End Class
