' Exposes the generated _SetViabilidade data class to COM with no additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SetViabilidade
    Inherits _SetViabilidade


End Class
