' Exposes the generated _Reintegracao data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Reintegracao
    Inherits _Reintegracao


End Class
