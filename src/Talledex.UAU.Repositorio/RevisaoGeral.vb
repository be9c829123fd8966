' Exposes the generated _RevisaoGeral data class to COM with no additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoGeral
    Inherits _RevisaoGeral


End Class
